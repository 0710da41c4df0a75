' Shows stirrup data for one picked span or for all spans, redraws the beam picture, and moves the
' floating data panels next to the selected span. It also maps the display-option check boxes onto
' show flags. A span ID of 0 means all spans. In that case flags are written to clsBeamInfor
' itself or to every entry of clsBeamSpans; otherwise they go to the single BeamSpanClass under
' that key. IsClickSpan turns a mouse position into a span key, which the click and double-click
' handlers pass on to SetSpanDataToGBox or SetSpanDataToDlg. Most option handlers end with
' DrawBeamPic so the picture follows the new flags.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports SteelProject
Imports ClassGraphics.clsGDrawSteel
Imports ClassGraphics.clsGDrawBase
Imports ClassGraphics.GlobalMethod
Imports ClassGraphics.clsGDraw2D

Partial Public Class BeamControl
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Fills the two stirrup preview controls for bar pair BarNum. The front bar sits at index
    ''' BarNum*2-2 and the back bar at BarNum*2-1. For example, BarNum=1 reads indices 0 and 1, and
    ''' BarNum=3 reads indices 4 and 5. CurShowHookID1 and CurShowHookID2 keep the index that is
    ''' shown, or -1 when that slot is empty.
    ''' </summary>
    Private Sub SetHookInFor(ByVal SpanID As Integer, ByVal BarNum As Integer)
        Dim bln5J As Boolean
        Dim objSteel As New SteelClass
        Dim iHookNo As Integer = 0
        Dim iHookDiam As Single = 0
        Dim lngHookJMDis As Long = 0
        Dim lngHooksDis As Long = 0
        Dim i As Object
        Dim strName As String
        Dim strValue As String
        bln5J = False

        ' Any SpanID of 0 or below takes the shared path, with span key 1 read as the sample for
        ' all spans, so clsBeamSpans must contain key 1 here.
        If SpanID <= 0 Then '判断为平均箍筋   
            ' Must run before the flags and lists below are read, because ArrHookEqual and the
            ' equality tests are taken from its result.
            clsBeamInfor.ArrListGetHookEqual()
            '检查箍筋和角筋是否相同
            If clsBeamInfor.blnHookLibNameEqual Then
                clsHookLib.ShowHookLib(CType(clsBeamInfor.clsBeamSpans(1), BeamSpanClass).sHookLibName) '选择箍筋库
                For Each i In CType(clsBeamInfor.clsBeamSpans(1), BeamSpanClass).arrDyData.Keys
                    strName = CType(i, String)
                    strValue = CType(CType(clsBeamInfor.clsBeamSpans(1), BeamSpanClass).arrDyData(i), String)
                    ' A key keeps the span-1 value only when blnHookDyDataEqual reports that value
                    ' as common; otherwise the key name itself is passed as the value.
                    If clsBeamInfor.blnHookDyDataEqual(strName, strValue) Then clsHookLib.SetHookData(strName, strValue) Else clsHookLib.SetHookData(strName, strName)
                Next
            Else
                ' When the spans use different library names, no library is shown.
                clsHookLib.Clear()
            End If
            ' Index BarNum*2-2 exists only when Count is at least BarNum*2-1; for BarNum=2 that
            ' means index 2 and Count >= 3.
            If clsBeamInfor.ArrHookEqual.Count >= (BarNum * 2 - 1) Then
                '正面箍筋第BarNum根存在，显示
                objSteel = CType(clsBeamInfor.ArrHookEqual(BarNum * 2 - 2), SteelClass)
                SetHKSteelControlData(Me.HkSteelControl1, objSteel)
                HK1NumTxt.Text = objSteel.iHookNum
                GenShu1Lab.Text = "根数="
                CurShowHookID1 = BarNum * 2 - 2
            Else
                '不存在，清除
                Me.HkSteelControl1.CSteel.SteelsCode = ""
                ' The code, lines and texts are cleared and the control refreshed, so the preview
                ' goes blank. The label changes to the entry prompt and -1 marks that no stored
                ' steel is shown.
                Me.HkSteelControl1.CSteel.CLines.Clear()
                Me.HkSteelControl1.CSteel.CTexts.Clear()
                Me.HkSteelControl1.Refresh()
                GenShu1Lab.Text = "新箍筋="
                HK1NumTxt.Text = ""
                CurShowHookID1 = -1
            End If
            objSteel = Nothing
            ' The back bar needs one more item than the front bar: index BarNum*2-1 requires Count
            ' >= BarNum*2.
            If clsBeamInfor.ArrHookEqual.Count >= (BarNum * 2) Then
                '反面箍筋第BarNum根存在，显示
                objSteel = CType(clsBeamInfor.ArrHookEqual(BarNum * 2 - 1), SteelClass)
                SetHKSteelControlData(Me.HkSteelControl2, objSteel)
                HK2NumTxt.Text = objSteel.iHookNum
                GenShu2Lab.Text = "根数="
                CurShowHookID2 = BarNum * 2 - 1
            Else
                '不存在，清除
                Me.HkSteelControl2.CSteel.SteelsCode = ""
                Me.HkSteelControl2.CSteel.CLines.Clear()
                Me.HkSteelControl2.CSteel.CTexts.Clear()
                Me.HkSteelControl2.Refresh()
                GenShu2Lab.Text = "新箍筋="
                HK2NumTxt.Text = ""
                CurShowHookID2 = -1
            End If
            ' When the spans' hook types differ, grade -1 is passed, and diameter and spacings
            ' stay at their initial 0.
            If clsBeamInfor.blnHookTypeEqual Then
                iHookNo = CType(clsBeamInfor.clsBeamSpans(1), BeamSpanClass).iHookGrade
                iHookDiam = CType(clsBeamInfor.clsBeamSpans(1), BeamSpanClass).sngHookDiameter
                lngHookJMDis = CType(clsBeamInfor.clsBeamSpans(1), BeamSpanClass).lSpanHookJMDis
                lngHooksDis = CType(clsBeamInfor.clsBeamSpans(1), BeamSpanClass).lSpanHookDis
                SetHookDataInfo(TBoxHookSteel, iHookNo, iHookDiam, lngHookJMDis, lngHooksDis)
            Else
                SetHookDataInfo(TBoxHookSteel, -1, iHookDiam, lngHookJMDis, lngHooksDis)
            End If
        Else
            clsHookLib.ShowHookLib(CType(clsBeamInfor.clsBeamSpans(SpanID), BeamSpanClass).sHookLibName) '选择箍筋库
            ' A single span copies its whole arrDyData at once, with no per-key comparison against
            ' other spans.
            clsHookLib.SetHookData(CType(clsBeamInfor.clsBeamSpans(SpanID), BeamSpanClass).arrDyData)
            ' Uses the same indexing as the shared path, but on this span's own clsHook list;
            ' BarNum*2-1-1 is the same as BarNum*2-2.
            If CType(clsBeamInfor.clsBeamSpans(SpanID), BeamSpanClass).clsHook.Count >= (BarNum * 2 - 1) Then
                '正面箍筋第BarNum根存在，显示
                objSteel = CType(CType(clsBeamInfor.clsBeamSpans(SpanID), BeamSpanClass).clsHook(BarNum * 2 - 1 - 1), SteelClass)
                CurShowHookID1 = BarNum * 2 - 2
                HK1NumTxt.Text = objSteel.iHookNum
                GenShu1Lab.Text = "根数="
                SetHKSteelControlData(Me.HkSteelControl1, objSteel)
            Else
                '不存在，清除
                Me.HkSteelControl1.CSteel.SteelsCode = ""
                Me.HkSteelControl1.CSteel.CLines.Clear()
                Me.HkSteelControl1.CSteel.CTexts.Clear()
                Me.HkSteelControl1.Refresh()
                GenShu1Lab.Text = "新箍筋="
                HK1NumTxt.Text = ""
                CurShowHookID1 = -1
            End If
            objSteel = Nothing
            If CType(clsBeamInfor.clsBeamSpans(SpanID), BeamSpanClass).clsHook.Count >= (BarNum * 2) Then
                '反面箍筋第BarNum根存在，显示
                objSteel = CType(CType(clsBeamInfor.clsBeamSpans(SpanID), BeamSpanClass).clsHook((BarNum * 2 - 1)), SteelClass)
                CurShowHookID2 = BarNum * 2 - 1
                SetHKSteelControlData(Me.HkSteelControl2, objSteel)
                HK2NumTxt.Text = objSteel.iHookNum
                GenShu2Lab.Text = "根数="
            Else
                '不存在，清除
                Me.HkSteelControl2.CSteel.SteelsCode = ""
                Me.HkSteelControl2.CSteel.CLines.Clear()
                Me.HkSteelControl2.CSteel.CTexts.Clear()
                Me.HkSteelControl2.Refresh()
                GenShu2Lab.Text = "新箍筋="
                HK2NumTxt.Text = ""
                CurShowHookID2 = -1
            End If
            iHookNo = CType(clsBeamInfor.clsBeamSpans(SpanID), BeamSpanClass).iHookGrade
            iHookDiam = CType(clsBeamInfor.clsBeamSpans(SpanID), BeamSpanClass).sngHookDiameter
            lngHookJMDis = CType(clsBeamInfor.clsBeamSpans(SpanID), BeamSpanClass).lSpanHookJMDis
            lngHooksDis = CType(clsBeamInfor.clsBeamSpans(SpanID), BeamSpanClass).lSpanHookDis
            ' Only the single-span path passes blnHookAllJM on to SetHookDataInfo.
            bln5J = CType(clsBeamInfor.clsBeamSpans(SpanID), BeamSpanClass).blnHookAllJM
            SetHookDataInfo(TBoxHookSteel, iHookNo, iHookDiam, lngHookJMDis, lngHooksDis, bln5J)
        End If
    End Sub

    ''' <summary>
    ''' Draws the beam with its origin shifted by the scroll positions. For example, sngX=10 and a
    ''' horizontal scroll value of 1 draw from x=9. The returned point is the far corner of the
    ''' drawing, and it sets the scroll ranges with 10 and 100 pixels of slack.
    ''' </summary>
    Private Sub DrawBeamPic()
        Dim lngLwdX As Long = 20
        Dim lngLwdY As Long = 50
        Dim pntMax As Point
        Using g As System.Drawing.Graphics = Me.CreateGraphics
            pntMax = clsBeamInfor.DrawBeamPic(sngX - HScrollBar1.Value, sngY - VScrollBar1.Value, g)
        End Using
        HScrollBar1.Maximum = pntMax.X + 10     '设置水平集聚窗口的最大数值
        VScrollBar1.Maximum = pntMax.Y + 100     '设置垂直集聚窗口的最大数值
        ' 0 means no single span is selected. The comparison with Count treats span keys as
        ' running from 1 to Count.
        If (CurSelSpanID <> 0) And clsBeamInfor.clsBeamSpans.Count >= CurSelSpanID Then
            ' The tab goes 20 pixels right of the span and ends 50 pixels above its top. Panel1
            ' ends 50 pixels below the span top: with RectSpan.Y=300 and Panel1.Height=120, Top
            ' becomes 230.
            Me.BeamDataTab.Left = CType(CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).RectSpan.X + lngLwdX, Integer)
            Me.BeamDataTab.Top = CType(CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).RectSpan.Y - BeamDataTab.Height - lngLwdY, Integer)
            Me.PanelData.Left = BeamDataTab.Left
            Me.Panel1.Left = PanelData.Left
            Me.Panel1.Top = CType(CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).RectSpan.Y - Panel1.Height + lngLwdY, Integer)
            Me.PanelData.Top = Me.Panel1.Top
        End If
        DrawPromptTxt()
    End Sub

    ''' <summary>
    ''' Works like DrawBeamPic() with no argument, except that the scroll maxima are updated only
    ''' when blnSetBar is True.
    ''' </summary>
    Private Sub DrawBeamPic(ByVal blnSetBar As Boolean)
        Dim lngLwdX As Long = 20
        Dim lngLwdY As Long = 50
        Dim pntMax As Point
        Using g As System.Drawing.Graphics = Me.CreateGraphics
            pntMax = clsBeamInfor.DrawBeamPic(sngX - HScrollBar1.Value, sngY - VScrollBar1.Value, g)
        End Using
        If blnSetBar Then     '设置是否调整水平集聚窗口和垂直集聚窗口
            HScrollBar1.Maximum = pntMax.X + 10     '设置水平集聚窗口的最大数值
            VScrollBar1.Maximum = pntMax.Y + 100     '设置垂直集聚窗口的最大数值
        End If
        If (CurSelSpanID <> 0) And clsBeamInfor.clsBeamSpans.Count >= CurSelSpanID Then
            Me.BeamDataTab.Left = CType(CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).RectSpan.X + lngLwdX, Integer)
            Me.BeamDataTab.Top = CType(CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).RectSpan.Y - BeamDataTab.Height - lngLwdY, Integer)
            Me.PanelData.Left = BeamDataTab.Left
            Me.Panel1.Left = PanelData.Left
            Me.Panel1.Top = CType(CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).RectSpan.Y - Panel1.Height + lngLwdY, Integer)
            Me.PanelData.Top = Me.Panel1.Top
        End If
        DrawPromptTxt()
    End Sub

    ''' <summary>
    ''' Resets the scale to 1, both scroll bars to 1 and the origin to (10,400), then redraws; the
    ''' picture is then drawn from (9,399).
    ''' </summary>
    Private Sub RefurbishInit()
        clsBeamInfor.sngDrawScale = 1
        HScrollBar1.Value = 1
        VScrollBar1.Value = 1
        sngX = 10
        sngY = 400
        Me.DrawBeamPic()
    End Sub


    ''' <summary>
    ''' Returns the key of the first span whose RectSpan contains the point, or 0 when none does,
    ''' which callers read as all spans. RectSpan comes from the last drawing, so hits match what
    ''' was drawn most recently.
    ''' </summary>
    Private Function IsClickSpan(ByVal e As System.Windows.Forms.MouseEventArgs) As Integer
        Dim i As Object
        For Each i In clsBeamInfor.clsBeamSpans.Keys
            If CType(clsBeamInfor.clsBeamSpans.Item(i), BeamSpanClass).RectSpan.Contains(e.X, e.Y) Then
                Return CType(i, Integer)
            End If
        Next
        Return (0)
    End Function

    ''' <summary>
    ''' Reloads the selected span into the dialog and re-syncs both append-steel scroll bars and
    ''' their controls. The second bar is sized by the clsAppendSteel count. Only then does it
    ''' redraw, so the picture uses the refreshed data.
    ''' </summary>
    Public Sub Refurbish()
        SetSpanDataToDlg(CurSelSpanID)
        ParentBeamClass.clsPara.SetVBarValue(VbarSelAppend)
        ParentBeamClass.clsPara.SetCtlSteelAppend(Me.VbarSelAppend.Value, Me.ctlSteelSelAppend1, Me.ctlSteelSelAppend2)
        ParentBeamClass.clsPara.SetVBarValue(VbarAppend, clsBeamInfor.clsAppendSteel.Count)
        SetSteelAppend(VbarAppend.Value)
        DrawBeamPic()
    End Sub

    ''' <summary>
    ''' EventArgs carries no position, so the hit test reads the mouse data kept in ClickE.
    ''' </summary>
    Private Sub BeamControl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        ' With span labels turned off, a click only hides the data panel and clears
        ' CurShowSpanLabID.
        If blnShowSpanLab = False Then
            PanelData.Hide()
            PromptLabel.Focus()
            CurShowSpanLabID = 0
        Else
            SetSpanDataToGBox(IsClickSpan(ClickE))
            ' When a span is hit, the dialog is also switched to span 0, the all-spans view.
            If IsClickSpan(ClickE) <> 0 Then SetSpanDataToDlg(0)
            PromptLabel.Focus()
        End If
    End Sub


    ''' <summary>
    ''' Fills the quick-view panel for one span and places it beside the span. A top/bottom pair is
    ''' shown as "A/B", "A", "/B" or an empty string, and the leading slash marks a value that has
    ''' only a bottom part.
    ''' </summary>
    Private Sub SetSpanDataToGBox(ByVal iSpanNo As Integer)
        Dim lngLwdX As Long = 20
        Dim lngLwdY As Long = 20
        Dim iHookLev As Integer
        Dim lngJMDis As Long
        Dim lngHooksDis As Long
        Dim sngHooksDia As Single
        Dim strTB As String = ""
        Dim strMB As String = ""
        CurShowSpanLabID = iSpanNo
        ' Span 0 means no span was hit, so both panels are hidden.
        If blnShowSpanLab = False Or iSpanNo = 0 Then
            Panel1.Hide()
            PanelData.Hide()
        Else
            strTB = CType(clsBeamInfor.clsBeamSpans(iSpanNo), BeamSpanClass).sTTFullSteel
            strMB = CType(clsBeamInfor.clsBeamSpans(iSpanNo), BeamSpanClass).sTBFullSteel
            If strTB.Length > 0 And strMB.Length > 0 Then
                txtTFull.Text = strTB & "/" & strMB
            ElseIf strTB.Length > 0 Then
                txtTFull.Text = strTB
            ElseIf strMB.Length > 0 Then
                txtTFull.Text = "/" & strMB
            Else
                txtTFull.Text = ""
            End If
            ' The section is shown as height*width.
            txtSectHW.Text = CType(clsBeamInfor.clsBeamSpans(iSpanNo), BeamSpanClass).iSectHeight.ToString & "*" & CType(clsBeamInfor.clsBeamSpans(iSpanNo), BeamSpanClass).iSectWidth.ToString
            iHookLev = CType(clsBeamInfor.clsBeamSpans(iSpanNo), BeamSpanClass).iHookGrade
            sngHooksDia = CType(clsBeamInfor.clsBeamSpans(iSpanNo), BeamSpanClass).sngHookDiameter
            lngJMDis = CType(clsBeamInfor.clsBeamSpans(iSpanNo), BeamSpanClass).lSpanHookJMDis
            lngHooksDis = CType(clsBeamInfor.clsBeamSpans(iSpanNo), BeamSpanClass).lSpanHookDis
            ' Uses the overload of SetHookDataInfo without the all-encrypted flag.
            Call SetHookDataInfo(txtHookType, iHookLev, sngHooksDia, lngJMDis, lngHooksDis)
            txtJiaLi.Text = CType(clsBeamInfor.clsBeamSpans(iSpanNo), BeamSpanClass).sJiaLiSteel
            strTB = CType(clsBeamInfor.clsBeamSpans(iSpanNo), BeamSpanClass).sMTFullSteel
            strMB = CType(clsBeamInfor.clsBeamSpans(iSpanNo), BeamSpanClass).sMBFullSteel
            If strTB.Length > 0 And strMB.Length > 0 Then
                txtYaoJin.Text = strTB & "/" & strMB
            ElseIf strTB.Length > 0 Then
                txtYaoJin.Text = strTB
            ElseIf strMB.Length > 0 Then
                txtYaoJin.Text = "/" & strMB
            Else
                txtYaoJin.Text = ""
            End If
            strTB = CType(clsBeamInfor.clsBeamSpans(iSpanNo), BeamSpanClass).sLTopSteel
            strMB = CType(clsBeamInfor.clsBeamSpans(iSpanNo), BeamSpanClass).sRTopSteel
            If strTB.Length > 0 And strMB.Length > 0 Then
                txtTFuJin.Text = strTB & "/" & strMB
            ElseIf strTB.Length > 0 Then
                txtTFuJin.Text = strTB
            ElseIf strMB.Length > 0 Then
                txtTFuJin.Text = "/" & strMB
            Else
                txtTFuJin.Text = ""
            End If
            strTB = CType(clsBeamInfor.clsBeamSpans(iSpanNo), BeamSpanClass).sLBotSteel
            strMB = CType(clsBeamInfor.clsBeamSpans(iSpanNo), BeamSpanClass).sRBotSteel
            If strTB.Length > 0 And strMB.Length > 0 Then
                txtBFuJin.Text = strTB & "/" & strMB
            ElseIf strTB.Length > 0 Then
                txtBFuJin.Text = strTB
            ElseIf strMB.Length > 0 Then
                txtBFuJin.Text = "/" & strMB
            Else
                txtBFuJin.Text = ""
            End If
            txtYaoLa.Text = CType(clsBeamInfor.clsBeamSpans(iSpanNo), BeamSpanClass).sMYaoLaSteel
            txtBAnSteel.Text = CType(clsBeamInfor.clsBeamSpans(iSpanNo), BeamSpanClass).sBotAnchorSteel
            txtBSteel.Text = CType(clsBeamInfor.clsBeamSpans(iSpanNo), BeamSpanClass).sBotSteel
            ' Uses an offset of 20 pixels, not the 50 used by DrawBeamPic, so this panel sits
            ' closer to the span top.
            PanelData.Left = CType(CType(clsBeamInfor.clsBeamSpans(iSpanNo), BeamSpanClass).RectSpan.X + lngLwdX, Integer)
            Panel1.Left = PanelData.Left
            Panel1.Top = CType(CType(clsBeamInfor.clsBeamSpans(iSpanNo), BeamSpanClass).RectSpan.Y - Panel1.Height + lngLwdY, Integer)
            Me.PanelData.Top = Me.Panel1.Top
            ' Selects the whole section text so that typing replaces it at once.
            txtSectHW.Focus()
            txtSectHW.SelectAll()
            Panel1.Show()
            PanelData.Show()
        End If
    End Sub

    ''' <summary>
    ''' A double click hides the quick panels and loads the hit span into the dialog; a miss passes
    ''' 0, the all-spans view.
    ''' </summary>
    Protected Overrides Sub OnDoubleClick(ByVal e As System.EventArgs)
        PanelData.Hide()
        Panel1.Hide()
        SetSpanDataToDlg(IsClickSpan(ClickE))
    End Sub

    Private Sub cboxHookAvg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboxHookAvg.Click
        ' byeChange = 1 marks the data as changed. With no span selected, the setting is copied
        ' into every span.
        byeChange = 1
        If CurSelSpanID = 0 Then
            For Each i As Object In clsBeamInfor.clsBeamSpans.Keys
                CType(clsBeamInfor.clsBeamSpans(i), BeamSpanClass).blnHookAvg = cboxHookAvg.Checked
            Next
        Else
            CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).blnHookAvg = cboxHookAvg.Checked
        End If
    End Sub

    Private Sub CBoxHookAllJM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBoxHookAllJM.Click
        ' Sets the flag for every span when none is selected, then redraws because the hook
        ' drawing depends on it.
        byeChange = 1
        If CurSelSpanID = 0 Then
            For Each i As Object In clsBeamInfor.clsBeamSpans.Keys
                CType(clsBeamInfor.clsBeamSpans(i), BeamSpanClass).blnHookAllJM = CBoxHookAllJM.Checked
            Next
        Else
            CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).blnHookAllJM = CBoxHookAllJM.Checked
        End If
        DrawBeamPic()
    End Sub

    Private Sub CBoxBotAnchorSteel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBoxBotAnchorSteel.CheckedChanged
        ' With no span selected this is a global flag on clsBeamInfor and not a copy into every
        ' span. Unlike the hook options, it leaves byeChange unchanged.
        If CurSelSpanID = 0 Then
            clsBeamInfor.blnShowBotAnchorSteel = CBoxBotAnchorSteel.Checked
        Else
            CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).blnShowBotAnchorSteel = CBoxBotAnchorSteel.Checked
        End If
        DrawBeamPic()
    End Sub

    Private Sub CBoxBotSteel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBoxBotSteel.CheckedChanged
        If CurSelSpanID = 0 Then
            clsBeamInfor.blnShowBotSteel = CBoxBotSteel.Checked
        Else
            CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).blnShowBotSteel = CBoxBotSteel.Checked
        End If
        DrawBeamPic()
    End Sub

    ''' <summary>
    ''' The global flag is blnShowCiLiang, but the per-span flag it sets is blnShowDiaoJin.
    ''' </summary>
    Private Sub cboxShowCiLiang_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboxShowCiLiang.CheckedChanged
        If CurSelSpanID = 0 Then
            clsBeamInfor.blnShowCiLiang = cboxShowCiLiang.Checked
        Else
            CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).blnShowDiaoJin = cboxShowCiLiang.Checked
        End If
        DrawBeamPic()
    End Sub

    Private Sub CBoxShowTTFullSteel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBoxShowTTFullSteel.CheckedChanged
        ' The full-length flags from here to CBoxBBFullSteel exist only on clsBeamInfor, so they
        ' ignore CurSelSpanID.
        clsBeamInfor.blnShowTTFullSteel = CBoxShowTTFullSteel.Checked
        DrawBeamPic()
    End Sub

    Private Sub CBoxShowTBFullSteel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBoxShowTBFullSteel.CheckedChanged
        clsBeamInfor.blnShowTBFullSteel = CBoxShowTBFullSteel.Checked
        DrawBeamPic()
    End Sub

    Private Sub CBoxMTFullSteel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBoxMTFullSteel.CheckedChanged
        clsBeamInfor.blnShowMTFullSteel = CBoxMTFullSteel.Checked
        DrawBeamPic()
    End Sub

    Private Sub CBoxMBFullSteel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBoxMBFullSteel.CheckedChanged
        clsBeamInfor.blnShowMBFullSteel = CBoxMBFullSteel.Checked
        DrawBeamPic()
    End Sub

    Private Sub CBoxBTFullSteel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBoxBTFullSteel.CheckedChanged
        clsBeamInfor.blnShowBTFullSteel = CBoxBTFullSteel.Checked
        DrawBeamPic()
    End Sub

    Private Sub CBoxBBFullSteel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBoxBBFullSteel.CheckedChanged
        clsBeamInfor.blnShowBBFullSteel = CBoxBBFullSteel.Checked
        DrawBeamPic()
    End Sub

    Private Sub CBoxJiaLiSteel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBoxJiaLiSteel.CheckedChanged
        If CurSelSpanID = 0 Then
            clsBeamInfor.blnShowJiaLiSteel = CBoxJiaLiSteel.Checked
        Else
            CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).blnShowJiaLiSteel = CBoxJiaLiSteel.Checked
        End If
        DrawBeamPic()
    End Sub

    Private Sub CBoxClsHookSteel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBoxClsHookSteel.CheckedChanged
        If CurSelSpanID = 0 Then
            clsBeamInfor.blnShowClsHook = CBoxClsHookSteel.Checked
        Else
            CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).blnShowClsHook = CBoxClsHookSteel.Checked
        End If
        DrawBeamPic()
    End Sub

    Private Sub CBoxTopFuSteel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBoxTopFuSteel.CheckedChanged
        ' One check box drives both the left and the right top flags.
        If CurSelSpanID = 0 Then
            clsBeamInfor.blnShowLTopSteel = CBoxTopFuSteel.Checked
            clsBeamInfor.blnShowRTopSteel = CBoxTopFuSteel.Checked
        Else
            CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).blnShowLTopSteel = CBoxTopFuSteel.Checked
            CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).blnShowRTopSteel = CBoxTopFuSteel.Checked
        End If
        DrawBeamPic()
    End Sub

    Private Sub CBoxBotFuSteel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBoxBotFuSteel.CheckedChanged
        ' One check box drives both the left and the right bottom flags.
        If CurSelSpanID = 0 Then
            clsBeamInfor.blnShowLBotSteel = CBoxBotFuSteel.Checked
            clsBeamInfor.blnShowRBotSteel = CBoxBotFuSteel.Checked
        Else
            CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).blnShowLBotSteel = CBoxBotFuSteel.Checked
            CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).blnShowRBotSteel = CBoxBotFuSteel.Checked
        End If
        DrawBeamPic()
    End Sub

    Private Sub CBoxLtoRConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBoxLtoRConnect.Click
        ' Writes blnTtoRConnect for each span, or for the selected one, and marks the data as
        ' changed.
        byeChange = 1
        If CurSelSpanID = 0 Then
            For Each i As Object In clsBeamInfor.clsBeamSpans.Keys
                CType(clsBeamInfor.clsBeamSpans.Item(i), BeamSpanClass).blnTtoRConnect = CBoxLtoRConnect.Checked
            Next
        Else
            CType(clsBeamInfor.clsBeamSpans(CurSelSpanID), BeamSpanClass).blnTtoRConnect = CBoxLtoRConnect.Checked
        End If
        DrawBeamPic()
    End Sub

    Private Sub CBoxAllSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBoxAllSel.Click
        ' Setting Checked raises each box's CheckedChanged handler, so every line stores its flag
        ' for the current scope and redraws. Click is not raised in code, so the hook-average,
        ' all-encrypted and connect boxes are left alone.
        CBoxBotFuSteel.Checked = True
        CBoxTopFuSteel.Checked = True
        CBoxClsHookSteel.Checked = True
        CBoxJiaLiSteel.Checked = True
        CBoxBBFullSteel.Checked = True
        CBoxBTFullSteel.Checked = True
        CBoxMBFullSteel.Checked = True
        CBoxMTFullSteel.Checked = True
        CBoxShowTBFullSteel.Checked = True
        CBoxShowTTFullSteel.Checked = True
        CBoxBotSteel.Checked = True
        CBoxBotAnchorSteel.Checked = True
        cboxShowCiLiang.Checked = True
        CBoxAllHide.Checked = False
        ' The user's click has already toggled this box, so it is checked again here to keep it
        ' set.
        CBoxAllSel.Checked = True
    End Sub

    Private Sub CBoxAllHide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBoxAllHide.Click
        CBoxBotFuSteel.Checked = False
        CBoxTopFuSteel.Checked = False
        CBoxClsHookSteel.Checked = False
        CBoxJiaLiSteel.Checked = False
        CBoxBBFullSteel.Checked = False
        CBoxBTFullSteel.Checked = False
        CBoxMBFullSteel.Checked = False
        CBoxMTFullSteel.Checked = False
        CBoxShowTBFullSteel.Checked = False
        CBoxShowTTFullSteel.Checked = False
        CBoxBotSteel.Checked = False
        CBoxBotAnchorSteel.Checked = False
        CBoxAllSel.Checked = False
        cboxShowCiLiang.Checked = False
        ' As with CBoxAllSel, this box is checked again after the user's click toggled it.
        CBoxAllHide.Checked = True
    End Sub

End Class
