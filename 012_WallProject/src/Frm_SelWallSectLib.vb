Imports System.Runtime.Serialization.Formatters
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.IO
Imports System.Drawing.Imaging
Imports ClassGraphics.ClassGraphics
Partial Public Class Frm_SelWallSectLib
    Inherits System.Windows.Forms.Form
#Region " Windows 窗体设计器生成的代码 "

    Public Sub New()
        MyBase.New()

        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        '在 InitializeComponent() 调用之后添加任何初始化
    End Sub

#End Region
#Region "定义变量"
    Public clsWall As cls_Wall = New cls_Wall  '所选用的类构件
    ''' <summary>
    ''' Holds the sFilePath of the chosen section, which is its file name with the "_8.CLIB" ending
    ''' removed. An empty string means nothing is chosen: the tree and grid handlers clear it before
    ''' choosing again, and butOk refuses to close while it is empty.
    ''' </summary>
    Public sSelSectLibName As String = ""     '所选择的截面图库构件名称

    '变量 
    Dim arrSectLib As ArrayList = New ArrayList
    Dim arrImage As ArrayList = New ArrayList
#End Region
    ''' <summary>
    ''' This is the full path of the executing assembly file, not its folder. GetDirOrFile with iDir
    ''' strips the file name so that the CompLib and SteelBmp folders can be built next to it.
    ''' </summary>
    Public sCurExeDir As String = System.Reflection.Assembly.GetExecutingAssembly.Location  '取执行路径名称
    Private Const unitColW As Integer = 30     '列宽
    Private Const unitRowH As Integer = 25     '行高
    ''' <summary>
    ''' Passed to GetCompName so that only component files whose names carry the "_8." type suffix
    ''' are listed. Init builds its "_8.CLIB" and "_8.bmp" paths from the same suffix.
    ''' </summary>
    Private iFlag As Integer = 8              '构件文件后缀(类型)
    ''' <summary>
    ''' Width-to-height ratio of pic_ShowSect, computed in the Load handler after the tree is built.
    ''' SetCFGImage multiplies it by the thumbnail height to get the column width, so it is zero
    ''' until Load has run.
    ''' </summary>
    Private sngWHScla As Single

    ''' <summary>
    ''' Rebuilds arrSectLib from disk, then turns it into a three-level tree: library nodes tagged
    ''' 0, type nodes tagged 1, and section leaves whose Tag is the section info object.
    ''' tv_SelSectLib_AfterSelect tells the levels apart by exactly these tags. The tree adds to the
    ''' existing nodes without clearing them first.
    ''' </summary>
    Private Sub SetListTree()
        '设置树型目录
        GetSectLibName()

        Dim clsSectLib As clsSectCompInif
        Dim clsSectNameIni As clsSectNameInif
        Dim clsSectTypeIni As clsSectTypeInif

        Dim nodBig As TreeNode  '主节点
        Dim nodSmall As TreeNode '子节点
        Dim nodTemp As TreeNode '子节点

        For Each clsSectLib In arrSectLib
            '截面库(钢型节点) 
            nodBig = New TreeNode(clsSectLib.sName, 0, 0)
            ' Tag 0 marks the library level; AfterSelect then gathers every grandchild leaf of
            ' this node.
            nodBig.Tag = 0
            tv_SelSectLib.Nodes.Add(nodBig)


            For Each clsSectTypeIni In clsSectLib.arrSectTypeInif
                '截面库数组设置型号节点
                nodSmall = New TreeNode(clsSectTypeIni.sName, 0, 0)
                ' Tag 1 marks the type level; AfterSelect then gathers the direct children of this
                ' node.
                nodSmall.Tag = 1
                nodBig.Nodes.Add(nodSmall)


                For Each clsSectNameIni In clsSectTypeIni.arrSectNameInif
                    '设置具体的构件节点
                    nodTemp = New TreeNode(clsSectNameIni.sName, 1, 1)
                    ' The leaf carries the section object itself, with its preview image and
                    ' sFilePath. AfterSelect and SetCFGImage recognise a leaf by this exact Tag
                    ' type.
                    nodTemp.Tag = clsSectNameIni
                    nodSmall.Nodes.Add(nodTemp)

                    nodTemp.ExpandAll()

                    nodTemp = Nothing
                Next  '构件目录设置

                nodSmall.ExpandAll()
                nodSmall = Nothing
            Next  '截面库设置型号节点

            ' Expanding the library node after all its children are added opens the whole branch,
            ' so every section is visible at once.
            nodBig.ExpandAll()
            nodBig = Nothing
        Next   '截面库(钢型节点) 

        ' The tree nodes now hold the section objects, so the list is emptied and dropped.
        ' GetSectLibName calls arrSectLib.Clear(), so it cannot run again after this point on the
        ' same form.
        arrSectLib.Clear()
        arrSectLib = Nothing

    End Sub
    ''' <summary>
    ''' The grid uses column selection, so the current column identifies a section. Its info object
    ''' is read back from the column's UserData, which SetCFGImage set. A column without such data
    ''' leaves the selection empty.
    ''' </summary>
    Private Sub cfg_ShowSectLib_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cfg_ShowSectLib.Click

        Dim iCol As Integer
        Dim clsSectNameIni As clsSectNameInif
        Dim obj As Object


        sSelSectLibName = ""    '清空所选择的构件名称

        ' Col is the column the click made current; it is zero-based because SetCFGImage sets
        ' Cols.Fixed to 0.
        iCol = cfg_ShowSectLib.Col

        obj = cfg_ShowSectLib.Cols(iCol).UserData
        If obj Is Nothing Then
        Else
            ' Only columns filled by SetCFGImage carry a section object. Any other UserData is
            ' ignored, so no section is chosen.
            If obj.GetType Is GetType(clsSectNameInif) Then

                clsSectNameIni = CType(obj, clsSectNameInif)
                pic_ShowSect.Image = clsSectNameIni.image   '初始化构件截面图
                sSelSectLibName = clsSectNameIni.sFilePath  '所选择的截面图库构件名称

            End If
        End If

    End Sub

    ''' <summary>
    ''' Collects the leaf nodes to show side by side in the grid, then draws them. A selected
    ''' section shows all its siblings under the same type. A type node shows its children. A
    ''' library node shows all sections of all its types.
    ''' </summary>
    Private Sub tv_SelSectLib_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tv_SelSectLib.AfterSelect
        Dim arrNode As ArrayList = New ArrayList
        Dim nodeTemp1 As TreeNode
        Dim nodeTemp2 As TreeNode
        Dim clsSectNameIni As clsSectNameInif '构件信息来源类

        ' Clearing the name before rebuilding lets SetCFGImage tell the cases apart. If the name
        ' is still empty when the grid is filled, the first column becomes the selection; if a
        ' section leaf set it, only that column is highlighted.
        sSelSectLibName = ""    '清空所选择的构件名称

        ' Removes all contents and styles of the previous grid before the new columns are built.
        cfg_ShowSectLib.Clear(C1.Win.C1FlexGrid.ClearFlags.All)
        If e.Node.Tag Is Nothing Then '若这个节点没有定义数据也就是附加信息
        Else
            ' The type test must come before the numeric Tag comparisons below. On a leaf the Tag
            ' is an object, not a number, so comparing it with 0 or 1 would not work.
            If e.Node.Tag.GetType() Is GetType(clsSectNameInif) Then '若节点的标记类型为类ClsSectNameIni
                '构件信息来源类
                clsSectNameIni = CType(e.Node.Tag, clsSectNameInif)

                pic_ShowSect.Image = clsSectNameIni.image   '初始化构件截面图

                sSelSectLibName = clsSectNameIni.sFilePath  '所选择的截面图库构件名称
                ' The parent of a section leaf is its type node, so the loop collects the chosen
                ' leaf together with all its siblings.
                nodeTemp1 = e.Node.Parent       'tag=1
                For Each nodeTemp2 In nodeTemp1.Nodes
                    arrNode.Add(nodeTemp2)      'tag=2
                Next

            ElseIf e.Node.Tag = 1 Then     '若节点的标记为1
                For Each nodeTemp2 In e.Node.Nodes
                    arrNode.Add(nodeTemp2)
                Next
            ElseIf e.Node.Tag = 0 Then     '若节点的标记为0
                For Each nodeTemp1 In e.Node.Nodes
                    For Each nodeTemp2 In nodeTemp1.Nodes
                        arrNode.Add(nodeTemp2)
                    Next
                Next
            End If
            '画截面图
            Call SetCFGImage(arrNode)
        End If

    End Sub

    ''' <summary>
    ''' Lays out the grid as three rows with one column per section. Row 0 (5 px, fixed) shows the
    ''' 1-based column number, row 1 (20 px) shows sFilePath, and row 2 (100 px) shows a scaled
    ''' thumbnail. Each column's UserData keeps the section object for the click handler.
    ''' </summary>
    Private Sub SetCFGImage(ByRef arrNode As ArrayList)
        Dim iNum As Integer
        '设置FLEXGRID的相关属性
        Dim bmpImage As Bitmap
        Dim clsSectNameIni As clsSectNameInif '构件信息来源类

        iNum = arrNode.Count
        Dim unitY As Integer = 5
        Dim unitYY As Integer = unitY * 4
        Dim unitYYY As Integer = unitY * 20
        ' The column width keeps the preview box's aspect ratio. For example, a 200×150 picture
        ' box gives a ratio of 1.333, so unitX = CType(100 × 1.333, Integer) = 133.
        Dim unitX As Integer = CType(unitYYY * sngWHScla, Integer)

        Dim iRows As Integer = 3
        Dim iRowsMin As Integer = 0     '行标记-最小行
        Dim iRowsMiddle As Integer = 1  '行标记-中间行
        Dim iRowsMax As Integer = 2     '行标记-最大行
        Dim iCol As Integer = 0         '列标记

        With cfg_ShowSectLib
            .Tree.Column = 1

            .Rows.Count = iRows     '设置行数
            ' Row 0 becomes a fixed header row, so the first section row the user can select is
            ' row 1.
            .Rows.Fixed = 1         '固定第一行

            .Cols.Fixed = 0     '不固定第一列
            ' One column is created per collected node. iCol advances only for nodes tagged with a
            ' section object, so every column is filled only when every node carries one, as the
            ' leaves made by SetListTree do.
            .Cols.Count = iNum  '设置列数(不包括固定的列)

            .Row = 0

            .Rows(iRowsMin).Height = unitY
            .Rows(iRowsMiddle).Height = unitYY
            .Rows(iRowsMax).Height = unitYYY

            .AllowEditing = False
            ' Selecting whole columns makes a click choose a section rather than a single cell;
            ' cfg_ShowSectLib_Click relies on this.
            .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Column

            Dim bmpT As Bitmap
            Dim grT As Graphics
            Dim rectT, rectV As Rectangle

            For Each nodeTemp As TreeNode In arrNode
                If nodeTemp.Tag Is Nothing Then    '若这个节点没有定义数据也就是附加信息
                ElseIf nodeTemp.Tag.GetType() Is GetType(clsSectNameInif) Then   '若节点的标记类型为类ClsSectNameIni
                    '构件信息来源类
                    bmpT = New Bitmap(unitX, unitYYY)
                    grT = Graphics.FromImage(bmpT)

                    .Cols(iCol).Width = unitX
                    clsSectNameIni = CType(nodeTemp.Tag, clsSectNameInif)
                    ' The stored preview is a Bitmap, because GetSectNameImage creates it as one
                    ' at the picture box's size.
                    bmpImage = CType(clsSectNameIni.image, Bitmap)

                    ' The whole source preview is stretched into the whole thumbnail. Both share
                    ' roughly the picture box's aspect ratio, so the shape is kept apart from
                    ' rounding.
                    rectV = New Rectangle(0, 0, bmpT.Width, bmpT.Height)
                    rectT = New Rectangle(0, 0, bmpImage.Width, bmpImage.Height)

                    '若只包括PictureBox的边框余下的区域绘制以下图形
                    grT.DrawImage(bmpImage, rectV, rectT, GraphicsUnit.Pixel)
                    grT.Dispose()

                    ' The header cell shows the column number counted from 1, so the first section
                    ' is labelled 1.
                    .SetData(iRowsMin, iCol, iCol + 1)
                    .SetData(iRowsMiddle, iCol, clsSectNameIni.sFilePath)
                    .SetCellImage(iRowsMax, iCol, bmpT)


                    ' Storing the section object on the column lets a later grid click restore the
                    ' preview and the chosen name without searching the tree.
                    .Cols(iCol).UserData = clsSectNameIni

                    ' With no prior choice, the first section column becomes the selection and
                    ' fills the preview. Otherwise the column whose sFilePath matches the choice
                    ' made in the tree becomes current.
                    If sSelSectLibName.Length <= 0 Then
                        If iCol = 0 Then
                            sSelSectLibName = clsSectNameIni.sFilePath
                            pic_ShowSect.Image = clsSectNameIni.image   '初始化构件截面图
                            .Col = iCol
                        End If
                    ElseIf sSelSectLibName.Length > 0 Then
                        If sSelSectLibName = clsSectNameIni.sFilePath Then
                            .Col = iCol
                        End If
                    End If

                    ' Advances only after a section column is filled, so the columns stay
                    ' contiguous from 0.
                    iCol = iCol + 1
                End If
            Next

        End With


    End Sub
    ''' <summary>
    ''' Renders one component file into a new bitmap the size of the preview box. The file name,
    ''' extension included, is joined to the CompLib folder. The shared element list in CShared must
    ''' be loaded first; only then can it be drawn. If the load fails, a blank bitmap is returned.
    ''' </summary>
    Private Function GetSectNameImage(ByVal sFilePath As String) As Image
        Dim bmpT As Bitmap
        Dim grT As Graphics
        Dim sFilePathName As String

        bmpT = New Bitmap(pic_ShowSect.Width, pic_ShowSect.Height)
        grT = Graphics.FromImage(bmpT)

        sFilePathName = GetDirOrFile(sCurExeDir, DirOrFile.iDir) & "\CompLib\" & sFilePath
        If GetCompLibData(sFilePathName) Then
            ' Before drawing, each dynamic text element copies its Content into sDebugText.
            Call ClearDynamicArrayData()
            CShared.DrawAll(grT)
        End If
        grT.Dispose()

        Return bmpT
    End Function

    ''' <summary>
    ''' Draws each entry's "_8.CLIB" component onto one bitmap the size of the preview box and saves
    ''' it as a BMP under SteelBmp next to the executable. Any exception ends the method with no
    ''' message.
    ''' </summary>
    Private Sub Init()
        '初始化数据
        Dim iNum As Integer
        Dim bmpImage As Bitmap
        Dim grT As Graphics
        Dim i As Integer

        iNum = GetSectLibName()

        bmpImage = New Bitmap(pic_ShowSect.Width, pic_ShowSect.Height)
        grT = Graphics.FromImage(bmpImage)

        Dim sFilePathName As String
        Dim sFilePathName1 As String
        ' An error in any file stops the loop, and the files already written stay on disk.
        Try
            sSelSectLibName = ""             '所选择的截面图库构件名称
            For i = 0 To iNum - 1

                sFilePathName = GetDirOrFile(sCurExeDir, DirOrFile.iDir) & "\CompLib\" + arrSectLib(i) + "_8.CLIB"
                Call GetCompLibData(sFilePathName)
                Call ClearDynamicArrayData()
                CShared.DrawAll(grT)

                sFilePathName1 = GetDirOrFile(sCurExeDir, DirOrFile.iDir) & "\SteelBmp\" + arrSectLib(i) + "_8.bmp"
                bmpImage.Save(sFilePathName1, ImageFormat.Bmp)

            Next
            bmpImage.Dispose()
        Catch ex As Exception
            Exit Sub
        End Try


    End Sub
    ''' <summary>
    ''' Walks the shared element list and, for each CDynamicText, copies Content into sDebugText.
    ''' The type test is an exact type match, and the function returns no value.
    ''' </summary>
    Public Function ClearDynamicArrayData()

        Dim i As Object

        ' The loop counter is an Object, so each list access converts it back to Integer.
        For i = 0 To (CShared.NormalElements.Count - 1)
            If CShared.NormalElements(CType(i, Integer)).GetType Is GetType(CDynamicText) Then
                CType(CShared.NormalElements(CType(i, Integer)), CDynamicText).sDebugText = CType(CShared.NormalElements(CType(i, Integer)), CDynamicText).Content
            End If
        Next

    End Function
    ''' <summary>
    ''' Loads a serialized component file into CShared.NormalElements and returns whether it
    ''' succeeded. The shared list is cleared only after deserialization succeeds. The eleven
    ''' drawable types each get CreateGrapPath called before being added, and elements of any other
    ''' type are dropped. On an exception a message box is shown and False is returned.
    ''' </summary>
    Private Function GetCompLibData(ByVal sCompPath As String) As Boolean
        Dim arrsaveData As ArrayList = New ArrayList
        Dim freturnflag As Boolean = False
        Dim myStream As System.IO.FileStream
        Try

            ' A Nothing path or a file that Dir cannot find returns False without any message, and
            ' the shared element list is left as it was.
            If sCompPath Is Nothing Then
                GetCompLibData = False
                Exit Function
            End If

            '如果该文件不存在
            If Dir(sCompPath) = "" Then
                GetCompLibData = False
                Exit Function
            End If
            myStream = System.IO.File.OpenRead(sCompPath)
            Try
                ' Deserialization starts from the first byte of the file.
                myStream.Seek(0, IO.SeekOrigin.Begin)

                Dim mybinaryformatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
                ' The custom SerializationBinder decides which types the stored type names resolve
                ' to while the file is read.
                mybinaryformatter.Binder = New SteelProject.CLibBinder

                ' If the root object is not an ArrayList the cast throws, and the outer Catch
                ' reports the error and returns False.
                arrsaveData = CType(mybinaryformatter.Deserialize(myStream), ArrayList)
            Finally
                ' Finally closes the file even when deserialization throws, before the outer Catch
                ' runs.
                myStream.Close()   '关闭文件
            End Try

            Dim i As Integer = 0
            CShared.NormalElements.Clear()
            CShared.blnDrawState = True
            For i = 0 To arrsaveData.Count - 1

                ' The flag is reset for each element, so only an element matching one of the exact
                ' type tests below is kept. Subclasses of these types do not match.
                freturnflag = False

                If arrsaveData(i).GetType Is GetType(CLine) Then
                    CreateLineGrapPath(arrsaveData(i))
                    freturnflag = True
                End If
                If arrsaveData(i).GetType Is GetType(CCurve) Then
                    CreateCurveGrapPath(arrsaveData(i))
                    freturnflag = True
                End If
                If arrsaveData(i).GetType Is GetType(CDynamicText) Then
                    CreateDynamicGrapPath(arrsaveData(i))
                    freturnflag = True
                End If
                If arrsaveData(i).GetType Is GetType(CCircle) Then
                    CreateCircleGrapPath(arrsaveData(i))
                    freturnflag = True
                End If
                If arrsaveData(i).GetType Is GetType(cArc) Then
                    CreateArcGrapPath(arrsaveData(i))
                    freturnflag = True
                End If
                If arrsaveData(i).GetType Is GetType(CPolygon) Then
                    CreatePolygonGrapPath(arrsaveData(i))
                    freturnflag = True
                End If
                If arrsaveData(i).GetType Is GetType(CRectangle) Then
                    CreateRectangleGrapPath(arrsaveData(i))
                    freturnflag = True
                End If
                If arrsaveData(i).GetType Is GetType(CRoundRect) Then
                    CreateRoundRectGrapPath(arrsaveData(i))
                    freturnflag = True
                End If
                If arrsaveData(i).GetType Is GetType(CSolidCir) Then
                    CreateSolidCirGrapPath(arrsaveData(i))
                    freturnflag = True
                End If
                If arrsaveData(i).GetType Is GetType(CSolidRect) Then
                    CreateSolidRectGrapPath(arrsaveData(i))
                    freturnflag = True
                End If
                If arrsaveData(i).GetType Is GetType(CStaticText) Then
                    CreateStaticTextGrapPath(arrsaveData(i))
                    freturnflag = True
                End If


                ' Only recognised elements, whose paths were just built, enter the shared list
                ' that CShared.DrawAll draws.
                If freturnflag = True Then
                    Dim atemp As Object
                    atemp = New Object
                    atemp = arrsaveData(i)
                    CShared.NormalElements.Add(atemp)
                    atemp = Nothing
                End If
            Next

            GetCompLibData = True

        Catch ex As Exception
            ' Any failure, whether while reading, during deserialization or while building paths,
            ' ends up here and makes the caller skip drawing.
            MsgBox("读取构件数据库时候发生未知错误," & "你检查构件库版本是否正确!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "错误")
            ' myStream is Nothing when OpenRead itself failed; closing an already closed
            ' FileStream has no effect.
            If Not myStream Is Nothing Then myStream.Close()
            GetCompLibData = False
        End Try
    End Function
    ''' <summary>
    ''' Each of the eleven wrappers below forwards one element to its own CreateGrapPath.
    ''' GetCompLibData calls the wrapper whose parameter type matches the element's exact runtime
    ''' type.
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
    '==============================================================
    '获取构件库型钢信息
    '==============================================================
    Private Function GetSectLibName() As Integer
        ' Scans CompLib for *.CLIB files and groups them as library, then type, then section. For
        ' example, "H_300_A_8.CLIB" gives the prefix "H_300_A" and the parts "H", "300" and "A".
        ' Existing levels are reused. A repeated section name overwrites that section's path and
        ' image with the later file. The result counts every file with a valid "_8." prefix,
        ' including files whose prefix has fewer than three parts.
        Dim dirComp As DirectoryInfo
        Dim file As FileInfo
        Dim i As Integer
        Dim sName As String
        Dim sNameType As String
        Dim sNameSect As String
        Dim clsSectLib As clsSectCompInif
        Dim clsSectNameIni As clsSectNameInif
        Dim clsSectTypeIni As clsSectTypeInif
        Dim sNameTypeSect As String

        '设置构件库文件目录
        dirComp = New DirectoryInfo(GetDirOrFile(sCurExeDir, DirOrFile.iDir) & "\CompLib")

        ' i counts accepted file names, not libraries; the only caller that reads it is Init,
        ' which loops that many times.
        i = 0

        ' Clearing first stops a second scan from adding duplicates; this needs arrSectLib to
        ' still exist.
        arrSectLib.Clear()

        '读取构件目录下全部文件信息
        For Each file In dirComp.GetFiles("*.CLIB")
            '获取有效的文件名称
            sNameTypeSect = GetCompName(file.Name, iFlag)

            ' An empty result means the file lacks the "_8." suffix or has nothing before it, and
            ' the file is skipped.
            If sNameTypeSect.Length > 0 Then
                '获得初步数据
                If GetNameTypeSectLib(sNameTypeSect, sName, sNameType, sNameSect) Then
                    '搜索是否有这个类型
                    clsSectLib = GetSectCompInif(sName, arrSectLib)   '截面库名称
                    If clsSectLib Is Nothing Then '如果"截面库"数组为空那么新建一个数组
                        '建立截面库
                        clsSectLib = New clsSectCompInif
                        clsSectLib.sName = sName

                        '设置截面库型号
                        clsSectTypeIni = New clsSectTypeInif
                        clsSectTypeIni.sName = sNameType '设置截面库型号

                        '设置具体的构件
                        clsSectNameIni = New clsSectNameInif
                        clsSectNameIni.sName = sNameSect
                        ' The section keeps the prefix without the type suffix or extension; this
                        ' is what the dialog exposes as sSelSectLibName.
                        clsSectNameIni.sFilePath = sNameTypeSect
                        ' The preview is rendered now, once per file, so later tree and grid
                        ' selections only reuse the stored image.
                        clsSectNameIni.image = GetSectNameImage(file.Name)

                        '向数组添加数据
                        clsSectTypeIni.arrSectNameInif.Add(clsSectNameIni)    '设置具体的构件
                        clsSectLib.arrSectTypeInif.Add(clsSectTypeIni)          '设置截面库型号
                        arrSectLib.Add(clsSectLib)                      '建立截面库

                    ElseIf clsSectLib Is Nothing = False Then '如果"截面库"数组已经有数据那么:
                        '如果没有这个类型就要添加
                        clsSectTypeIni = GetSectTypeInif(sNameType, clsSectLib.arrSectTypeInif)
                        ' A library already seen but a new type: the type node is created together
                        ' with its first section.
                        If clsSectTypeIni Is Nothing Then '若为空则新加截面库型号
                            clsSectTypeIni = New clsSectTypeInif
                            clsSectTypeIni.sName = sNameType       '设置截面库型号

                            clsSectNameIni = New clsSectNameInif
                            clsSectNameIni.sName = sNameSect
                            clsSectNameIni.sFilePath = sNameTypeSect
                            clsSectNameIni.image = GetSectNameImage(file.Name)      '设置具体的构件

                            '向数组添加数据
                            clsSectTypeIni.arrSectNameInif.Add(clsSectNameIni)    '设置具体的构件
                            clsSectLib.arrSectTypeInif.Add(clsSectTypeIni)          '设置截面库型号
                        ElseIf clsSectTypeIni Is Nothing = False Then '如果已经有了这个类型则
                            '获得这个类型的构件
                            clsSectNameIni = GetSectNameInif(sNameSect, clsSectTypeIni.arrSectNameInif)
                            ' Sections are matched by the third part only, so any parts after it
                            ' are ignored. "A_B_C_D" and "A_B_C_E" share the section "C", and the
                            ' later file overwrites it in the Else branch.
                            If clsSectNameIni Is Nothing Then
                                clsSectNameIni = New clsSectNameInif
                                clsSectNameIni.sName = sNameSect
                                clsSectNameIni.sFilePath = sNameTypeSect
                                clsSectNameIni.image = GetSectNameImage(file.Name)      '设置具体的构件
                                clsSectTypeIni.arrSectNameInif.Add(clsSectNameIni)    '设置具体的构件
                            Else
                                clsSectNameIni.sName = sNameSect
                                clsSectNameIni.sFilePath = sNameTypeSect
                                clsSectNameIni.image = GetSectNameImage(file.Name)      '设置具体的构件
                            End If  '如果已经有了这个类型则
                        End If

                    End If
                End If
                i = i + 1
            End If
        Next file

        ' The function's result is the count of accepted file names.
        GetSectLibName = i

    End Function
    '==============================================================
    '获取截面库
    '==============================================================
    Private Function GetSectCompInif(ByVal sName As String, ByRef arrLib As ArrayList) As clsSectCompInif
        ' Linear search that returns the first library with the given name, or Nothing when none
        ' matches.
        Dim clsTempCompIniF As clsSectCompInif
        For Each clsTempCompIniF In arrLib
            If clsTempCompIniF.sName = sName Then
                Return clsTempCompIniF
            End If
        Next
        Return Nothing
    End Function
    '==============================================================
    '获取截面库型号
    '==============================================================
    Private Function GetSectTypeInif(ByVal sType As String, ByRef arrLib As ArrayList) As clsSectTypeInif
        ' Linear search for the first type with the given name in one library's type list, or
        ' Nothing.
        Dim clsTempTypeIniF As clsSectTypeInif
        For Each clsTempTypeIniF In arrLib
            If clsTempTypeIniF.sName = sType Then
                Return clsTempTypeIniF
            End If
        Next
        Return Nothing
    End Function
    '==============================================================
    '获取具体的构件
    '==============================================================
    Private Function GetSectNameInif(ByVal sName As String, ByRef arrLib As ArrayList) As clsSectNameInif
        ' Linear search for the first section with the given name in one type's list, or Nothing.
        Dim clsTempNameIniF As clsSectNameInif
        For Each clsTempNameIniF In arrLib
            If clsTempNameIniF.sName = sName Then
                Return clsTempNameIniF
            End If
        Next
        Return Nothing
    End Function
    '==============================================================
    '获取钢型的类型和型号
    '==============================================================
    Private Function GetNameTypeSectLib(ByVal sNTS As String, _
        ByRef sName As String, ByRef sType As String, ByRef sSect As String) As Boolean
        ' Splits the prefix on "_" and returns its first three parts as library, type and section.
        ' The ByRef outputs are set only when there are at least three parts; with fewer, False is
        ' returned and the outputs are left unchanged.
        Dim sSplitName() As String

        sSplitName = sNTS.Split("_")

        If sSplitName.GetLength(0) >= 3 Then
            sName = sSplitName(0)
            sType = sSplitName(1)
            sSect = sSplitName(2)

        Else
            Return False
        End If

        Return True

    End Function
    '==============================================================
    '根据构件文件名称获取构件的名称
    '==============================================================
    Private Function GetCompName(ByVal FileName As String, ByVal CompType As Integer) As String

        ' Returns the text before the first "_n." marker for CompType n from 0 to 8, matching
        ' case-insensitively. For example, "X_Y_Z_8.CLIB" with type 8 finds the marker at position
        ' 6 and returns Mid(1, 5) = "X_Y_Z". A name with no "." at all, a missing marker or an
        ' unknown type gives "".
        Dim lpos As Integer
        Dim Istrlen As Integer

        Istrlen = InStr(FileName, ".", CompareMethod.Text)
        If Istrlen <= 0 Then
            Return ""
        End If

        Select Case CompType
            Case 0
                lpos = InStr(FileName, "_0.", CompareMethod.Text)
                If lpos > 0 Then
                    Return Mid(FileName, 1, lpos - 1)
                End If
            Case 1
                lpos = InStr(FileName, "_1.", CompareMethod.Text)
                If lpos > 0 Then
                    Return Mid(FileName, 1, lpos - 1)
                End If
            Case 2
                lpos = InStr(FileName, "_2.", CompareMethod.Text)
                If lpos > 0 Then
                    Return Mid(FileName, 1, lpos - 1)
                End If
            Case 3
                lpos = InStr(FileName, "_3.", CompareMethod.Text)
                If lpos > 0 Then
                    Return Mid(FileName, 1, lpos - 1)
                End If
            Case 4
                lpos = InStr(FileName, "_4.", CompareMethod.Text)
                If lpos > 0 Then
                    Return Mid(FileName, 1, lpos - 1)
                End If
            Case 5
                lpos = InStr(FileName, "_5.", CompareMethod.Text)
                If lpos > 0 Then
                    Return Mid(FileName, 1, lpos - 1)
                End If
            Case 6
                lpos = InStr(FileName, "_6.", CompareMethod.Text)
                If lpos > 0 Then
                    Return Mid(FileName, 1, lpos - 1)
                End If
            Case 7
                lpos = InStr(FileName, "_7.", CompareMethod.Text)
                If lpos > 0 Then
                    Return Mid(FileName, 1, lpos - 1)
                End If
            Case 8
                lpos = InStr(FileName, "_8.", CompareMethod.Text)
                If lpos > 0 Then
                    Return Mid(FileName, 1, lpos - 1)
                End If
            Case Else
                Return ""

        End Select
        Return ""
    End Function
    ''' <summary>
    ''' Chooses what GetDirOrFile returns: the folder part of a path, or the file name without its
    ''' extension.
    ''' </summary>
    Public Enum DirOrFile
        iDir = 1
        iFile = 2
    End Enum
    ''' <summary>
    ''' Cuts a path at its last separator, treating "/" like "\". It returns "" when there is no
    ''' separator. With iDir it returns everything before that separator, so "D:\Bin\Prog.exe" gives
    ''' "D:\Bin". With iFile it returns the name after the separator, trimmed at the last "." when
    ''' that dot comes after the separator, so the same path gives "Prog".
    ''' </summary>
    Public Function GetDirOrFile(ByVal sDirFile As String, ByVal iType As DirOrFile) As String
        Dim lpos As Integer
        Dim sTemp As String = ""
        Dim ilpos As Integer

        ' Replacing "/" with "\" keeps the string length, so the position found here also indexes
        ' the original string.
        lpos = InStrRev(sDirFile.Replace("/", "\"), "\", -1, CompareMethod.Text)
        If lpos <= 0 Then
            Return ""
        Else
            If iType = DirOrFile.iDir Then
                Return Mid(sDirFile, 1, lpos - 1)
            Else
                sTemp = Mid(sDirFile, lpos + 1, sDirFile.Length - lpos)
                ilpos = InStrRev(sDirFile, ".", -1, CompareMethod.Text)
                ' A dot found only in the folder part, or no dot at all, leaves the file name
                ' whole.
                If ilpos <= lpos Then
                    Return sTemp
                Else
                    Return Mid(sDirFile, lpos + 1, ilpos - lpos - 1)
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Builds the tree, rendering every preview, and then records the preview box's aspect ratio.
    ''' Grid thumbnails are sized from this ratio when a node is selected. The "/" operator does
    ''' floating division, so 200 / 150 gives 1.333.
    ''' </summary>
    Private Sub Frm_SelWallSectLib_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetListTree()
        sngWHScla = CType(pic_ShowSect.Width / pic_ShowSect.Height, Single)
    End Sub

    ''' <summary>
    ''' The dialog closes with OK only once a section is chosen. Setting DialogResult closes a form
    ''' shown modally, and the caller then reads sSelSectLibName.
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
    ''' Cancel closes the dialog without clearing sSelSectLibName.
    ''' </summary>
    Private Sub ButCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

End Class
