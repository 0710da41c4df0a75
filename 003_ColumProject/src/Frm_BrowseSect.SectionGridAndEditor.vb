Option Strict Off
Option Explicit On
Imports ClassGraphics.ClassGraphics
Imports System.Runtime.Serialization.Formatters
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Runtime.Remoting.Messaging
Imports System.IO
Imports System.Security.Cryptography
Partial Public Class Frm_BrowseSect
    Inherits System.Windows.Forms.Form
    Private Sub Frm_BrowseSect_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        beChange = 0
        clsHookLib.SetCtlCompEdit(CtlCompEdit)
        SetSectLibCFG()
    End Sub
    Private Sub SetSectLibCFG()
        Dim i As Integer
        Dim j As Integer
        Dim intPos As Integer
        Dim irow As C1.Win.C1FlexGrid.Row
        Dim clsNameInfor As clsSectNameInif
        Dim sCompPath As String
        Dim arrDyText As ArrayList
        Dim imgSection As Bitmap
        Dim folder As String
        Dim imgEdit As Bitmap
        Dim graph As Graphics
        Dim grapEdit As Graphics
        Dim iSpanNos As Integer
        Dim sHookName As String
        Try
            Call cfgSectLib.Clear()
            cfgSectLib.Cols.Count = 1
            cfgSectLib.Cols.Fixed = 0
            cfgSectLib.Rows.Fixed = 0
            cfgSectLib.Rows.Count = 0
            cfgSectLib.Cols(0).Width = cfgCellW
            cfgSectLib.Cols(0).AllowEditing = False
            cfgSectLib.Cols(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

            '=================================================================================
            '画小型图形N
            '=================================================================================
            iSpanNos = cls_ParentColum.iSpanNos
            arrSectLib.Clear()
            For intPos = iSpanNos To 1 Step -1
                sHookName = clsColumInfor.clsColumSpans(intPos).sHookLibName
                If sHookName.Length > 0 Then
                    imgSection = New Bitmap(cfgCellW, cfgCellH)
                    graph = Graphics.FromImage(imgSection)
                    imgEdit = New Bitmap(CtlCompEdit.Width \ 2, CtlCompEdit.Height)
                    grapEdit = Graphics.FromImage(imgEdit)
                    sCompPath = Application.StartupPath & "\CompLib\" & sHookName & "_7.CLIB"
                    If GetCompLibData(sCompPath) = 0 Then
                        graph.Dispose()
                        grapEdit.Dispose()
                        imgEdit.Dispose()
                        imgSection.Dispose()
                        Continue For
                    End If
                    SetDynamicArrayData(clsColumInfor.clsColumSpans(intPos).arrDyData)
                    CShared.DrawAll(grapEdit)
                    irow = cfgSectLib.Rows.Add
                    clsNameInfor = New clsSectNameInif
                    graph.PixelOffsetMode = Drawing2D.PixelOffsetMode.HighQuality
                    graph.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBilinear
                    graph.DrawImage(imgEdit, New Rectangle(0, 0, cfgCellW, cfgCellH), New Rectangle(0, 0, imgEdit.Width, imgEdit.Height), GraphicsUnit.Pixel)
                    graph.Dispose()
                    grapEdit.Dispose()
                    imgEdit.Dispose()
                    clsNameInfor.image = imgSection
                    clsNameInfor.sName = irow.Index
                    clsNameInfor.sFilePath = intPos
                    arrSectLib.Add(clsNameInfor)
                    clsNameInfor = Nothing
                    cfgSectLib.Rows(irow.Index).Height = cfgCellH
                    cfgSectLib.Cols(0).Width = cfgCellW
                    cfgSectLib.Rows(irow.Index).UserData = intPos
                    '=================================================================================
                    '在生成小图片的下面生成一空行
                    '=================================================================================
                    irow = cfgSectLib.Rows.Add
                    cfgSectLib.SetData(irow.Index, 0, "第 " & CStr(intPos) & " 跨截面类型")
                    cfgSectLib.Rows(irow.Index).UserData = intPos
                Else
                    irow = cfgSectLib.Rows.Add
                    cfgSectLib.Rows(irow.Index).Height = cfgCellH
                    cfgSectLib.Cols(0).Width = cfgCellW
                    cfgSectLib.Rows(irow.Index).StyleNew.BackColor = Color.Black
                    cfgSectLib.Rows(irow.Index).UserData = intPos
                    irow = cfgSectLib.Rows.Add
                    cfgSectLib.SetData(irow.Index, 0, "第 " & CStr(intPos) & " 跨截面类型")
                    cfgSectLib.Rows(irow.Index).UserData = intPos
                End If
            Next
            For Each clsNameInfor In arrSectLib
                cfgSectLib.SetCellImage(Val(clsNameInfor.sName), 0, clsNameInfor.image)
            Next
            Call cfgSectLibClick()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cfgSectLibClick(ByVal iSpanNo As Integer)
        Dim sHookName As String
        Dim sCompPath As String
        sHookName = clsColumInfor.clsColumSpans(iSpanNo).sHookLibName
        Call CtlCompEdit.Clear()
        If sHookName.Length > 0 Then
            Call clsHookLib.ShowHookLib(clsColumInfor.clsColumSpans(iSpanNo).sHookLibName)
            Call clsHookLib.SetHookData(clsColumInfor.clsColumSpans(iSpanNo).arrDyData)
        End If
        Call SetSectLibSteel(iSpanNo)
        Call CtlCompEdit.Refresh()
    End Sub
    Private Sub cfgSectLibClick()
        Dim sHookName As String
        Dim iSpanNo As Integer
        Dim sCompPath As String
        iSpanNo = Val(cfgSectLib.Rows(cfgSectLib.Row).UserData)
        sHookName = clsColumInfor.clsColumSpans(iSpanNo).sHookLibName
        Call CtlCompEdit.Clear()

        If sHookName.Length > 0 Then
            Call clsHookLib.ShowHookLib(clsColumInfor.clsColumSpans(iSpanNo).sHookLibName)
            Call clsHookLib.SetHookData(clsColumInfor.clsColumSpans(iSpanNo).arrDyData)
        End If
        Call SetSectLibSteel(iSpanNo)
        Call CtlCompEdit.Refresh()
    End Sub
    Public Function SetDynamicArrayData(ByVal arrDyData As Hashtable)
        Dim arrDyElements As ArrayList
        Dim i As Integer
        Dim sDyName As String
        Dim sDyData As String
        arrDyElements = GetDynamicArrayList()
        With arrDyElements
            For i = 0 To .Count - 1
                sDyName = CType(.Item(i), CDynamicText).sName
                If arrDyData.Contains(sDyName) Then
                    sDyData = arrDyData(sDyName)
                    CType(.Item(i), CDynamicText).sDebugText = sDyData
                End If
            Next
        End With
    End Function
    Public Function GetDynamicArrayList() As ArrayList
        Dim intPos As Integer
        Dim clsDynamicText As CDynamicText
        Dim arrDynamicText As New ArrayList
        For intPos = 0 To CShared.NormalElements.Count - 1
            If CShared.NormalElements.Item(intPos).gettype Is GetType(CDynamicText) Then
                clsDynamicText = New CDynamicText
                clsDynamicText = CType(CShared.NormalElements.Item(intPos), CDynamicText)
                arrDynamicText.Add(clsDynamicText)
                clsDynamicText = Nothing
            End If
        Next
        Return arrDynamicText
    End Function
    Private Function GetCompLibData(ByVal sCompPath As String) As Boolean
        Dim arrGraph As New ArrayList
        Dim s As FileStream
        Dim blnTypeFlag As Boolean = False
        Dim i As Integer
        Dim bObject As New Object
        Try
            If sCompPath Is Nothing Then Return 0
            If Not IsInCompLibFolder(sCompPath) Then Return 0
            If Len(Dir(sCompPath)) = 0 Then Return 0
            s = File.OpenRead(sCompPath)
            s.Seek(0, SeekOrigin.Begin)
            Dim bifm As New BinaryFormatter
            bifm.Binder = New SteelProject.CLibBinder
            arrGraph = bifm.Deserialize(s)
            s.Close()
            i = 0
            CShared.NormalElements.Clear()
            CShared.blnDrawState = True
            For i = 0 To arrGraph.Count - 1
                blnTypeFlag = False
                If arrGraph.Item(i).gettype Is GetType(CLine) Then Call CreateLineGrapPath(arrGraph.Item(i)) : blnTypeFlag = 1
                If arrGraph.Item(i).gettype Is GetType(CCurve) Then Call CreateCurveGrapPath(arrGraph.Item(i)) : blnTypeFlag = 1
                If arrGraph.Item(i).gettype Is GetType(CDynamicText) Then Call CreateDynamicGrapPath(arrGraph.Item(i)) : blnTypeFlag = 1
                If arrGraph.Item(i).gettype Is GetType(CCircle) Then Call CreateCircleGrapPath(arrGraph.Item(i)) : blnTypeFlag = 1
                If arrGraph.Item(i).gettype Is GetType(cArc) Then Call CreateArcGrapPath(arrGraph.Item(i)) : blnTypeFlag = 1
                If arrGraph.Item(i).gettype Is GetType(CPolygon) Then Call CreatePolygonGrapPath(arrGraph.Item(i)) : blnTypeFlag = 1
                If arrGraph.Item(i).gettype Is GetType(CRectangle) Then Call CreateRectangleGrapPath(arrGraph.Item(i)) : blnTypeFlag = 1
                If arrGraph.Item(i).gettype Is GetType(CRoundRect) Then Call CreateRoundRectGrapPath(arrGraph.Item(i)) : blnTypeFlag = 1
                If arrGraph.Item(i).gettype Is GetType(CSolidCir) Then Call CreateSolidCirGrapPath(arrGraph.Item(i)) : blnTypeFlag = 1
                If arrGraph.Item(i).gettype Is GetType(CSolidRect) Then Call CreateSolidRectGrapPath(arrGraph.Item(i)) : blnTypeFlag = 1
                If arrGraph.Item(i).gettype Is GetType(CStaticText) Then Call CreateStaticTextGrapPath(arrGraph.Item(i)) : blnTypeFlag = 1
                If blnTypeFlag Then
                    bObject = New Object
                    bObject = arrGraph.Item(i)
                    CShared.NormalElements.Add(bObject)
                    bObject = Nothing
                End If
            Next
            Return 1
        Catch ex As Exception
            If s IsNot Nothing Then s.Close()
            MsgBox("读取构件数据库时候发生未知错误,你检查构件库版本是否正确!", MsgBoxStyle.Critical, "错误")
            Return 0
        End Try
    End Function

    Private Function IsInCompLibFolder(ByVal sCompPath As String) As Boolean
        Dim sBase As String = Path.GetFullPath(Path.Combine(Application.StartupPath, "CompLib"))
        If Not sBase.EndsWith(Path.DirectorySeparatorChar) Then sBase = sBase & Path.DirectorySeparatorChar
        Dim sFull As String = Path.GetFullPath(sCompPath.Replace("\", Path.DirectorySeparatorChar))
        Return sFull.StartsWith(sBase, StringComparison.OrdinalIgnoreCase)
    End Function

    Private Sub CreateStaticTextGrapPath(ByRef clsStaticText As CStaticText)
        Call clsStaticText.CreateGrapPath()
    End Sub
    Private Sub CreateSolidRectGrapPath(ByRef clsSolidRect As CSolidRect)
        Call clsSolidRect.CreateGrapPath()
    End Sub
    Private Sub CreateSolidCirGrapPath(ByRef clsSolidCir As CSolidCir)
        Call clsSolidCir.CreateGrapPath()
    End Sub
    Private Sub CreateRoundRectGrapPath(ByRef clsRoundRect As CRoundRect)
        Call clsRoundRect.CreateGrapPath()
    End Sub
    Private Sub CreateRectangleGrapPath(ByRef clsRectangle As CRectangle)
        Call clsRectangle.CreateGrapPath()
    End Sub
    Private Sub CreatePolygonGrapPath(ByRef clsPolygon As CPolygon)
        Call clsPolygon.CreateGrapPath()
    End Sub
    Private Sub CreateArcGrapPath(ByRef clsArc As cArc)
        Call clsArc.CreateGrapPath()
    End Sub
    Private Sub CreateCircleGrapPath(ByRef clsCircle As CCircle)
        Call clsCircle.CreateGrapPath()
    End Sub
    Private Sub CreateDynamicGrapPath(ByRef clsDynamic As CDynamicText)
        Call clsDynamic.CreateGrapPath()
    End Sub
    Private Sub CreateCurveGrapPath(ByRef clsCurve As CCurve)
        Call clsCurve.CreateGrapPath()
    End Sub
    Private Sub CreateLineGrapPath(ByRef clsLine As CLine)
        Call clsLine.CreateGrapPath()
    End Sub
    Private Sub ctlCompEdit_DouClk_DrawBoard(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtlCompEdit.DouClk_DrawBoard
        Dim iRow As Integer = cfgSectLib.Row
        Dim iSpan As Integer = Val(cfgSectLib.Rows(cfgSectLib.Row).UserData)
        Dim sHookName As String
        Dim sCompPath As String
        If iSpan > 0 Then
            If MsgBox("你真的要删除该跨截面类型?", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "提示") = vbNo Then Exit Sub
            clsColumInfor.clsColumSpans(iSpan).sHookLibName = ""
            clsColumInfor.clsColumSpans(iSpan).arrDyData.Clear()
            If MsgBox("你是否需要删除该跨所有的箍筋数据?", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "提示") = vbYes Then clsColumInfor.clsColumSpans(iSpan).clsHook.Clear()
            SetSectLibCFG()

        End If
        beChange = 1
        cfgSectLib.Row = iRow
        Call cfgSectLibClick()
    End Sub

    Private Sub butOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOk.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub CtlCompEdit_MouseMove_DrawBoard(ByVal sender As Object) Handles CtlCompEdit.MouseMove_DrawBoard
        Dim iCurseSpanNo As Integer
        Try
            iCurseSpanNo = Val(cfgSectLib.Rows(cfgSectLib.Row).UserData)
            Lab.Text = "当前选择第 " & CStr(iCurseSpanNo) & " 跨截面类型"
            Lab.Text = Lab.Text & " [双击删除该截面类型]"
        Catch ex As Exception

        End Try

    End Sub


    Private Sub CtlCompEdit_clk_clsDyTxtEnter(ByVal clsDyName As String, ByVal clsDyData As Object) Handles CtlCompEdit.clk_clsDyTxtEnter
        Dim iCurSpan As Integer
        beChange = 1
        iCurSpan = Val(cfgSectLib.Rows(cfgSectLib.Row).UserData)
        Call SetDytxtData(clsDyName, clsDyData, iCurSpan)
    End Sub
    Private Sub SetDytxtData(ByVal sDyName As String, ByVal sDyData As String, ByVal CurSpan As Integer)
        If CurSpan > 0 Then
            With clsColumInfor.clsColumSpans(CurSpan).arrDyData
                If .Contains(sDyName) Then
                    .Item(sDyName) = sDyData
                Else
                    .Add(sDyName, sDyData)
                End If
            End With
        End If
    End Sub
    Private Sub butSelHookLib_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSelHookLib.Click
        beChange = 1
        Call butSelHookLib_Click()
    End Sub
    Private Sub butSelHookLib_Click()
        Try
            Dim iCurseSpanNo As Integer
            Dim iRow As Integer = cfgSectLib.Row
            Dim iSpan As Integer = Val(cfgSectLib.Rows(cfgSectLib.Row).UserData)
            Dim sHookName As String
            Dim sCompPath As String
            Dim frmSel As New Frm_SelColumSectLib
            If frmSel.ShowDialog = Windows.Forms.DialogResult.OK Then
                sCompPath = Application.StartupPath & "\CompLib\" & frmSel.sSelSectLibName & "_7.CLIB"
                Call CtlCompEdit.ShowCompDebug(sCompPath)
                If iSpan > 0 Then
                    If clsColumInfor.clsColumSpans(iSpan).sHookLibName <> frmSel.sSelSectLibName Then
                        clsColumInfor.clsColumSpans(iSpan).sHookLibName = frmSel.sSelSectLibName
                        clsColumInfor.clsColumSpans(iSpan).arrDyData.Clear()
                    End If
                    SetSectLibCFG()

                End If
            End If
            cfgSectLib.Row = iRow
            Call cfgSectLibClick()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ButCountHook_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCountHook.Click
        Dim iCurseSpan As Integer
        beChange = 1
        CtlCompEdit.SetSYSBaoHuCeng(cls_ParentColum.iComBaoHuCengDeep)
        CtlCompEdit.SetSYSHuNiTu(cls_ParentColum.byeComHunNiTuNo)
        CtlCompEdit.SetSYSKDisturb(cls_ParentColum.blnkDisturb)
        CtlCompEdit.SetSYSKCoat(cls_ParentColum.blnKCoat)
        Call CtlCompEdit.CountSteelData()
        iCurseSpan = Val(cfgSectLib.Rows(cfgSectLib.Row).UserData)
        SetHookData(iCurseSpan)
        Call cfgSectLibClick(iCurseSpan)
    End Sub

End Class
