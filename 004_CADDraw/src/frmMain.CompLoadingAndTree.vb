Option Strict Off
Option Explicit On 
Imports ClassGraphics.ClassGraphics
Imports System.Data.OleDb
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.FormatEnum
Imports SteelProject.clsDrawPath
Imports System.Drawing.Drawing2D
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Define Control Comp File

    Private Sub GetCompLibData(ByVal sCompPath As String)

        Dim clsTmpNormalElements As New ArrayList
        Dim clsTmpElement As CompEditControl.clsSteelExp
        '---------------------增加箍筋/墙/集中标注/垂直和水平筋-----------------------2003.9.23
        '---------------------------------------------------
        '-----------对应于正常构件库的数据
        Dim myFile As System.IO.FileStream
        Dim I As Integer
        Dim objTemp As Object
        '---------------------------------------------------
        Dim blnNormalObject As Boolean = False
        Dim ObjectFormatter As System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
        Dim sTmp As String
        Try

            If sCompPath Is Nothing Then
                Exit Sub
            End If

            '检查文件存在
            If (Dir(sCompPath) = "") Then
                Exit Sub
            End If

            myFile = System.IO.File.OpenRead(sCompPath)
            myFile.Seek(0, System.IO.SeekOrigin.Begin)
            ObjectFormatter = New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()
            ObjectFormatter.Binder = New SteelProject.CLibBinder
            clsTmpNormalElements = ObjectFormatter.Deserialize(myFile)
            myFile.Close()
            arrSteelCodeExp.Clear()
            '清空正常构件库的数值
            CShared.NormalElements.Clear()
            CShared.blnDrawState = False
            clsCountPara = Nothing
            clsSectHookPara = Nothing

            sTmp = ""
            '---------------------------------------------------
            '前面的验证版本号
            '---------------------------------------------------
            For I = 0 To clsTmpNormalElements.Count - 1
                If clsTmpNormalElements.Item(I).GetType Is GetType(String) Then
                    sTmp = clsTmpNormalElements.Item(I)
                    Select Case sTmp.Split("=")(0)
                        Case "Var"
                            If sTmp.Split("=")(1) <> "1.0" Then
                                MsgBox("构件库版本不正确,不能打开!", MsgBoxStyle.OKOnly + MsgBoxStyle.Critical, "错误")
                                Exit Sub
                            End If
                    End Select
                End If
            Next

            '包括了钢筋的表达式以及正常的构件
            For I = 0 To clsTmpNormalElements.Count - 1
                blnNormalObject = True
                '------------------------钢筋表达式 
                If clsTmpNormalElements.Item(I).GetType Is GetType(CompEditControl.clsSteelExp) Then
                    clsTmpElement = clsTmpNormalElements.Item(I)
                    If arrSteelCodeExp.Contains(clsTmpElement.ID) = False Then
                        arrSteelCodeExp.Add(clsTmpElement.ID, clsTmpElement)
                    End If
                    clsTmpElement = Nothing
                    blnNormalObject = False
                End If
                '---------------------------------------------------
                '取得墙的计算参数
                If clsTmpNormalElements.Item(I).GetType Is GetType(CompEditControl.clsWallCoutPara) Then
                    If clsCountPara Is Nothing Then
                        clsCountPara = New CompEditControl.clsWallCoutPara
                    End If
                    clsCountPara = clsTmpNormalElements.Item(I)
                    blnNormalObject = False
                End If
                '取得截面配箍率的参数
                If clsTmpNormalElements.Item(I).GetType Is GetType(CompEditControl.clsSectCoutPara) Then
                    If clsSectHookPara Is Nothing Then
                        clsSectHookPara = New CompEditControl.clsSectCoutPara
                    End If
                    clsSectHookPara = clsTmpNormalElements.Item(I)
                    blnNormalObject = False
                End If
                '------------------------记录动态字符串变量
                If clsTmpNormalElements.Item(I).GetType Is GetType(String) Then
                    strCurVar = clsTmpNormalElements.Item(I)
                    blnNormalObject = False
                End If
                'end 动态字符串变量
                If clsTmpNormalElements.Item(I).GetType Is GetType(CompEditControl.CScrollBarValue) Then
                    CShared.HScrollBar1.Value = CInt(CType(clsTmpNormalElements.Item(I), CompEditControl.CScrollBarValue).preX)
                    CShared.VScrollBar1.Value = CInt(CType(clsTmpNormalElements.Item(I), CompEditControl.CScrollBarValue).preY)
                    CShared.prePosBar.X = CType(clsTmpNormalElements.Item(I), CompEditControl.CScrollBarValue).preX
                    CShared.prePosBar.Y = CType(clsTmpNormalElements.Item(I), CompEditControl.CScrollBarValue).preY
                    CShared.desPosBar.X = CType(clsTmpNormalElements.Item(I), CompEditControl.CScrollBarValue).desX
                    CShared.desPosBar.Y = CType(clsTmpNormalElements.Item(I), CompEditControl.CScrollBarValue).desY
                    CShared.CurrentIndex = CType(clsTmpNormalElements.Item(I), CompEditControl.CScrollBarValue).MaxIndex
                    blnNormalObject = False
                End If
                '直线
                If clsTmpNormalElements.Item(I).GetType Is GetType(CLine) Then
                    CreateLineGrapPath(clsTmpNormalElements.Item(I))
                End If
                '曲线
                If clsTmpNormalElements.Item(I).GetType Is GetType(CCurve) Then
                    CreateCurveGrapPath(clsTmpNormalElements.Item(I))
                End If
                '动态文本
                If clsTmpNormalElements.Item(I).GetType Is GetType(CDynamicText) Then
                    CreateDynamicGrapPath(clsTmpNormalElements.Item(I))
                End If
                '圆
                If clsTmpNormalElements.Item(I).GetType Is GetType(CCircle) Then
                    CreateCircleGrapPath(clsTmpNormalElements.Item(I))
                End If
                '弧
                If clsTmpNormalElements.Item(I).GetType Is GetType(cArc) Then
                    CreateArcGrapPath(clsTmpNormalElements.Item(I))
                End If
                '多边形
                If clsTmpNormalElements.Item(I).GetType Is GetType(CPolygon) Then
                    CreatePolygonGrapPath(clsTmpNormalElements.Item(I))
                End If
                '正常四边形
                If clsTmpNormalElements.Item(I).GetType Is GetType(CRectangle) Then
                    CreateRectangleGrapPath(clsTmpNormalElements.Item(I))
                End If
                '圆角四边形
                If clsTmpNormalElements.Item(I).GetType Is GetType(CRoundRect) Then
                    CreateRoundRectGrapPath(clsTmpNormalElements.Item(I))
                End If
                '实心圆
                If clsTmpNormalElements.Item(I).GetType Is GetType(CSolidCir) Then
                    CreateSolidCirGrapPath(clsTmpNormalElements.Item(I))
                End If
                '实心四边形
                If clsTmpNormalElements.Item(I).GetType Is GetType(CSolidRect) Then
                    CreateSolidRectGrapPath(clsTmpNormalElements.Item(I))
                End If
                '静态文本
                If clsTmpNormalElements.Item(I).GetType Is GetType(CStaticText) Then
                    CreateStaticTextGrapPath(clsTmpNormalElements.Item(I))
                End If
                '截面矩形A
                If clsTmpNormalElements.Item(I).GetType Is GetType(CSectRectangleA) Then
                    CreateSectRectangleAPath(clsTmpNormalElements.Item(I))  '截面矩形A
                    If CtlTabPareExp.TabPages.Contains(Me.pageHookExp) = False Then
                        CtlTabPareExp.TabPages.Add(pageHookExp)
                    End If
                End If
                '截面矩形B
                If clsTmpNormalElements.Item(I).GetType Is GetType(CSectRectangleB) Then
                    CreateSectRectangleBPath(clsTmpNormalElements.Item(I))  '截面矩形B
                    If CtlTabPareExp.TabPages.Contains(Me.pageHookExp) = False Then
                        CtlTabPareExp.TabPages.Add(pageHookExp)
                    End If
                End If

                If blnNormalObject Then
                    objTemp = clsTmpNormalElements.Item(I)
                    CShared.NormalElements.Add(objTemp)
                    objTemp = Nothing
                End If
            Next
            AddSteelCodeList()
            AddDyTextCombox()
            AddCountParaMGrid()
            CShared.ReDrawBoard()
            blnChange = False
            CShared.blnChange = False
            clsTmpNormalElements = Nothing
        Catch ex As System.Exception
            MsgBox(Err.Description)
            If Not myFile Is Nothing Then myFile.Close()
        End Try
    End Sub

    '创建静态文本的图形路径
    Private Sub CreateStaticTextGrapPath(ByRef clsStaticText As CStaticText)
        clsStaticText.CreateGrapPath()
    End Sub

    '创建实心四边形图形路径
    Private Sub CreateSolidRectGrapPath(ByRef clsSolidRect As CSolidRect)
        clsSolidRect.CreateGrapPath()
    End Sub
    '创建实心圆的图形路径
    Private Sub CreateSolidCirGrapPath(ByRef clsSolidCir As CSolidCir)
        clsSolidCir.CreateGrapPath()
    End Sub

    '创建圆角四边形图形路径
    Private Sub CreateRoundRectGrapPath(ByRef clsRoundRect As CRoundRect)
        clsRoundRect.CreateGrapPath()
    End Sub

    '创建四边形图形路径
    Private Sub CreateRectangleGrapPath(ByRef clsRectangle As CRectangle)
        clsRectangle.CreateGrapPath()
    End Sub
    '创建多边形图形路径
    Private Sub CreatePolygonGrapPath(ByRef clsPolygon As CPolygon)
        clsPolygon.CreateGrapPath()
    End Sub
    '创建弧形图形路径
    Private Sub CreateArcGrapPath(ByRef clsArc As cArc)
        clsArc.CreateGrapPath()
    End Sub
    '创建圆图形路径
    Private Sub CreateCircleGrapPath(ByRef clsCircle As CCircle)
        clsCircle.CreateGrapPath()
    End Sub
    '创建动态文本
    Private Sub CreateDynamicGrapPath(ByRef clsDynamic As CDynamicText)
        clsDynamic.CreateGrapPath()
    End Sub

    '创建曲线的图形路径
    Private Sub CreateCurveGrapPath(ByRef clsCurve As CCurve)
        clsCurve.CreateGrapPath()
    End Sub

    '创建直线的图形路径
    Private Sub CreateLineGrapPath(ByRef clsLine As CLine)
        clsLine.CreateGrapPath()
    End Sub

    '创建截面矩形A的图形路径
    Private Sub CreateSectRectangleAPath(ByRef clsRangleA As CSectRectangleA)
        clsRangleA.CreateGrapPath()
    End Sub

    '创建截面矩形B的图形路径
    Private Sub CreateSectRectangleBPath(ByRef clsRangleB As CSectRectangleB)
        clsRangleB.CreateGrapPath()
    End Sub
    Private Sub TVCompEdit_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TVCompEdit.AfterSelect
        TVCompEditSelect(e.Node)
    End Sub
    '选择构件节点
    Private Sub TVCompEditSelect(ByVal Node As System.Windows.Forms.TreeNode)
        Dim ex As Exception
        Try
            If ((blnChange Or CShared.blnChange) And Not (sCurCompFile Is Nothing)) Then '记录已修改 而且有文件打开过
                If (MsgBox("你是否保存更改的数据", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "提示") = MsgBoxResult.Yes) Then
                    SaveCompLibData(sCurCompFile)
                End If
            End If
            sCurCompFile = Nothing
            iCurCompType = -100
            Clear()
            CShared.ReDrawBoard()
            Cad1.Enabled = True

            If CtlTabPareExp.TabPages.Contains(Me.pageParaExp) Then CtlTabPareExp.TabPages.Remove(pageParaExp)
            If CtlTabPareExp.TabPages.Contains(Me.pageHookExp) Then CtlTabPareExp.TabPages.Remove(pageHookExp)

            Select Case Node.Tag
                Case 100 '其他构件
                    iCurCompType = 100
                    sCurCompFile = sCurCompLibDir + "\" + Node.Text + "_0.CLIB"
                    GetCompLibData(sCurCompFile)
                    CtlCompEdit.ShowCompDebug(sCurCompFile)
                Case 101 '梁构件
                    iCurCompType = 101
                    sCurCompFile = sCurCompLibDir + "\" + Node.Text + "_1.CLIB"
                    GetCompLibData(sCurCompFile)
                    CtlCompEdit.ShowCompDebug(sCurCompFile)
                Case 102 '柱构件
                    iCurCompType = 102
                    sCurCompFile = sCurCompLibDir + "\" + Node.Text + "_2.CLIB"
                    GetCompLibData(sCurCompFile)
                    CtlCompEdit.ShowCompDebug(sCurCompFile)
                Case 103 '墙构件类
                    iCurCompType = 103
                    sCurCompFile = sCurCompLibDir + "\" + Node.Text + "_3.CLIB"
                    GetCompLibData(sCurCompFile)
                    CtlCompEdit.ShowCompDebug(sCurCompFile)
                Case 104 '异型板构件类
                    iCurCompType = 104
                    sCurCompFile = sCurCompLibDir + "\" + Node.Text + "_4.CLIB"
                    GetCompLibData(sCurCompFile)
                    CtlCompEdit.ShowCompDebug(sCurCompFile)
                Case 105 '异型楼梯构件类
                    iCurCompType = 105
                    sCurCompFile = sCurCompLibDir + "\" + Node.Text + "_5.CLIB"
                    GetCompLibData(sCurCompFile)
                    CtlCompEdit.ShowCompDebug(sCurCompFile)
                Case 106 '异型基础构件类
                    iCurCompType = 106
                    sCurCompFile = sCurCompLibDir + "\" + Node.Text + "_6.CLIB"
                    GetCompLibData(sCurCompFile)
                    CtlCompEdit.ShowCompDebug(sCurCompFile)

                Case 107 '箍筋编辑类
                    iCurCompType = 107
                    sCurCompFile = sCurCompLibDir + "\" + Node.Text + "_7.CLIB"
                    GetCompLibData(sCurCompFile)
                    CtlCompEdit.ShowCompDebug(sCurCompFile)

                Case 108 '墙截面编辑类
                    iCurCompType = 108
                    sCurCompFile = sCurCompLibDir + "\" + Node.Text + "_8.CLIB"
                    GetCompLibData(sCurCompFile)
                    CtlCompEdit.ShowCompDebug(sCurCompFile)
                    If CtlTabPareExp.TabPages.Contains(Me.pageParaExp) = False Then
                        CtlTabPareExp.TabPages.Add(Me.pageParaExp)
                    End If

                Case Else
                    Cad1.Enabled = False
            End Select
            ' ShowCompDebug leaves the shared texts in debug view; the edit board shows their names.
            CShared.blnDrawState = False
        Catch ex
            Cad1.Enabled = False
        End Try
    End Sub
    '清空
    Private Sub Clear()
        CShared.NormalElements.Clear()
        CShared.SelectedElements.Clear()
        LBoxSteelCode.Items.Clear()
        CBoxDyTxt.Items.Clear()
        cfg_DyTxtEdit.Clear(ClearFlags.All)
        arrSteelCodeExp.Clear()
        clsCountPara = Nothing
        clsSectHookPara = Nothing
        CShared.CurrentIndex = 0

        clsDynamicTxtEdit.SetMGridHead(cfg_DyTxtEdit)
        clsMGridParaExp.SetMGridHead(cfg_SectPara)
        clsMGridExp.SetMGridHead(cfg_SteelExp, iCurCompType)
    End Sub
    '选择需要编辑的路径
    Private Sub OpenCompDir()
        If Me.TabControl3.SelectedIndex <> 0 Then Exit Sub
        Dim DirForm As New frmFileSearch(CurLibDir)
        If (DirForm.ShowDialog() = DialogResult.OK) Then
            sCurCompLibDir = DirForm.DirListBox1.Path
            SetCompPage(sCurCompLibDir)
        End If

    End Sub

    Private Sub SetCompPage(ByVal sDir As String)
        Dim Node As System.Windows.Forms.TreeNode
        Dim nodeCompEdit As System.Windows.Forms.TreeNode
        Me.Text = "构件编辑器 [ " + sDir + "\ ]"
        nodeCompEdit = New System.Windows.Forms.TreeNode
        nodeCompEdit.Text = "构件编辑"
        nodeCompEdit.Tag = -1

        Node = New System.Windows.Forms.TreeNode
        Node.Tag = 1
        Node.Text = "梁构件组"
        Node.ImageIndex = 9
        Node.SelectedImageIndex = 9
        GetBeamComp(Node)
        nodeCompEdit.Nodes.Add(Node)
        Node = Nothing

        Node = New TreeNode
        Node.Tag = 2
        Node.Text = "柱构件组"
        Node.ImageIndex = 10
        Node.SelectedImageIndex = 10
        GetColumComp(Node)
        nodeCompEdit.Nodes.Add(Node)
        Node = Nothing

        Node = New System.Windows.Forms.TreeNode
        Node.Tag = 3
        Node.Text = "墙构件组"
        Node.ImageIndex = 11
        Node.SelectedImageIndex = 11

        GetWallComp(Node)
        nodeCompEdit.Nodes.Add(Node)
        Node = Nothing
        Node = New TreeNode
        Node.Tag = 4
        Node.Text = "板构件组"
        Node.ImageIndex = 12
        Node.SelectedImageIndex = 12
        GetBoardComp(Node)
        nodeCompEdit.Nodes.Add(Node)
        Node = Nothing

        Node = New TreeNode
        Node.Tag = 5
        Node.Text = "楼梯构件组"
        Node.ImageIndex = 13
        Node.SelectedImageIndex = 13
        GetStairComp(Node)
        nodeCompEdit.Nodes.Add(Node)
        Node = Nothing

        Node = New TreeNode
        Node.Tag = 6
        Node.Text = "基础构件组"
        Node.ImageIndex = 14
        Node.SelectedImageIndex = 14
        GetBaseComp(Node)
        nodeCompEdit.Nodes.Add(Node)
        Node = Nothing
        '其他构件
        Node = New TreeNode
        Node.Tag = 0
        Node.Text = "其他构件组"
        Node.ImageIndex = 8
        Node.SelectedImageIndex = 8

        GetOtherComp(Node)
        nodeCompEdit.Nodes.Add(Node)
        Node = Nothing

        Node = New TreeNode
        Node.Tag = 7
        Node.Text = "箍筋编辑组"
        Node.ImageIndex = 15
        Node.SelectedImageIndex = 15
        GetHookComp(Node)
        nodeCompEdit.Nodes.Add(Node)
        Node = Nothing

        Node = New TreeNode
        Node.Tag = 8
        Node.Text = "墙截面编辑组"
        Node.ImageIndex = 16
        Node.SelectedImageIndex = 16
        GetWallSectComp(Node)
        nodeCompEdit.Nodes.Add(Node)
        Node = Nothing


        Me.TVCompEdit.Nodes.Clear()
        Me.TVCompEdit.Nodes.Add(nodeCompEdit)
    End Sub

    '***************************初期化目录节点****************************
    Private Sub GetOtherComp(ByRef Node As TreeNode)
        Dim DirInfo As System.IO.DirectoryInfo
        Dim FileInfo As System.IO.FileInfo
        Dim FileNode As TreeNode
        Dim sTmp As String

        DirInfo = New System.IO.DirectoryInfo(sCurCompLibDir)
        For Each FileInfo In DirInfo.GetFiles("*.CLIB")
            sTmp = GetCompName(FileInfo.Name, 0)
            If sTmp.Length > 0 Then
                FileNode = New TreeNode
                FileNode.Text = sTmp
                FileNode.Tag = 100
                FileNode.SelectedImageIndex = 8
                FileNode.ImageIndex = 8
                Node.Nodes.Add(FileNode)
                FileNode = Nothing
            End If
        Next
    End Sub


    Private Sub GetBeamComp(ByRef Node As TreeNode)
        Dim DirInfo As System.IO.DirectoryInfo
        Dim FileInfo As System.IO.FileInfo
        Dim FileNode As TreeNode
        Dim sTmp As String

        DirInfo = New System.IO.DirectoryInfo(sCurCompLibDir)
        For Each FileInfo In DirInfo.GetFiles("*.CLIB")
            sTmp = GetCompName(FileInfo.Name, 1)
            If sTmp.Length > 0 Then
                FileNode = New TreeNode
                FileNode.Text = sTmp
                FileNode.Tag = 101
                FileNode.SelectedImageIndex = 9
                FileNode.ImageIndex = 9
                Node.Nodes.Add(FileNode)
                FileNode = Nothing
            End If
        Next
    End Sub

    Private Sub GetColumComp(ByRef Node As TreeNode)
        Dim DirInfo As System.IO.DirectoryInfo
        Dim FileInfo As System.IO.FileInfo
        Dim FileNode As TreeNode
        Dim sTmp As String

        DirInfo = New System.IO.DirectoryInfo(sCurCompLibDir)
        For Each FileInfo In DirInfo.GetFiles("*.CLIB")
            sTmp = GetCompName(FileInfo.Name, 2)
            If sTmp.Length > 0 Then
                FileNode = New TreeNode
                FileNode.Text = sTmp
                FileNode.Tag = 102
                FileNode.SelectedImageIndex = 10
                FileNode.ImageIndex = 10
                Node.Nodes.Add(FileNode)
                FileNode = Nothing
            End If
        Next
    End Sub

    Private Sub GetWallComp(ByRef Node As TreeNode)
        Dim DirInfo As System.IO.DirectoryInfo
        Dim FileInfo As System.IO.FileInfo
        Dim FileNode As TreeNode
        Dim sTmp As String

        DirInfo = New System.IO.DirectoryInfo(sCurCompLibDir)
        For Each FileInfo In DirInfo.GetFiles("*.CLIB")
            sTmp = GetCompName(FileInfo.Name, 3)
            If sTmp.Length > 0 Then
                FileNode = New TreeNode
                FileNode.Text = sTmp
                FileNode.Tag = 103
                FileNode.SelectedImageIndex = 11
                FileNode.ImageIndex = 11
                Node.Nodes.Add(FileNode)
                FileNode = Nothing
            End If
        Next
    End Sub

    Private Sub GetBoardComp(ByRef Node As TreeNode)
        Dim DirInfo As System.IO.DirectoryInfo
        Dim FileInfo As System.IO.FileInfo
        Dim FileNode As TreeNode
        Dim sTmp As String

        DirInfo = New System.IO.DirectoryInfo(sCurCompLibDir)
        For Each FileInfo In DirInfo.GetFiles("*.CLIB")
            sTmp = GetCompName(FileInfo.Name, 4)
            If sTmp.Length > 0 Then
                FileNode = New TreeNode
                FileNode.Text = sTmp
                FileNode.Tag = 104
                FileNode.SelectedImageIndex = 12
                FileNode.ImageIndex = 12
                Node.Nodes.Add(FileNode)
                FileNode = Nothing
            End If
        Next

    End Sub

    '楼梯构件组
    Private Sub GetStairComp(ByRef Node As TreeNode)
        Dim DirInfo As System.IO.DirectoryInfo
        Dim FileInfo As System.IO.FileInfo
        Dim FileNode As TreeNode
        Dim sTmp As String

        DirInfo = New System.IO.DirectoryInfo(sCurCompLibDir)
        For Each FileInfo In DirInfo.GetFiles("*.CLIB")
            sTmp = GetCompName(FileInfo.Name, 5)
            If sTmp.Length > 0 Then
                FileNode = New TreeNode
                FileNode.Text = sTmp
                FileNode.Tag = 105
                FileNode.SelectedImageIndex = 13
                FileNode.ImageIndex = 13
                Node.Nodes.Add(FileNode)
                FileNode = Nothing
            End If
        Next
    End Sub

    '构件类型,0-其它构件,1-梁构件,2-柱构件,3-墙体构件,4-异型板 Plate构件库,5-异型楼梯 Stairs构件库,6-异型基础 Radice 构件库

    '基础构件组
    Private Sub GetBaseComp(ByRef Node As TreeNode)
        Dim DirInfo As System.IO.DirectoryInfo
        Dim FileInfo As System.IO.FileInfo
        Dim FileNode As TreeNode
        Dim sTmp As String

        DirInfo = New System.IO.DirectoryInfo(sCurCompLibDir)
        For Each FileInfo In DirInfo.GetFiles("*.CLIB")
            sTmp = GetCompName(FileInfo.Name, 6)
            If sTmp.Length > 0 Then
                FileNode = New TreeNode
                FileNode.Text = sTmp
                FileNode.Tag = 106
                FileNode.SelectedImageIndex = 14
                FileNode.ImageIndex = 14
                Node.Nodes.Add(FileNode)
                FileNode = Nothing
            End If
        Next

    End Sub

    '箍筋编辑组
    Private Sub GetHookComp(ByRef Node As TreeNode)
        Dim DirInfo As System.IO.DirectoryInfo
        Dim FileInfo As System.IO.FileInfo
        Dim FileNode As TreeNode
        Dim sTmp As String

        DirInfo = New System.IO.DirectoryInfo(sCurCompLibDir)
        For Each FileInfo In DirInfo.GetFiles("*.CLIB")
            sTmp = GetCompName(FileInfo.Name, 7)
            If sTmp.Length > 0 Then
                FileNode = New TreeNode
                FileNode.Text = sTmp
                FileNode.Tag = 107
                FileNode.SelectedImageIndex = 15
                FileNode.ImageIndex = 15
                Node.Nodes.Add(FileNode)
                FileNode = Nothing
            End If
        Next

    End Sub

    '墙截面编辑组
    Private Sub GetWallSectComp(ByRef Node As TreeNode)
        Dim DirInfo As System.IO.DirectoryInfo
        Dim FileInfo As System.IO.FileInfo
        Dim FileNode As TreeNode
        Dim sTmp As String
        DirInfo = New System.IO.DirectoryInfo(sCurCompLibDir)
        For Each FileInfo In DirInfo.GetFiles("*.CLIB")
            sTmp = GetCompName(FileInfo.Name, 8)
            If sTmp.Length > 0 Then
                FileNode = New TreeNode
                FileNode.Text = sTmp
                FileNode.Tag = 108
                FileNode.SelectedImageIndex = 16
                FileNode.ImageIndex = 16
                Node.Nodes.Add(FileNode)
                FileNode = Nothing
            End If
        Next
    End Sub

End Class
