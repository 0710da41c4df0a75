Option Strict Off
Option Explicit On
Imports System.IO
Imports ClassGraphics.ClassGraphics
''' <summary>
''' Dialog for picking one section file. It scans a library folder for .CLIB files and groups them
''' into a three-level tree of group, type and name. It renders a preview image of each file and
''' shows the siblings of the current tree choice as thumbnail columns in a grid. The chosen
''' file-name stem is left in sSelSectLibName for the caller to read after the dialog closes with
''' OK.
''' </summary>
Public Class Frm_SelSectLib

    Public Sub New()
        MyBase.New()

        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Holds the file-name stem (text before "_7.") of the chosen entry. An empty string means
    ''' nothing is chosen, and butOk_Click then refuses to close.
    ''' </summary>
    Public sSelSectLibName As String = ""
    ''' <summary>
    ''' Top-level groups built by GetSectLibName. SetListTree reads them into the tree, then clears
    ''' and releases the list.
    ''' </summary>
    Dim arrSectLib As New ArrayList
    Dim arrImage As New ArrayList
    ''' <summary>
    ''' Full path of the running assembly, including its file name. GetDirOrFile strips the file
    ''' name to get the program folder.
    ''' </summary>
    Public sCurExeDir As String = System.Reflection.Assembly.GetExecutingAssembly.Location
    Const unitColW As Integer = 30
    Const unitRowH As Integer = 25
    ''' <summary>
    ''' Passed to GetCompName as the marker digit, so only files whose names contain "_7." are
    ''' listed.
    ''' </summary>
    Dim iFlag As Integer = 7
    ''' <summary>
    ''' Width-to-height ratio of the preview box, set in the Load handler after the tree is built.
    ''' SetCFGImage uses it to size the thumbnail columns.
    ''' </summary>
    Dim sngWHScla As Single
    ''' <summary>
    ''' When non-empty, replaces the default CompLib folder beside the executable. GetSectNameImage
    ''' appends file names to it directly, and GetSectLibName cuts everything after its last
    ''' separator, so both uses expect it to end with a path separator.
    ''' </summary>
    Public sLibDir As String = ""

    '添加截面参数的列表根结点
    '2004-04-16
    Private Sub SetListTree()
        ' Fills arrSectLib from the library folder before any node is built.
        GetSectLibName()
        Dim ndRoot, ndType, ndName As TreeNode
        Dim clsSectCompInif As clsSectCompInif
        Dim clsSectTypeInif As clsSectTypeInif
        Dim clsSectNameInif As clsSectNameInif
        For Each clsSectCompInif In arrSectLib
            ' Tags drive AfterSelect: 0 marks a group node, 1 a type node, and a leaf carries its
            ' clsSectNameInif object. Image index 0 is used for the two upper levels and 1 for
            ' leaves.
            ndRoot = New TreeNode(clsSectCompInif.sName, 0, 0)
            ndRoot.Tag = 0
            Me.tv_SelSectLib.Nodes.Add(ndRoot)
            For Each clsSectTypeInif In clsSectCompInif.arrSectTypeInif
                ndType = New TreeNode(clsSectTypeInif.sName, 0, 0)
                ndType.Tag = 1
                ndRoot.Nodes.Add(ndType)
                For Each clsSectNameInif In clsSectTypeInif.arrSectNameInif
                    ndName = New TreeNode(clsSectNameInif.sName, 1, 1)
                    ndName.Tag = clsSectNameInif
                    ndType.Nodes.Add(ndName)
                    ndName = Nothing
                Next
                ndType.Collapse()
                ndType = Nothing
            Next
            ' Groups are expanded and types collapsed, so the tree opens showing the group and
            ' type levels only.
            ndRoot.Expand()
            ndRoot = Nothing
        Next
        ' From here the leaf objects live on only in the node Tags, which AfterSelect and
        ' SetCFGImage read.
        arrSectLib.Clear()
        arrSectLib = Nothing
    End Sub
    ''' <summary>
    ''' Selects the entry that SetCFGImage stored in the clicked column's UserData. A click on a
    ''' column without such data leaves the selection empty.
    ''' </summary>
    Private Sub cfg_ShowSectLib_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cfg_ShowSectLib.Click
        Dim clsSectNameInif As clsSectNameInif
        sSelSectLibName = ""
        Dim iCol As Integer = cfg_ShowSectLib.Col
        ' Col is negative when no column is current.
        If iCol < 0 Then Exit Sub
        Dim objData As Object = CType(cfg_ShowSectLib.Cols(iCol), C1.Win.C1FlexGrid.RowCol).UserData
        If Not objData Is Nothing AndAlso objData.GetType Is GetType(clsSectNameInif) Then
            clsSectNameInif = CType(objData, clsSectNameInif)
            Me.pic_ShowSect.Image = clsSectNameInif.image
            sSelSectLibName = clsSectNameInif.sFilePath
        End If
    End Sub

    ''' <summary>
    ''' Resets the selection and grid, then gathers the leaf nodes to show. For a leaf these are its
    ''' siblings, for a type node its children, and for a group node every leaf under all of its
    ''' types. SetCFGImage then lays them out.
    ''' </summary>
    Private Sub tv_SelSectLib_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tv_SelSectLib.AfterSelect
        Dim arrNode As New ArrayList
        Dim tvNodes As TreeNode
        Dim ndType As TreeNode
        Dim clsSectNameInif As clsSectNameInif

        sSelSectLibName = ""      '添加 2005.3.16
        Me.cfg_ShowSectLib.Clear(C1.Win.C1FlexGrid.ClearFlags.All)     '添加 2005.3.16
        If e.Node.Tag Is Nothing Then Exit Sub
        ' A leaf becomes the selection at once, and SetCFGImage later highlights its column by
        ' matching sFilePath.
        If e.Node.Tag.GetType Is GetType(clsSectNameInif) Then
            clsSectNameInif = CType(e.Node.Tag, clsSectNameInif)
            Me.pic_ShowSect.Image = clsSectNameInif.image
            sSelSectLibName = clsSectNameInif.sFilePath
            ndType = e.Node.Parent
            For Each tvNodes In ndType.Nodes
                arrNode.Add(tvNodes)
            Next
        ElseIf e.Node.Tag = 1 Then
            For Each tvNodes In e.Node.Nodes
                arrNode.Add(tvNodes)
            Next
        ElseIf e.Node.Tag = 0 Then
            For Each ndType In e.Node.Nodes
                For Each tvNodes In ndType.Nodes
                    arrNode.Add(tvNodes)
                Next
            Next
        End If
        ' A type with no leaves yields an empty list, and the grid is left with zero columns.
        SetCFGImage(arrNode)
    End Sub
    ''' <summary>
    ''' Builds one grid column per leaf: row 0 is a fixed header with a 1-based index, row 1 the
    ''' file stem, row 2 a thumbnail. With iCY = 5 the rows are 5, 20 and 75 pixels high. For a
    ''' 300x200 preview box the ratio is 1.5, and iCX = 75 * 1.5 = 112.5 is rounded to even, giving
    ''' 112.
    ''' </summary>
    Private Sub SetCFGImage(ByRef arrNode As ArrayList)
        Dim iCount As Integer = arrNode.Count
        Dim bmp As Bitmap
        Dim clsSectNameInif As clsSectNameInif
        Dim iCX, iCY As Integer
        Dim iTextH, iImageH As Integer
        Dim iRow, iRowText, iRowImage, j As Integer
        Dim iColumn As Integer
        Dim ndTree As TreeNode
        Dim g As Graphics
        Dim sngWScla, sngHScla As Single


        With Me.cfg_ShowSectLib
            iCY = 5
            iTextH = iCY * 4
            iImageH = iCY * 15
            iCX = iImageH * sngWHScla
            iRow = 3
            iColumn = 0
            iRowText = 1
            iRowImage = 2
            .Tree.Column = 1
            .Rows.Count = iRow
            .Rows.Fixed = 1
            .Cols.Fixed = 0
            .Cols.Count = iCount
            .Row = 0
            .Rows(iColumn).Height = iCY
            .Rows(iRowText).Height = iTextH
            .Rows(iRowImage).Height = iImageH
            .AllowEditing = False
            .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Column
            sngHScla = 2 / 3
            sngWScla = 2 / 3
            '这里控制标准构件库部分的截面显示问题

            For Each ndTree In arrNode

                ' Entries without a section object are skipped without advancing j, so filled
                ' columns stay contiguous from 0.
                If ndTree.Tag Is Nothing OrElse Not ndTree.Tag.GetType Is GetType(clsSectNameInif) Then Continue For

                Dim bm As New System.Drawing.Bitmap(iCX, iImageH)
                g = Graphics.FromImage(bm)
                .Cols(j).Width = iCX
                clsSectNameInif = ndTree.Tag
                bmp = CType(clsSectNameInif.image, Bitmap)
                g.PixelOffsetMode = Drawing2D.PixelOffsetMode.HighQuality
                g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBilinear

                ' The source rectangle is the top-left two-thirds of the preview in each
                ' direction, scaled into the thumbnail. For a 300x200 preview the 200x133 region
                ' is drawn into 112x75.
                g.DrawImage(bmp, New Rectangle(0, 0, bm.Width, bm.Height), New Rectangle(0, 0, bmp.Width * sngHScla, bmp.Height * sngWScla), GraphicsUnit.Pixel)
                g.Dispose()


                .SetData(iColumn, j, j + 1)
                .SetData(iRowText, j, clsSectNameInif.sFilePath)
                .SetCellImage(iRowImage, j, bm)
                ' Links the column back to its entry, so cfg_ShowSectLib_Click can recover it.
                CType(.Cols(j), C1.Win.C1FlexGrid.RowCol).UserData = clsSectNameInif
                ' After a type or group is picked nothing is selected yet, so the first column
                ' becomes the selection. After a leaf is picked, the column whose stem matches is
                ' made current instead.
                If sSelSectLibName.Length <= 0 Then
                    If j = 0 Then
                        sSelSectLibName = clsSectNameInif.sFilePath
                        Me.pic_ShowSect.Image = clsSectNameInif.image
                        .Col = j
                    End If
                Else
                    If sSelSectLibName.Length > 0 AndAlso sSelSectLibName = clsSectNameInif.sFilePath Then
                        .Col = j
                    End If
                End If
                j = j + 1

            Next

        End With
    End Sub
    ''' <summary>
    ''' Renders one library file into a bitmap sized to the preview box. It loads the file into the
    ''' shared CSharedSect element list, prepares dynamic text, and draws every element. If loading
    ''' fails it returns the blank bitmap.
    ''' </summary>
    Private Function GetSectNameImage(ByVal sFilePath As String) As Image
        Dim clsBmp As New System.Drawing.Bitmap(Me.pic_ShowSect.Width, Me.pic_ShowSect.Height)
        Dim g As Graphics = Graphics.FromImage(clsBmp)
        Dim FilePath As String


        If sLibDir.Length <= 0 Then
            Dim curDir As String = Me.GetDirOrFile(Me.sCurExeDir, DirOrFile.iDir)
            ' Default location is the CompLib folder inside the executable's folder.
            FilePath = curDir & "\CompLib\" & sFilePath
        Else
            Dim curDir As String = Me.GetDirOrFile(Me.sCurExeDir, DirOrFile.iDir)
            FilePath = sLibDir & sFilePath
        End If

        ' GetCompLibData replaces CSharedSect.NormalElements, so what is drawn depends on this
        ' call having succeeded just before.
        If Not Me.GetCompLibData(FilePath) Then
            g.Dispose()
            Return clsBmp
        End If
        ' Copies each dynamic text's Content into sDebugText before DrawAll runs.
        Me.ClearDynamicArrayData()
        ClassGraphics.ClassGraphics.CSharedSect.DrawAll(g)
        g.Dispose()
        Return clsBmp
    End Function
    ''' <summary>
    ''' Walks the shared element list and, for each CDynamicText, sets sDebugText to its Content;
    ''' other element types are left untouched. The return value is never set or used.
    ''' </summary>
    Public Function ClearDynamicArrayData()
        Dim i
        For i = 0 To ClassGraphics.ClassGraphics.CSharedSect.NormalElements.Count - 1
            If ClassGraphics.ClassGraphics.CSharedSect.NormalElements(i).GetType Is GetType(ClassGraphics.ClassGraphics.CDynamicText) Then
                CType(ClassGraphics.ClassGraphics.CSharedSect.NormalElements(i), ClassGraphics.ClassGraphics.CDynamicText).sDebugText = CType(ClassGraphics.ClassGraphics.CSharedSect.NormalElements(i), ClassGraphics.ClassGraphics.CDynamicText).Content
            End If
        Next
    End Function

    ''' <summary>
    ''' Deserializes an ArrayList from the file and keeps only elements whose exact runtime type is
    ''' one of eleven graphic classes. Each kept element has its drawing path built and is added to
    ''' the shared element list. It returns False for a Nothing path or a missing file, and after
    ''' any exception, which also shows an error message box.
    ''' </summary>
    Private Function GetCompLibData(ByVal sCompPath As String) As Boolean
        Dim arrT1 As New ArrayList()
        Dim bCheck As Boolean = False

        Try
            If sCompPath Is Nothing Then Return False
            ' Dir returns an empty string when no file matches the path.
            If Dir(sCompPath) = "" Then Return False

            Using fs As FileStream = File.OpenRead(sCompPath)
                fs.Seek(0, SeekOrigin.Begin)

                Dim bf As System.Runtime.Serialization.Formatters.Binary.BinaryFormatter = New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
                ' The binder resolves the type names stored in the file while deserializing.
                bf.Binder = New SteelProject.CLibBinder
                arrT1 = CType(bf.Deserialize(fs), ArrayList)
                fs.Close()
            End Using
            Dim i As Integer = 0


            ' The shared list is cleared only after deserialization succeeds, so a read that
            ' throws earlier leaves the previous elements in place.
            ClassGraphics.ClassGraphics.CSharedSect.NormalElements.Clear()
            ClassGraphics.ClassGraphics.CSharedSect.blnDrawState = True  '表示从数据库读取构件
            For i = 0 To arrT1.Count - 1
                bCheck = False
                ' GetType Is matches the exact class only; derived types and unknown objects fall
                ' through and are dropped.
                If arrT1.Item(i).GetType Is GetType(CLine) Then
                    CreateLineGrapPath(CType(arrT1(i), CLine))
                    bCheck = True
                End If
                If arrT1.Item(i).GetType Is GetType(CCurve) Then
                    CreateCurveGrapPath(CType(arrT1(i), CCurve))
                    bCheck = True
                End If
                If arrT1.Item(i).GetType Is GetType(CDynamicText) Then
                    CreateDynamicGrapPath(CType(arrT1(i), CDynamicText))
                    bCheck = True
                End If

                If arrT1.Item(i).GetType Is GetType(CCircle) Then

                    CreateCircleGrapPath(CType(arrT1(i), CCircle))
                    bCheck = True
                End If
                If arrT1.Item(i).GetType Is GetType(cArc) Then

                    CreateArcGrapPath(CType(arrT1(i), cArc))
                    bCheck = True
                End If
                If arrT1.Item(i).GetType Is GetType(CPolygon) Then

                    CreatePolygonGrapPath(CType(arrT1(i), CPolygon))
                    bCheck = True
                End If
                If arrT1.Item(i).GetType Is GetType(CRectangle) Then

                    CreateRectangleGrapPath(CType(arrT1(i), CRectangle))
                    bCheck = True
                End If
                If arrT1.Item(i).GetType Is GetType(CRoundRect) Then

                    CreateRoundRectGrapPath(CType(arrT1(i), CRoundRect))
                    bCheck = True
                End If
                If arrT1.Item(i).GetType Is GetType(CSolidCir) Then

                    CreateSolidCirGrapPath(CType(arrT1(i), CSolidCir))
                    bCheck = True
                End If
                If arrT1.Item(i).GetType Is GetType(CSolidRect) Then

                    CreateSolidRectGrapPath(CType(arrT1(i), CSolidRect))
                    bCheck = True
                End If
                If arrT1.Item(i).GetType Is GetType(CStaticText) Then
                    CreateStaticTextGrapPath(CType(arrT1(i), CStaticText))
                    bCheck = True
                End If
                ' Only recognised elements, whose paths were just built, go into the shared list.
                If bCheck = True Then
                    Dim graph As New Object
                    graph = arrT1.Item(i)
                    ClassGraphics.ClassGraphics.CSharedSect.NormalElements.Add(graph)
                    graph = Nothing
                End If
            Next

            Return True
        Catch e As Exception
            MsgBox("读取构件数据库时候发生未知错误,你检查构件库版本是否正确!", MsgBoxStyle.Critical, "错误")
            Return False
        End Try
    End Function
    ''' <summary>
    ''' This and the following wrappers each just call CreateGrapPath on the element passed in.
    ''' </summary>
    Private Sub CreateStaticTextGrapPath(ByRef clsStaticText As CStaticText)
        clsStaticText.CreateGrapPath()
    End Sub
    Private Sub CreateSolidRectGrapPath(ByRef clsSolidRect As CSolidRect)

        clsSolidRect.CreateGrapPath()
    End Sub
    Private Sub CreateSolidCirGrapPath(ByRef clsSolidCir As CSolidCir)

        clsSolidCir.CreateGrapPath()
    End Sub
    Private Sub CreateRoundRectGrapPath(ByRef clsRoundRect As CRoundRect)

        clsRoundRect.CreateGrapPath()
    End Sub
    Private Sub CreateRectangleGrapPath(ByRef clsRectangle As CRectangle)

        clsRectangle.CreateGrapPath()
    End Sub
    Private Sub CreatePolygonGrapPath(ByRef clsPolygon As CPolygon)

        clsPolygon.CreateGrapPath()
    End Sub
    Private Sub CreateArcGrapPath(ByRef clsArc As cArc)

        clsArc.CreateGrapPath()

    End Sub
    Private Sub CreateCircleGrapPath(ByRef clsCircle As CCircle)

        clsCircle.CreateGrapPath()
    End Sub
    Private Sub CreateDynamicGrapPath(ByRef clsDynamic As CDynamicText)
        clsDynamic.CreateGrapPath()
    End Sub
    Private Sub CreateCurveGrapPath(ByRef clsCurve As CCurve)

        clsCurve.CreateGrapPath()

    End Sub
    Private Sub CreateLineGrapPath(ByRef clsLine As CLine)
        clsLine.CreateGrapPath()

    End Sub

    ''' <summary>
    ''' Scans the library folder for *.CLIB files that carry the "_7." marker. Each stem is split on
    ''' underscores into group, type and name and merged into arrSectLib, creating missing levels
    ''' and rendering a preview per entry. It returns how many files carried the marker; if an
    ''' exception is thrown it falls through and returns 0.
    ''' </summary>
    Private Function GetSectLibName() As Integer
        Try
            Dim sLibName As String
            If sLibDir.Length <= 0 Then
                sLibName = Me.GetDirOrFile(Me.sCurExeDir, DirOrFile.iDir)
                sLibName = sLibName & "\CompLib\"
            Else
                sLibName = sLibDir
            End If


            ' GetDirOrFile drops the trailing separator, for example "C:\app\CompLib\" becomes
            ' "C:\app\CompLib".
            Dim dir As New DirectoryInfo(Me.GetDirOrFile(sLibName, DirOrFile.iDir))
            Dim FileInfo As System.IO.FileInfo
            Dim iCount As Integer = 0
            Dim sCompName As String
            Dim sName, sType, sTypeName As String
            Dim clsSectCompInif As clsSectCompInif
            Dim clsSectTypeInif As clsSectTypeInif
            Dim clsSectNameInif As clsSectNameInif
            Me.arrSectLib.Clear()
            For Each FileInfo In dir.GetFiles("*.CLIB")
                ' For "Wall_Brick_240_7.CLIB" the stem is "Wall_Brick_240".
                sCompName = Me.GetCompName(FileInfo.Name, iFlag)
                If sCompName.Length > 0 Then
                    ' The ByRef order maps split parts 0, 1 and 2 to sType, sTypeName and sName.
                    ' The example stem becomes group "Wall", type "Brick", name "240".
                    If Me.GetNameTypeSectLib(sCompName, sType, sTypeName, sName) Then
                        clsSectCompInif = Me.GetSectCompInif(sType, Me.arrSectLib)
                        If clsSectCompInif Is Nothing Then
                            clsSectCompInif = New clsSectCompInif
                            clsSectCompInif.sName = sType
                            clsSectTypeInif = New clsSectTypeInif
                            clsSectTypeInif.sName = sTypeName
                            clsSectNameInif = New clsSectNameInif
                            clsSectNameInif.sName = sName
                            clsSectNameInif.sFilePath = sCompName
                            ' The preview is loaded from the full file name, with extension, not
                            ' from the stem.
                            clsSectNameInif.image = GetSectNameImage(FileInfo.Name)


                            clsSectTypeInif.arrSectNameInif.Add(clsSectNameInif)
                            clsSectCompInif.arrSectTypeInif.Add(clsSectTypeInif)
                            Me.arrSectLib.Add(clsSectCompInif)
                        ElseIf Not clsSectCompInif Is Nothing Then
                            clsSectTypeInif = Me.GetSectTypeInif(sTypeName, clsSectCompInif.arrSectTypeInif)
                            If clsSectTypeInif Is Nothing Then
                                clsSectTypeInif = New clsSectTypeInif
                                clsSectTypeInif.sName = sTypeName
                                clsSectNameInif = New clsSectNameInif
                                clsSectNameInif.sName = sName
                                clsSectNameInif.sFilePath = sCompName

                                clsSectNameInif.image = GetSectNameImage(FileInfo.Name)

                                clsSectTypeInif.arrSectNameInif.Add(clsSectNameInif)
                                clsSectCompInif.arrSectTypeInif.Add(clsSectTypeInif)
                            ElseIf Not clsSectTypeInif Is Nothing Then
                                clsSectNameInif = Me.GetSectNameInif(sName, clsSectTypeInif.arrSectNameInif)
                                If clsSectNameInif Is Nothing Then
                                    clsSectNameInif = New clsSectNameInif
                                    clsSectNameInif.sName = sName
                                    clsSectNameInif.sFilePath = sCompName
                                    clsSectNameInif.image = GetSectNameImage(FileInfo.Name)

                                    clsSectTypeInif.arrSectNameInif.Add(clsSectNameInif)
                                Else
                                    clsSectNameInif.sName = sName
                                    clsSectNameInif.sFilePath = sCompName

                                    clsSectNameInif.image = GetSectNameImage(FileInfo.Name)

                                End If
                            End If
                        End If
                    End If
                    ' Counted even when the stem has fewer than three parts and no entry is added.
                    iCount += 1
                End If
            Next
            Return iCount
        Catch e As Exception

        End Try
    End Function
    ''' <summary>
    ''' Linear search by name; returns the first match, or Nothing when none matches. The two
    ''' functions below work the same way on their own levels.
    ''' </summary>
    Private Function GetSectCompInif(ByVal sName As String, ByRef arrLib As ArrayList) As clsSectCompInif
        Dim clsSectCompInif As clsSectCompInif
        For Each clsSectCompInif In arrLib
            If clsSectCompInif.sName = sName Then
                Return clsSectCompInif
            End If
        Next
        Return Nothing
    End Function
    Private Function GetSectTypeInif(ByVal sType As String, ByRef arrLib As ArrayList) As clsSectTypeInif
        Dim clsSectTypeInif As clsSectTypeInif
        For Each clsSectTypeInif In arrLib
            If clsSectTypeInif.sName = sType Then
                Return clsSectTypeInif
            End If
        Next
        Return Nothing
    End Function
    Private Function GetSectNameInif(ByVal sName As String, ByRef arrLib As ArrayList) As clsSectNameInif
        Dim clsSectNameInif As clsSectNameInif
        For Each clsSectNameInif In arrLib
            If clsSectNameInif.sName = sName Then
                Return clsSectNameInif
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Splits on "_" and returns parts 0, 1 and 2 through the three ByRef arguments; extra parts
    ''' are ignored. With fewer than three parts it returns False and leaves the arguments
    ''' unchanged.
    ''' </summary>
    Private Function GetNameTypeSectLib(ByVal sNTS As String, ByRef sName As String, ByRef sType As String, ByRef sSect As String) As Boolean
        Dim asc() As String
        asc = sNTS.Split("_"c)
        If asc.GetLength(0) >= 3 Then
            sName = asc(0)
            sType = asc(1)
            sSect = asc(2)
        Else
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Returns the text before the first "_N." marker, where N is CompType from 0 to 8. For
    ''' "X_Y_Z_7.CLIB" with 7 the marker starts at 6, so Mid returns the 5 characters "X_Y_Z". It
    ''' returns an empty string when the name has no dot, lacks the marker, or CompType is outside 0
    ''' to 8.
    ''' </summary>
    Private Function GetCompName(ByVal FileName As String, ByVal CompType As Integer) As String
        Dim iPos As Integer
        iPos = InStr(FileName, ".", CompareMethod.Text)
        If iPos <= 0 Then
            Return ""
        End If
        Select Case CompType
            Case 0
                iPos = InStr(FileName, "_0.", CompareMethod.Text)
                If iPos > 0 Then
                    Return Mid(FileName, 1, iPos - 1)
                End If
            Case 1
                iPos = InStr(FileName, "_1.", CompareMethod.Text)
                If iPos > 0 Then
                    Return Mid(FileName, 1, iPos - 1)
                End If
            Case 2
                iPos = InStr(FileName, "_2.", CompareMethod.Text)
                If iPos > 0 Then
                    Return Mid(FileName, 1, iPos - 1)
                End If
            Case 3
                iPos = InStr(FileName, "_3.", CompareMethod.Text)
                If iPos > 0 Then
                    Return Mid(FileName, 1, iPos - 1)
                End If
            Case 4
                iPos = InStr(FileName, "_4.", CompareMethod.Text)
                If iPos > 0 Then
                    Return Mid(FileName, 1, iPos - 1)
                End If
            Case 5
                iPos = InStr(FileName, "_5.", CompareMethod.Text)
                If iPos > 0 Then
                    Return Mid(FileName, 1, iPos - 1)
                End If
            Case 6
                iPos = InStr(FileName, "_6.", CompareMethod.Text)
                If iPos > 0 Then
                    Return Mid(FileName, 1, iPos - 1)
                End If
            Case 7
                iPos = InStr(FileName, "_7.", CompareMethod.Text)
                If iPos > 0 Then
                    Return Mid(FileName, 1, iPos - 1)
                End If
            Case 8
                iPos = InStr(FileName, "_8.", CompareMethod.Text)
                If iPos > 0 Then
                    Return Mid(FileName, 1, iPos - 1)
                End If
            Case Else
                Return ""
        End Select
        Return ""
    End Function

    Enum DirOrFile As Integer
        iDir = 1
        iFile = 2
    End Enum

    ''' <summary>
    ''' Finds the last "\" or "/" separator. iDir returns everything before it; otherwise it returns
    ''' the last component without its extension. "C:\a\b.xml" gives "C:\a" or "b". With no
    ''' separator it returns an empty string.
    ''' </summary>
    Public Function GetDirOrFile(ByVal sDirFile As String, ByVal iType As DirOrFile) As String
        Dim sGetFile As String = ""
        Dim iPos As Integer
        iPos = Math.Max(InStrRev(sDirFile, "\", -1, CompareMethod.Text), InStrRev(sDirFile, "/", -1, CompareMethod.Text))
        If iPos <= 0 Then
            Return ""
        End If
        If iType = DirOrFile.iDir Then
            Return Mid(sDirFile, 1, iPos - 1)
        Else
            sGetFile = Mid(sDirFile, iPos + 1, sDirFile.Length - iPos)
            'solution 文件名.xml
            Dim iPos1 As Integer = InStrRev(sDirFile, ".", -1, CompareMethod.Text)
            ' A dot that appears only before the last separator, as in "C:\v1.0\readme", means
            ' there is no extension, so the whole last component is returned.
            If iPos1 <= iPos Then Return (sGetFile)
            Return Mid(sDirFile, iPos + 1, iPos1 - iPos - 1)
        End If
    End Function
    ''' <summary>
    ''' Builds the tree first, then records the preview box's aspect ratio for the thumbnails.
    ''' </summary>
    Private Sub Frm_SelWallSectLib_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetListTree()
        sngWHScla = Me.pic_ShowSect.Width / Me.pic_ShowSect.Height
    End Sub

    Private Sub butOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOk.Click
        ' With no selection the dialog stays open; otherwise setting DialogResult closes it as OK.
        If sSelSectLibName.Length <= 0 Then
            MsgBox("请选择墙截面类型!", MsgBoxStyle.Information, "提示")
            Exit Sub
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    ''' <summary>
    ''' sSelSectLibName may still hold a choice after Cancel, so callers should check DialogResult
    ''' before using it.
    ''' </summary>
    Private Sub ButCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
End Class
