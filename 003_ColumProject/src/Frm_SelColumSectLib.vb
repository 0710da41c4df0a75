' Lets the user pick a column section from the "*.CLIB" library files in a "CompLib" folder beside
' the executable, and returns the picked file-name prefix in sSelSectLibName. GetSectLibName scans
' the folder, splits each matching name into library, type and section, and renders a preview of
' each file. To render one, GetCompLibData deserializes the file into the shared ClassGraphics
' drawing list and DrawAll paints it onto a bitmap. SetListTree turns the result into a
' three-level tree. Selecting a node fills the flex grid with thumbnails of the related sections,
' and a tree leaf or grid column sets the selection that the OK button requires. Every preview
' load replaces CShared.NormalElements, so loads and draws must run one at a time, in order.
Imports System.io
Imports SteelProject
Imports System.Reflection
Imports CompEditControl

''' <summary>
''' The public field sSelSectLibName carries the result; it is empty until a section leaf or grid
''' column has been chosen.
''' </summary>
Public Class Frm_SelColumSectLib


    ''' <summary>
    ''' Width-to-height ratio of pic_ShowSect, set in the Load handler. SetCFGImage multiplies it
    ''' into the thumbnail width, so a zero ratio there would give a zero-width Bitmap, which
    ''' throws.
    ''' </summary>
    Dim sngWHScla As Single

    ''' <summary>
    ''' Holds the sFilePath of the chosen section, which is the file name with its "_7.CLIB" ending
    ''' removed. Every tree or grid selection event resets it to "" first.
    ''' </summary>
    Public sSelSectLibName As String = ""                    '用户所选截面类型的库

    ''' <summary>
    ''' Filled by GetSectLibName with clsSectCompInif objects (library, then types, then sections).
    ''' SetListTree clears it and sets it to Nothing once the tree is built, so afterwards the data
    ''' lives only in the tree node tags.
    ''' </summary>
    Dim arrSectLib As New ArrayList            '保存矩形框截面库路径及图片
    Dim arrImage As New ArrayList
    ''' <summary>
    ''' Full path of the executing assembly file, not its folder; GetDirOrFile with DirOrFile.iDir
    ''' strips the file name before "CompLib" is appended.
    ''' </summary>
    Public sCurExeDir As String = Assembly.GetExecutingAssembly().Location
    Private Const unitColW As Integer = 30
    Private Const unitRowH As Integer = 25
    ''' <summary>
    ''' Chooses what GetDirOrFile returns: the folder part of a path, or the bare file name without
    ''' its extension.
    ''' </summary>
    Enum DirOrFile As Integer
        iDir = 1
        iFile = 2
    End Enum
    ''' <summary>
    ''' Suffix number passed to GetCompName, so only files whose names contain "_7."
    ''' (case-insensitive) are taken as section libraries.
    ''' </summary>
    Private iFlag As Integer = 7

    Public Sub New()
        MyBase.New()

        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        '在 InitializeComponent() 调用之后添加任何初始化
    End Sub

    ''' <summary>
    ''' Builds the tree from arrSectLib. The Tag on each node encodes its level, and
    ''' tv_SelSectLib_AfterSelect relies on it: 0 marks a library node, 1 marks a type node, and a
    ''' clsSectNameInif object marks a section leaf. Image index 0 is used for both group levels and
    ''' 1 for leaves.
    ''' </summary>
    Private Sub SetListTree()
        Dim nodeCollum As TreeNode        '定义－-柱库-根节点
        Dim nodeType As TreeNode          '        －－类型节点
        Dim nodeName As TreeNode          '        －－名称节点
        Dim sectComp As clsSectCompInif    '库节点
        Dim sectType As clsSectTypeInif    '类型节点
        Dim sectName As clsSectNameInif    '截面名称节点

        '获取矩形框库
        GetSectLibName()

        ' Items come out of the ArrayList as Object and are cast to clsSectCompInif by the For
        ' Each variable type.
        For Each sectComp In arrSectLib
            '添加门窗库键
            nodeCollum = New TreeNode(sectComp.sName, 0, 0)
            nodeCollum.Tag = 0
            Me.tv_SelSectLib.Nodes.Add(nodeCollum)

            '添加门窗类型键
            For Each sectType In sectComp.arrSectTypeInif
                nodeType = New TreeNode(sectType.sName, 0, 0)
                nodeType.Tag = 1
                nodeCollum.Nodes.Add(nodeType)

                '添加门窗名称
                For Each sectName In sectType.arrSectNameInif
                    nodeName = New TreeNode(sectName.sName, 1, 1)
                    ' The leaf keeps the whole clsSectNameInif, so its preview image and file
                    ' prefix stay reachable after arrSectLib is dropped.
                    nodeName.Tag = sectName
                    nodeType.Nodes.Add(nodeName)
                    nodeName = Nothing
                Next
                ' Types start collapsed while libraries are expanded, so the user first sees the
                ' type names under each library.
                nodeType.Collapse()
                nodeType = Nothing
            Next
            nodeCollum.Expand()
            nodeCollum = Nothing
        Next

        ' The hierarchy is released here, so anything that later needs the section list must read
        ' it from the tree nodes.
        arrSectLib.Clear()
        arrSectLib = Nothing

    End Sub

    ''' <summary>
    ''' Grid clicks select by column. SetCFGImage stores each column's clsSectNameInif in
    ''' Cols(n).UserData, and this handler reads it back for the current column.
    ''' </summary>
    Private Sub cfg_ShowSectLib_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cfg_ShowSectLib.Click
        Dim curIcol As Integer
        Dim objUserData As Object

        sSelSectLibName = ""

        curIcol = cfg_ShowSectLib.Col

        objUserData = cfg_ShowSectLib.Cols(curIcol).UserData

        ' An empty or foreign column leaves the selection cleared to "", so OK will refuse.
        If objUserData Is Nothing Then Exit Sub
        If Not objUserData.GetType Is GetType(clsSectNameInif) Then Exit Sub
        Dim sectName As clsSectNameInif = CType(objUserData, clsSectNameInif)
        pic_ShowSect.Image = sectName.image   '显示
        sSelSectLibName = sectName.sFilePath

    End Sub
    '======================================================================
    '功能：点树控件要求刷新
    '======================================================================
    Private Sub tv_SelSectLib_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tv_SelSectLib.AfterSelect
        ' Collects the leaf nodes that the grid should show and hands them to SetCFGImage. A leaf
        ' shows itself plus all its siblings. A type node shows its children. A library node shows
        ' the sections of all its types, one column each.
        Dim nodeChd As TreeNode
        Dim nodePar As TreeNode
        Dim arrNode As New ArrayList
        Dim iCout As Integer
        Dim sectName As clsSectNameInif

        sSelSectLibName = ""
        ' Removes the columns and images left from the previous node before the new set is drawn.
        cfg_ShowSectLib.Clear(C1.Win.C1FlexGrid.ClearFlags.All)

        If e.Node.Tag Is Nothing Then Exit Sub
        ' The leaf test must come first: the later "= 1" and "= 0" tests compare Tag late-bound,
        ' and a clsSectNameInif tag would not compare with an integer.
        If e.Node.Tag.GetType Is GetType(clsSectNameInif) Then
            sectName = CType(e.Node.Tag, clsSectNameInif)
            pic_ShowSect.Image = sectName.image
            sSelSectLibName = sectName.sFilePath

            ' The leaf is also added again through its parent's Nodes, so it appears in the grid
            ' and SetCFGImage can mark its column as current.
            nodePar = e.Node.Parent
            For Each nodeChd In nodePar.Nodes
                arrNode.Add(nodeChd)
            Next
        ElseIf e.Node.Tag = 1 Then
            For Each nodeChd In e.Node.Nodes
                arrNode.Add(nodeChd)
            Next
        ElseIf e.Node.Tag = 0 Then
            For Each nodePar In e.Node.Nodes
                For Each nodeChd In nodePar.Nodes
                    arrNode.Add(nodeChd)
                Next
            Next
        End If
        SetCFGImage(arrNode)
    End Sub
    ''' <summary>
    ''' Lays out a three-row grid: the fixed row 0 shows the 1-based column number, row 1 shows the
    ''' file prefix, and row 2 shows a thumbnail. Each leaf gets one column.
    ''' </summary>
    Private Sub SetCFGImage(ByRef arrNode As ArrayList)
        Dim iSeq As Integer
        Dim iCout As Integer
        Dim nodeChd As TreeNode
        Dim sectName As clsSectNameInif
        Dim img As System.Drawing.Bitmap
        Dim itWidth, itHigh, itHigh_Title, itWidth_Pic As Integer

        Dim imgPage As System.Drawing.Bitmap
        Dim gr_g As System.Drawing.Graphics
        Dim tagRectangle As System.Drawing.Rectangle
        Dim SrcRectangle As System.Drawing.Rectangle
        Dim iRow, iCol As Integer
        Dim iTitleRow, iPicRow As Integer
        Dim nWidthScal As Single
        Dim nHightScal As Single

        iCout = arrNode.Count

        With cfg_ShowSectLib
            ' Sizes are derived from the 5-pixel title row: data row 20 high, picture row 75 high.
            ' Thumbnail width is 75 times the box ratio; for a 200x150 preview box the ratio is
            ' 1.333, giving a 100x75 thumbnail.
            itHigh_Title = 5
            itHigh = itHigh_Title * 4
            itWidth = itHigh_Title * 15
            itWidth_Pic = itWidth * (sngWHScla)
            iRow = 3 : iTitleRow = 0 : iSeq = 1 : iPicRow = 2
            '二排
            'Title Image
            .Tree.Column = 1
            .Rows.Count = iRow
            .Rows.Fixed = 1
            .Cols.Fixed = 0
            ' One column per collected node. Nodes without a clsSectNameInif tag are skipped below
            ' without using a column, so any such nodes would leave empty columns at the right.
            .Cols.Count = iCout
            .Row = 0

            .Rows(iTitleRow).Height = itHigh_Title
            .Rows(iSeq).Height = itHigh
            .Rows(iPicRow).Height = itWidth
            .AllowEditing = False
            .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Column
        End With

        ' Only the top-left two thirds of each preview is copied into the thumbnail. For example,
        ' a 300x225 preview gives a 200x150 source rectangle, which is stretched into the 100x75
        ' cell bitmap.
        nHightScal = 2 / 3 : nWidthScal = 2 / 3

        ' iCol starts at 0 by default and advances only for section leaves, so grid columns follow
        ' the leaf order in the tree.
        For Each nodeChd In arrNode
            If Not nodeChd.Tag Is Nothing Then
                If nodeChd.Tag.GetType Is GetType(clsSectNameInif) Then

                    imgPage = New Bitmap(itWidth_Pic, itWidth)
                    gr_g = Graphics.FromImage(imgPage)

                    cfg_ShowSectLib.Cols(iCol).Width = itWidth_Pic
                    sectName = CType(nodeChd.Tag, clsSectNameInif)
                    img = sectName.image
                    gr_g.DrawImage(img, New Rectangle(0, 0, imgPage.Width, imgPage.Height), New Rectangle(0, 0, img.Width * nWidthScal, img.Height * nHightScal), GraphicsUnit.Pixel)
                    gr_g.Dispose()

                    cfg_ShowSectLib.SetData(iTitleRow, iCol, iCol + 1)
                    cfg_ShowSectLib.SetData(iSeq, iCol, (sectName.sFilePath))
                    cfg_ShowSectLib.SetCellImage(iPicRow, iCol, imgPage)
                    'Grid
                    'Row, Col分别代表图片所在的行，列位置
                    'row 屏幕上所显示的名称行

                    cfg_ShowSectLib.Cols(iCol).UserData = sectName

                    ' An empty selection means a library or type node was clicked. The first
                    ' column then becomes the selection and is shown in the preview box. After a
                    ' leaf click, the column whose prefix matches that leaf is made current
                    ' instead.
                    If sSelSectLibName.Length <= 0 Then
                        If iCol = 0 Then
                            sSelSectLibName = sectName.sFilePath
                            pic_ShowSect.Image = sectName.image
                            cfg_ShowSectLib.Col = iCol
                        End If
                    ElseIf sSelSectLibName.Length > 0 Then
                        If sSelSectLibName = sectName.sFilePath Then
                            cfg_ShowSectLib.Col = iCol
                        End If
                    End If
                    iCol += 1
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Renders one library file at the size of pic_ShowSect. The path is built from the
    ''' executable's folder plus "CompLib" plus the file name. If the file is missing,
    ''' GetCompLibData returns early and NormalElements still holds what the previous load left, so
    ''' DrawAll paints that.
    ''' </summary>
    Private Function GetSectNameImage(ByVal sFilePath As String) As System.Drawing.Image
        Dim img As System.Drawing.Bitmap
        Dim gr_g As System.Drawing.Graphics
        img = New Bitmap(pic_ShowSect.Width, pic_ShowSect.Height)
        gr_g = Graphics.FromImage(img)

        Dim sCurDir As String
        sCurDir = GetDirOrFile(sCurExeDir, DirOrFile.iDir) & "\" & "CompLib\" & sFilePath

        ' The order matters: load the file into the shared list, then fill dynamic text, then
        ' draw. Each call replaces what the previous file put in the list.
        GetCompLibData(sCurDir)  'sCurDir 构件库目录＋柱截面类型库
        Call ClearDynamicArrayData()
        Call ClassGraphics.ClassGraphics.CShared.DrawAll(gr_g)
        gr_g.Dispose()
        Return img
    End Function
    '======================================================================
    '函数：Init()
    '功能：构件枚举单元预处理，初始化
    '******************************************************************
    Private Sub Init()
        Dim intName As Integer, sCurDir As String
        intName = GetSectLibName()
        Dim img As System.Drawing.Bitmap
        Dim gr_g As System.Drawing.Graphics
        img = New Bitmap(pic_ShowSect.Width, pic_ShowSect.Height)
        gr_g = Graphics.FromImage(img)
        Try
            Dim sBmpdir As String
            sSelSectLibName = ""
            For i As Integer = 0 To intName - 1
                sCurDir = GetDirOrFile(sCurExeDir, DirOrFile.iDir) & "\" & "CompLib\" & arrSectLib.Item(i) & "_8.CLIB"
                GetCompLibData(sCurDir)
                Call ClearDynamicArrayData()
                Call ClassGraphics.ClassGraphics.CShared.DrawAll(gr_g)

                sBmpdir = GetDirOrFile(sCurExeDir, DirOrFile.iDir) & "\SteelBmp\" & arrSectLib.Item(i) & "_8.bmp"
                img.Save(sBmpdir, System.Drawing.Imaging.ImageFormat.Bmp)
            Next
            gr_g.Dispose()
            img.Dispose()
            img = Nothing
        Catch err As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Copies each dynamic text element's Content into sDebugText, which fills in the text before
    ''' DrawAll runs. The match uses the exact runtime type, so subclasses are not touched. It
    ''' returns no value.
    ''' </summary>
    Function ClearDynamicArrayData()
        Dim i As Object, j As Object, siDim As Object
        For j = 0 To ClassGraphics.ClassGraphics.CShared.NormalElements.Count - 1
            If ClassGraphics.ClassGraphics.CShared.NormalElements.Item(j).GetType Is GetType(ClassGraphics.ClassGraphics.CDynamicText) Then
                CType(ClassGraphics.ClassGraphics.CShared.NormalElements.Item(j), ClassGraphics.ClassGraphics.CDynamicText).sDebugText = CType(ClassGraphics.ClassGraphics.CShared.NormalElements.Item(j), ClassGraphics.ClassGraphics.CDynamicText).Content
            End If
        Next
    End Function


#Region "获取截面数据库"
    '======================================================================

    '函数：Function GetCompLibData(ByVal sCompPath As String) As Boolean
    '功能：获取构件库数据信息
    '======================================================================
    Private Function GetCompLibData(ByVal sCompPath As String) As Boolean
        Dim arrLibData As New ArrayList
        Dim blnIsDynamic As Boolean = False         '默认非动态图元
        Try
            If sCompPath Is Nothing Then Exit Function
            ' Dir returns "" when no file matches the path, so a missing library exits before the
            ' shared list is cleared.
            If Not Dir(sCompPath) <> "" Then Exit Function

            Dim fs As FileStream
            fs = File.OpenRead(sCompPath)
            Dim i As Integer, j As Integer
            fs.Seek(0, SeekOrigin.Begin)
            Dim bf As System.Runtime.Serialization.Formatters.Binary.BinaryFormatter = New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()
            ' CLibBinder is given the job of resolving the type names stored in the serialized
            ' stream during deserialization.
            bf.Binder = New SteelProject.CLibBinder
            Try
                arrLibData = bf.Deserialize(fs)
            Finally
                ' The Finally closes the stream even when Deserialize throws; the outer Catch then
                ' reports the failure.
                fs.Close()
            End Try

            i = 0           '计数器（打开文本次数）
            ' The shared list is emptied only after deserialization succeeded, so a corrupt file
            ' leaves the previous elements in place.
            ClassGraphics.ClassGraphics.CShared.NormalElements.Clear()
            ClassGraphics.ClassGraphics.CShared.blnDrawState = True

            For j = 0 To arrLibData.Count - 1
                ' Each element is checked by its exact runtime type. Every recognized primitive
                ' first builds its graphics path, then is flagged for the draw list.
                blnIsDynamic = False                '表明默认为非动态图元
                '线图元-------------------------------------------------
                If arrLibData.Item(j).GetType Is GetType(ClassGraphics.ClassGraphics.CLine) Then
                    Call CreateLineGrapPath(arrLibData.Item(j))
                    blnIsDynamic = True
                End If
                '曲线图元-------------------------------------------------
                If arrLibData.Item(j).GetType Is GetType(ClassGraphics.ClassGraphics.CCurve) Then
                    Call CreateCurveGrapPath(arrLibData.Item(j))
                    blnIsDynamic = True
                End If
                '文本（动态图元）----------------------------------------
                If arrLibData.Item(j).GetType Is GetType(ClassGraphics.ClassGraphics.CDynamicText) Then
                    Call CreateDynamicGrapPath(arrLibData.Item(j))
                    blnIsDynamic = True
                End If

                '圆图元-------------------------------------------------
                If arrLibData.Item(j).GetType Is GetType(ClassGraphics.ClassGraphics.CCircle) Then
                    Call CreateCircleGrapPath(arrLibData.Item(j))
                    blnIsDynamic = True
                End If

                '圆弧图元-------------------------------------------------
                If arrLibData.Item(j).GetType Is GetType(ClassGraphics.ClassGraphics.cArc) Then
                    Call CreateArcGrapPath(arrLibData.Item(j))
                    blnIsDynamic = True
                End If
                '多边形图元-----------------------------------------------
                If arrLibData.Item(j).GetType Is GetType(ClassGraphics.ClassGraphics.CPolygon) Then
                    Call CreatePolygonGrapPath(arrLibData.Item(j))
                    blnIsDynamic = True
                End If

                '矩形图元-----------------------------------------------
                If arrLibData.Item(j).GetType Is GetType(ClassGraphics.ClassGraphics.CRectangle) Then
                    Call CreateRectangleGrapPath(arrLibData.Item(j))
                    blnIsDynamic = True
                End If
                '圆形角矩形--------------------------------------------------
                If arrLibData.Item(j).GetType Is GetType(ClassGraphics.ClassGraphics.CRoundRect) Then
                    Call CreateRoundRectGrapPath(arrLibData.Item(j))
                    blnIsDynamic = True
                End If
                '实心圆-----------------------------------------------
                If arrLibData.Item(j).GetType Is GetType(ClassGraphics.ClassGraphics.CSolidCir) Then
                    Call CreateSolidCirGrapPath(arrLibData.Item(j))
                    blnIsDynamic = True
                End If

                '实心矩形-----------------------------------------------
                If arrLibData.Item(j).GetType Is GetType(ClassGraphics.ClassGraphics.CSolidRect) Then
                    Call CreateSolidRectGrapPath(arrLibData.Item(j))
                    blnIsDynamic = True
                End If
                '静态文本-----------------------------------------------
                If arrLibData.Item(j).GetType Is GetType(ClassGraphics.ClassGraphics.CStaticText) Then
                    Call CreateStaticTextGrapPath(arrLibData.Item(j))
                    blnIsDynamic = True
                End If
                '----------------------------------------薄壁方管----------------------------------
                If arrLibData.Item(j).GetType Is GetType(ClassGraphics.ClassGraphics.CSectRectangleA) Then
                    ' The two tube section types get their paths built but are not flagged, so
                    ' they are not added to NormalElements and DrawAll does not see them from
                    ' here.
                    Call CreateSectRectangleAPath(arrLibData.Item(j))
                End If
                If arrLibData.Item(j).GetType Is GetType(ClassGraphics.ClassGraphics.CSectRectangleB) Then
                    Call CreateSectRectangleBPath(arrLibData.Item(j))
                End If

                If blnIsDynamic Then          '最后加入到显示队列或绘制队列
                    Dim blnTmp As [Object]
                    blnTmp = New [Object]
                    blnTmp = arrLibData.Item(j)
                    ClassGraphics.ClassGraphics.CShared.NormalElements.Add(blnTmp)
                    blnTmp = Nothing
                Else
                End If

            Next
            Return True
        Catch err As Exception
            MsgBox("读取构件数据库时候发生未知错误,你检查构件库版本是否正确!", MsgBoxStyle.Critical, "错误")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Each of these wrappers only forwards to the element's own CreateGrapPath. The typed ByRef
    ''' parameter converts the late-bound ArrayList item to the matching class at the call site.
    ''' </summary>
    Private Sub CreateStaticTextGrapPath(ByRef clsStaticText As ClassGraphics.ClassGraphics.CStaticText)
        Call clsStaticText.CreateGrapPath()
    End Sub
    Private Sub CreateSolidRectGrapPath(ByRef clsSolidRect As ClassGraphics.ClassGraphics.CSolidRect)
        Call clsSolidRect.CreateGrapPath()
    End Sub
    Private Sub CreateSolidCirGrapPath(ByRef clsSolidCir As ClassGraphics.ClassGraphics.CSolidCir)
        Call clsSolidCir.CreateGrapPath()
    End Sub
    Private Sub CreateRoundRectGrapPath(ByRef clsRoundRect As ClassGraphics.ClassGraphics.CRoundRect)
        Call clsRoundRect.CreateGrapPath()
    End Sub
    Private Sub CreateRectangleGrapPath(ByRef clsRectangle As ClassGraphics.ClassGraphics.CRectangle)
        Call clsRectangle.CreateGrapPath()
    End Sub
    Private Sub CreatePolygonGrapPath(ByRef clsPolygon As ClassGraphics.ClassGraphics.CPolygon)
        Call clsPolygon.CreateGrapPath()
    End Sub
    Private Sub CreateArcGrapPath(ByRef clsArc As ClassGraphics.ClassGraphics.cArc)
        Call clsArc.CreateGrapPath()
    End Sub
    Private Sub CreateCircleGrapPath(ByRef clsCircle As ClassGraphics.ClassGraphics.CCircle)
        Call clsCircle.CreateGrapPath()
    End Sub
    Private Sub CreateDynamicGrapPath(ByRef clsDynamic As ClassGraphics.ClassGraphics.CDynamicText)
        Call clsDynamic.CreateGrapPath()
    End Sub
    Private Sub CreateCurveGrapPath(ByRef clsCurve As ClassGraphics.ClassGraphics.CCurve)
        Call clsCurve.CreateGrapPath()
    End Sub
    Private Sub CreateLineGrapPath(ByRef clsLine As ClassGraphics.ClassGraphics.CLine)
        Call clsLine.CreateGrapPath()
    End Sub
    Private Sub CreateSectRectangleAPath(ByRef clsRangleA As ClassGraphics.ClassGraphics.CSectRectangleA)
        Call clsRangleA.CreateGrapPath()
    End Sub
    Private Sub CreateSectRectangleBPath(ByRef clsRangleB As ClassGraphics.ClassGraphics.CSectRectangleB)
        Call clsRangleB.CreateGrapPath()
    End Sub
#End Region

#Region "  获取截面库"
    '******************************************************************

    '函数：Function GetSectLibName() As Integer
    '功能：获取矩形框库键及名称
    '******************************************************************

    Private Function GetSectLibName() As Integer

        Dim sectCompInif As clsSectCompInif
        Dim sectNameInif As clsSectNameInif
        Dim sectTypeInif As clsSectTypeInif
        Dim CompLibSect As New System.IO.DirectoryInfo(GetDirOrFile(sCurExeDir, DirOrFile.iDir) & "\" & "CompLib" & "")
        Dim f As System.IO.FileInfo
        Dim iSeq As Integer = 0                       '计数器

        '由于(框)截面多个库，因此需遍历所有此类库
        '获取(框)截面类型及名称
        '包括：库－－类型－－名称
        arrSectLib.Clear()

        ' Example: "LibA_TypeB_S1_7.CLIB" gives the prefix "LibA_TypeB_S1", which splits into
        ' library "LibA", type "TypeB" and section "S1". The preview is rendered from the full
        ' file name.
        For Each f In CompLibSect.GetFiles("*.CLIB")
            Dim sSectLibName As String = GetCompName(f.Name, iFlag)    '获取单个截面库名称
            Dim sSectName As String
            Dim sTypeName As String
            Dim sLibName As String

            If sSectLibName.Length > 0 Then
                If Me.GetNameTypeSectLib(sSectLibName, sLibName, sTypeName, sSectName) = True Then    '获得的名称

                    sectCompInif = Me.GetSectCompInif(sLibName, arrSectLib)   '根据名称获取构件库
                    If sectCompInif Is Nothing Then   '不存在
                        sectCompInif = New clsSectCompInif
                        sectCompInif.sName = sLibName

                        '创建类型库
                        sectTypeInif = New clsSectTypeInif
                        sectTypeInif.sName = sTypeName

                        '创建保存名称、文件路径的数据结构，添加到节点名称下
                        sectNameInif = New clsSectNameInif
                        sectNameInif.sName = sSectName
                        sectNameInif.sFilePath = sSectLibName
                        sectNameInif.image = Me.GetSectNameImage(f.Name)

                        sectTypeInif.arrSectNameInif.Add(sectNameInif)
                        sectCompInif.arrSectTypeInif.Add(sectTypeInif)

                        arrSectLib.Add(sectCompInif)
                    ElseIf Not sectCompInif Is Nothing Then

                        sectTypeInif = Me.GetSectTypeInif(sTypeName, sectCompInif.arrSectTypeInif)   '按类型查找，依据类库
                        If sectTypeInif Is Nothing Then '库中没有此类型
                            '创建类型库
                            sectTypeInif = New clsSectTypeInif
                            sectTypeInif.sName = sTypeName

                            '创建名称库，保存.clib文件路径中
                            sectNameInif = New clsSectNameInif
                            sectNameInif.sName = sSectName
                            sectNameInif.sFilePath = sSectLibName
                            sectNameInif.image = Me.GetSectNameImage(f.Name)

                            sectTypeInif.arrSectNameInif.Add(sectNameInif)
                            sectCompInif.arrSectTypeInif.Add(sectTypeInif)
                        ElseIf Not sectTypeInif Is Nothing Then
                            sectNameInif = Me.GetSectNameInif(sSectName, sectTypeInif.arrSectNameInif)
                            If sectNameInif Is Nothing Then
                                sectNameInif = New clsSectNameInif
                                sectNameInif.sName = sSectName
                                sectNameInif.sFilePath = sSectLibName
                                sectNameInif.image = Me.GetSectNameImage(f.Name)

                                sectTypeInif.arrSectNameInif.Add(sectNameInif)
                            Else
                                ' When a file repeats an existing library, type and section
                                ' triple, the later file in GetFiles order overwrites that entry's
                                ' path and image instead of adding a second leaf.
                                sectNameInif.sName = sSectName
                                sectNameInif.sFilePath = sSectLibName
                                sectNameInif.image = Me.GetSectNameImage(f.Name)
                            End If
                        End If

                    End If
                End If
                iSeq += 1         '截面库计数器
            End If
        Next
        Return iSeq
    End Function

    ''' <summary>
    ''' This helper and the two below do a linear search by sName. They return the first match, or
    ''' Nothing if there is none, which tells the caller to create that level.
    ''' </summary>
    Private Function GetSectCompInif(ByVal sName As String, ByRef arrLib As ArrayList) As clsSectCompInif
        Dim ss As clsSectCompInif
        For Each ss In arrLib
            If ss.sName = sName Then
                Return ss
            End If
        Next
        Return Nothing
    End Function

    Private Function GetSectTypeInif(ByVal sType As String, ByRef arrLib As ArrayList) As clsSectTypeInif
        Dim sect As clsSectTypeInif
        For Each sect In arrLib
            If sect.sName = sType Then
                Return sect
            End If
        Next
        Return Nothing
    End Function

    Private Function GetSectNameInif(ByVal sName As String, ByRef arrLib As ArrayList) As clsSectNameInif
        Dim sect As clsSectNameInif
        For Each sect In arrLib
            If sect.sName = sName Then
                Return sect
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Splits the prefix at every underscore and takes the first three parts as library, type and
    ''' section; any further parts are ignored. With fewer than three parts it returns False and
    ''' leaves the ByRef outputs as they were.
    ''' </summary>
    Private Function GetNameTypeSectLib(ByVal sNTS As String, ByRef sName As String, ByRef sType As String, ByRef sSect As String) As Boolean
        Dim sArr() As String
        Dim ss As String
        ss = sNTS
        ' The one-character string "_" is converted to the Char separator that Split expects.
        sArr = ss.Split("_")

        If sArr.GetLength(0) >= 3 Then
            '添加项目
            sName = sArr(0)
            sType = sArr(1)
            sSect = sArr(2)
        Else
            Return False
        End If
        Return True    '获得的名称保存在库名称，类型，截面名称
    End Function
    '======================================================================

    '函数：function GetCompName(ByVal FileName As String,ByVal CompType As Integer) As String
    '功能：给出构件的文件名和目录名,从文件名中取出构件的名称
    '             类型：0：有效截面起始点    0.clib
    '                           1：施工图尺寸点      1.clib
    '                           2：柱脚锚栓            2.clib
    '                           3：柱截面光栅线      3.clib
    '                           4：方矩管中间截面光栅线4.clib
    '                           5：柱截面参数库        5.clib
    '                           6：方矩管截面参数库  6.clib
    '                           7：柱布置要素库        7.clib
    '                           8：柱截面类型库        8.clib
    '******************************************************************
    Private Function GetCompName(ByVal FileName As String, ByVal CompType As Integer) As String
        Dim iPos As Integer, i As Integer
        Dim sName As String

        iPos = InStr(FileName, ".", CompareMethod.Text)

        If iPos <= 0 Then Return ""   '不存在异常

        Select Case CompType
            Case 0             '0:土建参考标高
                i = InStr(FileName, "_0.", CompareMethod.Text)
                If i > 0 Then
                    Return Mid(FileName, 1, i - 1)
                Else
                End If
            Case 1            '1:钢结构参考标高
                i = InStr(FileName, "_1.", CompareMethod.Text)
                If i > 0 Then
                    Return Mid(FileName, 1, i - 1)
                Else
                End If

            Case 2            '2:柱脚锚栓
                i = InStr(FileName, "_2.", CompareMethod.Text)
                If i > 0 Then
                    Return Mid(FileName, 1, i - 1)
                Else
                End If
            Case 3            '3: 柱截面光栅线
                i = InStr(FileName, "_3.", CompareMethod.Text)
                If i > 0 Then
                    Return Mid(FileName, 1, i - 1)
                Else
                End If
            Case 4            '4:方矩管中间截面光栅线

                i = InStr(FileName, "_4.", CompareMethod.Text)
                If i > 0 Then
                    Return Mid(FileName, 1, i - 1)
                Else
                End If
            Case 5            '5:柱截面参数库

                i = InStr(FileName, "_5.", CompareMethod.Text)
                If i > 0 Then
                    Return Mid(FileName, 1, i - 1)
                Else
                End If
            Case 6            '6:梁截面参数库
                i = InStr(FileName, "_6.", CompareMethod.Text)
                If i > 0 Then
                    Return Mid(FileName, 1, i - 1)
                Else
                End If

            Case 7            '7：柱布置要素库
                i = InStr(FileName, "_7.", CompareMethod.Text)
                If i > 0 Then
                    Return Mid(FileName, 1, i - 1)
                Else
                End If
            Case 8            '8:柱截面类型库
                i = InStr(FileName, "_8.", CompareMethod.Text)
                If i > 0 Then
                    Return Mid(FileName, 1, i - 1)
                Else
                End If

            Case Else
                Return ""
        End Select
        Return ""
    End Function
#End Region
    ''' <summary>
    ''' The last "\" is found after "/" is turned into "\" for the search. iDir returns the text
    ''' before it. The file form returns the name after it without its last extension; a dot that
    ''' sits before the separator, or no dot at all, returns the whole name. Example:
    ''' "C:\App\bin\Prog.exe" gives "C:\App\bin", or "Prog". A path with no separator returns "".
    ''' </summary>
    Public Function GetDirOrFile(ByVal sDirFile As String, ByVal iType As DirOrFile) As String
        Dim iPos As Integer, i As Integer
        Dim sFile As String = ""
        iPos = InStrRev(sDirFile.Replace("/", "\"), "\", -1, CompareMethod.Text)         '小路径
        If iPos <= 0 Then Return ""   '不存在异常

        If iType = DirOrFile.iDir Then     '返回目录
            Return Mid(sDirFile, 1, iPos - 1)
        Else        '返回文件
            sFile = Mid(sDirFile, iPos + 1, sDirFile.Length - iPos)
            i = InStrRev(sDirFile, ".", -1, CompareMethod.Text)         '找小路径
            If i <= iPos Then Return sFile   '不存在小路径返回原字符
            Return Mid(sDirFile, iPos + 1, i - iPos - 1)
        End If
    End Function
    ''' <summary>
    ''' Builds the tree first and then records the preview box ratio that SetCFGImage needs for
    ''' thumbnail widths.
    ''' </summary>
    Private Sub Frm_SelColumSectLib_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call SetListTree()
        sngWHScla = pic_ShowSect.Width / pic_ShowSect.Height
    End Sub
    ''' <summary>
    ''' Setting DialogResult closes the modal dialog. The caller reads sSelSectLibName only after
    ''' OK, and OK is blocked while nothing is selected.
    ''' </summary>
    Private Sub butOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOk.Click
        If sSelSectLibName.Length <= 0 Then
            MsgBox("请选择墙截面类型!", MsgBoxStyle.Information, "提示")
            Exit Sub
        Else
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    ''' <summary>
    ''' A selection made before Cancel stays in sSelSectLibName, so callers must check DialogResult
    ''' rather than rely on the field alone.
    ''' </summary>
    Private Sub ButCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

End Class
