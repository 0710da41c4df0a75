' Edits a library of steel-bar shapes, with each shape's drawing held in a CLineTxtInfo record
' keyed by a four-character code in SteelProject.CForebearClass.CSteelLib. Opening a library loads
' its records and builds a tree that groups the codes under ten bend-count nodes by their first
' digit. Selecting a code first writes the canvas back into the previously shown record, then
' redraws the new record on Cad1 and fills the two-row formula grid. Stored coordinates are canvas
' coordinates measured from the board centre and multiplied by 10. Saving flushes the canvas the
' same way before the library is written to sCurSteelLibDir.
Imports ClassGraphics
Imports SteelProject
Imports System.Drawing.Printing
Imports System.Math
Imports ClassGraphics.ClassGraphics.CShared
Public Class frmMain
    ''' <summary>
    ''' Holds the executing assembly's file path, not a folder, and is passed to frmFileSearch as
    ''' its starting location.
    ''' </summary>
    Public CurLibDir As String = System.Reflection.Assembly.GetExecutingAssembly.Location

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' A non-empty command line is taken as a library directory and opened at startup.
        ' Mono puts quotes around an argument that holds spaces.
        Commands = Command().Trim.Trim(""""c)
        If Commands.Length > 0 Then
            OpenSteelLib(Commands)
        End If

    End Sub

    ''' <summary>
    ''' Key of the record currently drawn on Cad1. An empty value means the canvas is bound to no
    ''' record, so SaveCADData writes nothing back.
    ''' </summary>
    Private m_strCurrSteelCode As String = ""

    Private Commands As String
    ''' <summary>
    ''' Always ends in a directory separator once a library is open, because SaveSteelLib and
    ''' DelSteelCode append file names to it directly.
    ''' </summary>
    Private sCurSteelLibDir As String = ""

    ''' <summary>
    ''' Rebuilds the record's CLines and CTexts from what is on the canvas, converting each point to
    ''' stored units as (canvas − half board size) × 10; SetCADdata performs the exact inverse.
    ''' </summary>
    Private Sub GetCADData(ByRef clsInfor As CLineTxtInfo)

        clsInfor.CLines.Clear()
        clsInfor.CTexts.Clear()
        Dim i, iArc, iLine, iDynText As Integer
        Dim arrElements() As Object = Cad1.GetAllArc
        If Not arrElements Is Nothing Then iArc = arrElements.GetLength(0)
        For i = 0 To iArc - 1
            Dim clsArc As ClassGraphics.ClassGraphics.cArc = arrElements(i)
            Dim clsLine As New CLine
            ' An arc is stored by the top-left of its bounding square and iR = radius × 20. For
            ' example, centre (150,100), radius 20 on a 200×100 board gives lX1 = (150−20−100)×10
            ' = 300, lY1 = (100−20−50)×10 = 300 and iR = 400.
            clsLine.lX1 = (clsArc.mPointCenter.X - clsArc.Radius - Cad1.BoardWidth / 2) * 10
            clsLine.lY1 = (clsArc.mPointCenter.Y - clsArc.Radius - Cad1.BoardHeight / 2) * 10
            clsLine.iR = clsArc.Radius * 20
            ' Flags 2 and 12 mark arcs and 1 and 11 mark lines. The 1x value records a width-1
            ' element, and SetCADdata maps each flag back to a colour and width.
            clsLine.iFlag = IIf(clsArc.LineWidth = 1, 12, 2)
            ' lX2 holds the start angle in whole degrees, and lY2 is turned into the sweep from
            ' start to end, so the stored pair is (start, sweep) rather than two endpoints.
            clsLine.lX2 = PointToAngle(clsArc.mPointCenter, clsArc.StartP)
            clsLine.lY2 = PointToAngle(clsArc.mPointCenter, clsArc.EndP)

            clsLine.lY2 = GetDrawRadian(clsLine.lX2, clsLine.lY2)
            clsInfor.CLines.Add(clsLine)
        Next
        arrElements = Cad1.GetAllLine
        If Not arrElements Is Nothing Then iLine = arrElements.GetLength(0)
        For i = 0 To iLine - 1
            Dim clsGraphicLine As ClassGraphics.ClassGraphics.CLine = arrElements(i)
            Dim clsLine As New CLine
            clsLine.lX1 = (clsGraphicLine.StartP.X - Cad1.BoardWidth / 2) * 10
            clsLine.lY1 = (clsGraphicLine.StartP.Y - Cad1.BoardHeight / 2) * 10
            clsLine.lX2 = (clsGraphicLine.EndP.X - Cad1.BoardWidth / 2) * 10
            clsLine.lY2 = (clsGraphicLine.EndP.Y - Cad1.BoardHeight / 2) * 10
            clsLine.iFlag = IIf(clsGraphicLine.LineWidth = 1, 11, 1)
            clsInfor.CLines.Add(clsLine)
        Next
        ' The line count includes the arcs, because arcs are stored in CLines too.
        clsInfor.iLineNo = iLine + iArc
        arrElements = Cad1.GetAllDynamicText
        If Not arrElements Is Nothing Then iDynText = arrElements.GetLength(0)
        ' Texts are stored in label order L1, L2, …, each found by GetLText in whatever order the
        ' canvas returns them. The loop stops at the first missing label, so texts after a gap in
        ' the numbering are not stored.
        For i = 0 To iDynText - 1
            Dim strLText As String = "L" & i + 1
            Dim clsDynText As ClassGraphics.ClassGraphics.CDynamicText = Me.GetLText(strLText, arrElements)
            If clsDynText Is Nothing Then Exit For
            Dim clsCText As New SteelProject.CText
            clsCText.sText = clsDynText.Content
            clsCText.lTxtColor = clsDynText.LineColor
            clsCText.lX = (clsDynText.Position.X - Cad1.BoardWidth / 2) * 10
            clsCText.lY = (clsDynText.Position.Y - Cad1.BoardHeight / 2) * 10
            clsInfor.CTexts.Add(clsCText)
        Next
        ' After a full loop i equals iDynText, and after Exit For it is the index of the missing
        ' label. In both cases the result is the number of texts actually added.
        clsInfor.iTextNo = IIf(i <= iDynText, i, iDynText)
        ' Grid rows 0 and 1 are the geometry and cutting formulas laid out by SetCADdata.
        ' Appending "" turns an empty cell into an empty string before trimming.
        clsInfor.sGeoFormula = Trim(cfg_SteelPara.Rows(0)(1) & "").ToUpper
        clsInfor.sActFormula = Trim(cfg_SteelPara.Rows(1)(1) & "").ToUpper

    End Sub

    Private Sub MenSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenSave.Click
        SaveSteelLib()
    End Sub

    ''' <summary>
    ''' Writes the whole library. It does nothing when no library has been loaded. The canvas is
    ''' flushed into the current record first so that unsaved drawing edits reach the files.
    ''' </summary>
    Private Sub SaveSteelLib()

        Me.Cursor = Cursors.WaitCursor
        With SteelProject.CForebearClass.CSteelLib
            If .CLTInfos Is Nothing Then
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End With
        Me.SaveCADData()
        SteelProject.CForebearClass.CSteelLib.WriteSteelLib(sCurSteelLibDir)
        ' Clears the shared change flag, which grid edits and new codes set.
        ClassGraphics.ClassGraphics.CShared.blnChange = False
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub MenOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenOpen.Click

        OpenSteelLib()

    End Sub

    Private Function OpenSteelLib()

        Dim tvNode As New TreeNode
        Try
            Dim dlg As New frmFileSearch(CurLibDir)
            If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Library paths are kept with a trailing separator because file names are appended
                ' directly.
                sCurSteelLibDir = dlg.DirListBox1.Path & IO.Path.DirectorySeparatorChar
                With SteelProject.CForebearClass.CSteelLib
                    .LoadSteelLib(sCurSteelLibDir)
                    tvNode.Text = "钢筋编辑列表:"
                    tvNode.ImageIndex = 1
                    tvNode.SelectedImageIndex = 1
                    LoadToTVNode(tvNode, .CLTInfos)
                    ' Hashtable key order is undefined, so sorting is switched on before the root
                    ' is inserted to list codes in order.
                    TVSteelCode.Sorted = True
                    TVSteelCode.Nodes.Clear()
                    TVSteelCode.Nodes.Add(tvNode)
                    Me.Text = "钢筋编辑器   工作路径:" & sCurSteelLibDir
                End With
            End If
        Catch
            MsgBox(Err.Description)
        End Try

    End Function

    Private Function OpenSteelLib(ByVal strLibDir As String)

        Dim tvNode As New TreeNode
        Try
            ' TrimEnd followed by one separator leaves exactly one trailing separator, whether the
            ' argument had none or several.
            sCurSteelLibDir = strLibDir.TrimEnd(IO.Path.DirectorySeparatorChar) & IO.Path.DirectorySeparatorChar
            With SteelProject.CForebearClass.CSteelLib
                .LoadSteelLib(sCurSteelLibDir)
                tvNode.Text = "钢筋编辑列表"
                tvNode.ImageIndex = 1
                tvNode.SelectedImageIndex = 1
                LoadToTVNode(tvNode, .CLTInfos)
                TVSteelCode.Sorted = True
                TVSteelCode.Nodes.Clear()
                TVSteelCode.Nodes.Add(tvNode)
                Me.Text = "钢筋编辑器   工作路径:" & sCurSteelLibDir
            End With
        Catch
            MsgBox(Err.Description)
        End Try

    End Function

    ''' <summary>
    ''' Adds ten group nodes for 0–9 bends under the root. Each group's Tag is its display text,
    ''' which NewSteelCode matches to find the group for a new code. These tags are never library
    ''' keys, so selecting a group shows an empty canvas.
    ''' </summary>
    Private Function LoadToTVNode(ByRef tvNode As TreeNode, ByRef hashArr As Hashtable) As TreeNode
        Dim i As Integer
        Dim wzNode As TreeNode
        For i = 0 To 9
            wzNode = New TreeNode
            wzNode.Text = i & " 个弯折钢筋"
            wzNode.Tag = i & " 个弯折钢筋"
            wzNode.SelectedImageIndex = 0
            wzNode.ImageIndex = 0
            Call wzFindSteelCodes(i, wzNode, hashArr)
            tvNode.Nodes.Add(wzNode)
            wzNode = Nothing
        Next

    End Function

    ''' <summary>
    ''' Puts every library key whose first character is the digit wzNum under the group node. Any
    ''' key whose first character is not a digit makes CInt throw, and the error surfaces through
    ''' OpenSteelLib's Catch.
    ''' </summary>
    Private Function wzFindSteelCodes(ByVal wzNum As Integer, ByRef wzNode As TreeNode, ByRef hashArr As Hashtable) As TreeNode
        Dim n As Object
        Dim nd As TreeNode
        For Each n In hashArr.Keys
            If CInt(Mid(CStr(n), 1, 1)) = wzNum Then
                nd = New TreeNode
                nd.Text = CStr(n)
                nd.Tag = n
                nd.SelectedImageIndex = 6
                nd.ImageIndex = 6
                wzNode.Nodes.Add(nd)
                nd = Nothing
            End If
        Next

    End Function


    Private Sub TVSteelCode_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TVSteelCode.AfterSelect
        Call SelectNode(e.Node)
    End Sub

    ''' <summary>
    ''' The order matters here. The drawing of the previously selected code is saved before the
    ''' canvas and formula cells are cleared, or its edits would be lost.
    ''' </summary>
    Private Sub SelectNode(ByVal eNode As System.Windows.Forms.TreeNode)
        Me.SaveCADData()
        Cad1.Clear()
        cfg_SteelPara.Rows(0)(1) = ""
        cfg_SteelPara.Rows(1)(1) = ""
        ' A node with no Tag compares equal to "" in VB. Both that case and any tag that is not a
        ' library key unbind the canvas.
        If Not eNode.Tag = "" Then
            With SteelProject.CForebearClass.CSteelLib
                If .CLTInfos.Contains((eNode.Tag)) Then
                    Dim clsInfor As SteelProject.CLineTxtInfo = .CLTInfos((eNode.Tag))
                    m_strCurrSteelCode = eNode.Tag
                    Call SetCADdata(clsInfor)
                Else
                    m_strCurrSteelCode = ""
                End If
            End With
        Else
            m_strCurrSteelCode = ""
        End If
    End Sub

    ''' <summary>
    ''' Draws every stored line, arc and text of the record onto the board, then rebuilds the
    ''' formula grid with the record's two formulas.
    ''' </summary>
    Private Sub SetCADdata(ByRef clsInfor As CLineTxtInfo)
        Dim i As Object
        Dim k, l, m As PointF
        Dim arrList As ArrayList
        For i = 0 To clsInfor.CLines.Count - 1
            ' Flags other than 1, 11, 2 and 12 are skipped and not drawn.
            Select Case CType(clsInfor.CLines(i), CLine).iFlag
                Case 1, 11
                    Dim clsGrapLine As ClassGraphics.ClassGraphics.CLine = New ClassGraphics.ClassGraphics.CLine
                    Dim X1, Y1, X2, Y2 As Single
                    X1 = CType(clsInfor.CLines(i), CLine).lX1 / 10 + Cad1.BoardWidth / 2
                    Y1 = CType(clsInfor.CLines(i), CLine).lY1 / 10 + Cad1.BoardHeight / 2
                    X2 = CType(clsInfor.CLines(i), CLine).lX2 / 10 + Cad1.BoardWidth / 2
                    Y2 = CType(clsInfor.CLines(i), CLine).lY2 / 10 + Cad1.BoardHeight / 2
                    clsGrapLine.StartP = New PointF(X1, Y1)
                    clsGrapLine.EndP = New PointF(X2, Y2)
                    If CType(clsInfor.CLines(i), CLine).iFlag = 1 Then
                        clsGrapLine.LineColor = ctlSteel.CSteel.clrLine1
                        clsGrapLine.LineWidth = 2
                    Else
                        clsGrapLine.LineColor = ctlSteel.CSteel.clrLine11
                        clsGrapLine.LineWidth = 1
                    End If
                    arrList = Cad1.GetAllElements()
                    arrList.Add(clsGrapLine)
                    clsGrapLine = Nothing
                    Cad1.BoardRefresh()
                Case 2, 12
                    Dim clsGraphArc As ClassGraphics.ClassGraphics.cArc
                    Dim X1, Y1 As Single
                    X1 = CDbl(CType(clsInfor.CLines(i), CLine).lX1) / 10 + Cad1.BoardWidth / 2
                    Y1 = CDbl(CType(clsInfor.CLines(i), CLine).lY1) / 10 + Cad1.BoardHeight / 2
                    ' The centre is recovered as the bounding-box corner plus the radius, iR/20.
                    ' Continuing the GetCADData example, 300/10 + 100 = 130, and 130 + 400/20
                    ' gives 150, the original centre X.
                    k = New PointF(X1 + CType(clsInfor.CLines(i), CLine).iR / 20, Y1 + CType(clsInfor.CLines(i), CLine).iR / 20)
                    ' The arc's endpoints lie at the start angle lX2 and at start plus sweep (lX2
                    ' + lY2), both on the circle of radius iR/20 around the centre.
                    l = AngleToPoint(k, CType(clsInfor.CLines(i), CLine).lX2, CType(clsInfor.CLines(i), CLine).iR / 20)
                    m = AngleToPoint(k, CType(clsInfor.CLines(i), CLine).lX2 + CType(clsInfor.CLines(i), CLine).lY2, CType(clsInfor.CLines(i), CLine).iR / 20)
                    clsGraphArc = New ClassGraphics.ClassGraphics.cArc(k, l, m)
                    If CType(clsInfor.CLines(i), CLine).iFlag = 2 Then
                        clsGraphArc.LineColor = ctlSteel.CSteel.clrLine2
                        clsGraphArc.LineWidth = 2
                    Else
                        clsGraphArc.LineColor = ctlSteel.CSteel.clrLine12
                        clsGraphArc.LineWidth = 1
                    End If
                    arrList = Cad1.GetAllElements()
                    arrList.Add(clsGraphArc)
                    clsGraphArc = Nothing
                    Cad1.BoardRefresh()
            End Select
        Next

        For i = 0 To clsInfor.CTexts.Count - 1
            Dim X1, Y1 As Single
            Dim strText As String
            X1 = CType(clsInfor.CTexts(i), CText).lX / 10 + Cad1.BoardWidth / 2
            Y1 = CType(clsInfor.CTexts(i), CText).lY / 10 + Cad1.BoardHeight / 2
            strText = CType(clsInfor.CTexts(i), CText).sText
            ' Text positions are clamped to non-negative canvas coordinates, so text that would
            ' lie left of or above the board is placed on its edge.
            Dim clsDText As New ClassGraphics.ClassGraphics.CDynamicText(strText, New PointF(IIf(X1 > 0, X1, 0), IIf(Y1 > 0, Y1, 0)))
            clsDText.LineColor = CType(clsInfor.CTexts(i), CText).lTxtColor
            arrList = Cad1.GetAllElements
            arrList.Add(clsDText)
            clsDText = Nothing
            Cad1.BoardRefresh()
        Next i
        ' InitCFG leaves an empty grid, so the two rows added next become rows 0 and 1, which
        ' GetCADData and SelectNode address by index.
        Call InitCFG()
        Dim r As C1.Win.C1FlexGrid.Row
        r = cfg_SteelPara.Rows.Add()
        r(0) = "几何公式"
        r(1) = clsInfor.sGeoFormula

        r = cfg_SteelPara.Rows.Add()
        r(0) = "下料公式"
        r(1) = clsInfor.sActFormula
    End Sub

    Private Sub InitCFG()
        cfg_SteelPara.Rows.Count = 0
        cfg_SteelPara.Rows.Fixed = 0
        cfg_SteelPara.Cols.Count = 2
        cfg_SteelPara.Cols(0).Width = 80
        cfg_SteelPara.Cols(1).Width = 800
    End Sub

    ''' <summary>
    ''' Returns the point at Angle degrees and distance r from pPoint. The offsets are held in Long,
    ''' so they are rounded to whole units. For example, centre (150,100), angle 90 and r 20 gives
    ''' (150,120).
    ''' </summary>
    Private Function AngleToPoint(ByVal pPoint As PointF, ByVal Angle As Long, ByVal r As Long) As PointF
        Dim X, Y As Long

        ' Mod keeps the sign of a negative angle. Such angles fall into the first branch, where
        ' Cos and Sin still give the right offset.
        Angle = Angle Mod 360

        If Angle < 90 Then
            X = Cos(Angle * PI / 180) * r
            Y = Sin(Angle * PI / 180) * r
        ElseIf Angle < 180 And Angle > 90 Then
            X = -Cos((180 - Angle) * PI / 180) * r
            Y = Sin((180 - Angle) * PI / 180) * r
        ElseIf Angle > 180 And Angle < 270 Then
            X = -Cos((Angle - 180) * PI / 180) * r
            Y = -Sin((Angle - 180) * PI / 180) * r
        ElseIf Angle > 270 And Angle < 360 Then
            X = Cos((360 - Angle) * PI / 180) * r
            Y = -Sin((360 - Angle) * PI / 180) * r
        ElseIf Angle = 0 Or Angle = 360 Then
            X = r
        ElseIf Angle = 180 Then
            X = -r
        ElseIf Angle = 90 Then
            Y = r
        ElseIf Angle = 270 Then
            Y = -r
        End If

        AngleToPoint = New PointF(pPoint.X + X, pPoint.Y + Y)
    End Function
    ''' <summary>
    ''' GetAngle's result is converted from radians to degrees and rounded to a whole degree by the
    ''' Long return type.
    ''' </summary>
    Private Function PointToAngle(ByVal pPoint As PointF, ByVal pArcOn As PointF) As Long
        Dim Angle As Single
        Angle = ClassGraphics.ClassGraphics.CShared.GetAngle(pPoint, pArcOn)
        PointToAngle = Angle * 180 / PI
    End Function

    ''' <summary>
    ''' Gives the sweep in degrees going from the start angle upward to the end angle, wrapping past
    ''' 360. For example, start 300 and end 30 give 360 − 300 + 30 = 90.
    ''' </summary>
    Private Function GetDrawRadian(ByVal StartAngle As Long, ByVal EndAngle As Long) As Long
        If EndAngle >= StartAngle Then
            GetDrawRadian = EndAngle - StartAngle
        Else
            GetDrawRadian = 360 - StartAngle + EndAngle
        End If
    End Function

    Private Function GetLText(ByVal strL As String, ByRef clsArr() As ClassGraphics.ClassGraphics.CDynamicText) As ClassGraphics.ClassGraphics.CDynamicText
        Dim i, iTextCount As Integer
        Dim cdynText As ClassGraphics.ClassGraphics.CDynamicText
        iTextCount = clsArr.GetLength(0)
        For i = 0 To iTextCount - 1
            cdynText = clsArr(i)
            ' Case-insensitive substring match. The first element containing strL not followed by
            ' another digit wins, whatever else its content holds.
            Dim iPos As Integer = InStr(cdynText.Content, strL, CompareMethod.Text)
            ' iPos is 1-based, so iPos − 1 + length is the 0-based index just after the match. For
            ' strL "L1", "L12" is rejected because index 2 holds '2', while "L1=500" is accepted.
            Dim iNext As Integer = iPos - 1 + strL.Length
            If iPos > 0 AndAlso Not (iNext < cdynText.Content.Length AndAlso Char.IsDigit(cdynText.Content.Chars(iNext))) Then
                GetLText = cdynText
                Exit Function
            End If
        Next i
        GetLText = Nothing
    End Function

    ''' <summary>
    ''' Writes the canvas back into the current record only when a code is bound and still exists in
    ''' a loaded library.
    ''' </summary>
    Private Sub SaveCADData()
        If Not m_strCurrSteelCode.Length > 0 Then Exit Sub
        With SteelProject.CForebearClass.CSteelLib
            If .CLTInfos Is Nothing Then Exit Sub
            If .CLTInfos.Contains(m_strCurrSteelCode) Then
                Dim clsInfor As SteelProject.CLineTxtInfo = .CLTInfos.Item(m_strCurrSteelCode)
                Call GetCADData(clsInfor)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Only edits to the formula column count. A non-empty formula marks the library as changed,
    ''' and an empty one raises an error message.
    ''' </summary>
    Private Sub cfg_SteelPara_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles cfg_SteelPara.AfterEdit
        If e.Col = 1 Then
            Dim strFormult As String = cfg_SteelPara.Rows(e.Row)(1) & ""
            If strFormult.Length > 0 Then
                ClassGraphics.ClassGraphics.CShared.blnChange = True
            Else
                MsgBox("钢筋公式不能为空", MsgBoxStyle.Critical, "错误")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Toolbar buttons are dispatched by their Tag string. "Exit" disposes the form directly.
    ''' </summary>
    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        Dim _button As ToolBarButton = e.Button
        Select Case _button.Tag
            Case "Open"
                Me.OpenSteelLib()
            Case "Save"
                Me.SaveSteelLib()
            Case "New"
                Me.NewSteelCode()
            Case "Del"
                Me.DelSteelCode()
            Case "Exit"
                Me.Dispose()
            Case "Help"
                Me.OpenHelp()
        End Select
    End Sub
    ''' <summary>
    ''' Opens the help file next to the executable. Any failure, such as a missing file, is ignored.
    ''' </summary>
    Private Sub OpenHelp()

        Try
            Dim sHelpPath As String = Application.StartupPath & "\钢筋编辑说明书.chm"
            System.Windows.Forms.Help.ShowHelp(Me, sHelpPath, HelpNavigator.TableOfContents)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Asks for a new code until it passes blnCheckNewCode, returning whenever the input is empty,
    ''' which includes a cancelled dialog. It then adds the code under its bend group with an empty
    ''' record.
    ''' </summary>
    Private Sub NewSteelCode()
        Dim i As Integer
        Dim tvNode As New Windows.Forms.TreeNode
        Dim clsLine As New SteelProject.CLineTxtInfo
        Try
            ' A library must have been opened first.
            If SteelProject.CForebearClass.CSteelLib.CurLibDir Is Nothing Then Exit Sub
NewSteelCode:

            Dim sCode As String = InputBox("请输入新增加钢筋的编号", "新增").ToUpper.Trim
            If sCode.Length <= 0 Then Exit Sub
            If Me.blnCheckNewCode(sCode) Then
                Dim sWZ As String = Mid(sCode, 1, 1) & " 个弯折钢筋"

                tvNode.Text = sCode
                tvNode.Tag = sCode
                For i = 0 To TVSteelCode.Nodes(0).Nodes.Count - 1
                    If TVSteelCode.Nodes(0).Nodes(i).Tag = sWZ Then
                        TVSteelCode.Nodes(0).Nodes(i).Nodes.Add(tvNode)
                        ' Setting SelectedNode fires AfterSelect before the code is in the
                        ' library, so that pass unbinds the canvas. The explicit SelectNode after
                        ' the Add then binds the new empty record.
                        TVSteelCode.SelectedNode = tvNode
                        SteelProject.CForebearClass.CSteelLib.CLTInfos.Add(sCode, clsLine)
                        Call SelectNode(tvNode)
                        ClassGraphics.ClassGraphics.CShared.blnChange = True
                        Exit Sub
                    End If
                Next
            Else
                GoTo NewSteelCode
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Function DelSteelCode()
        Dim sCode As String
        Dim sFileName As String
        Try
            ' Group nodes carry tags that are not library keys, so only code nodes pass the
            ' Contains check and can be deleted.
            If TVSteelCode.SelectedNode Is Nothing Then Exit Function
            sCode = TVSteelCode.SelectedNode.Tag

            If SteelProject.CForebearClass.CSteelLib.CLTInfos.Contains(sCode) Then
                If (MsgBox("你真的要删除钢筋编码 " + TVSteelCode.SelectedNode.Tag + " 吗?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "提示")) = MsgBoxResult.Yes Then
                    SteelProject.CForebearClass.CSteelLib.CLTInfos.Remove(sCode)
                    TVSteelCode.SelectedNode.Remove()
                    ' The file on disk uses "_" in place of "." and the .SLIB extension. The file
                    ' is deleted at once, before any save.
                    sCode = sCode.Replace(".", "_")
                    sFileName = sCurSteelLibDir & sCode & ".SLIB"
                    ' Kill raises an error when no such file exists, for example for a code added
                    ' but never saved. The empty Catch then hides it after the in-memory removal
                    ' has already happened. The code "3.10" maps to "3_10.SLIB".
                    Kill(sFileName)
                End If
            End If
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Accepts a code only if it starts with a digit, is exactly four characters long and is not
    ''' already in the library. The caller has already trimmed and upper-cased it, so a duplicate
    ''' check is case-insensitive for letters.
    ''' </summary>
    Private Function blnCheckNewCode(ByVal sCode As String) As Boolean
        Try
            Dim iWZ As String = Mid(sCode, 1, 1)
            If Not IsNumeric(iWZ) Then
                MsgBox("钢筋的编码必须以数字 0 - 9 开头", MsgBoxStyle.Critical, "错误")
                Return False
            ElseIf sCode.Length <> 4 Then
                MsgBox("钢筋的编码长度必须为4位", MsgBoxStyle.Critical, "错误")
                Return False
            ElseIf SteelProject.CForebearClass.CSteelLib.CLTInfos.Contains(sCode) Then
                MsgBox("在钢筋库中已经存在 " & sCode & " 编号", MsgBoxStyle.Critical, "错误")
                Return False
            Else
                blnCheckNewCode = True
            End If
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Grid-line settings are handled entirely by the canvas control.
    ''' </summary>
    Private Sub MenSetGirdLine_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenSetGirdLine.Click
        Cad1.SetGirdLine()
    End Sub
End Class
