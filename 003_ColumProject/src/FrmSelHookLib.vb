Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports ClassGraphics.ClassGraphics


Partial Public Class FrmSelHookLib
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Holds the Tag of the picture box last clicked. Init, InitBrowse and every SetHookLib call
    ''' reset it to empty, so it is empty unless a box on the page now shown has been clicked.
    ''' </summary>
    Public SelHookLibName As String
    ''' <summary>
    ''' Keys are Integers starting at 0 with no gaps (0, 1, 2 …), because SetHookLib looks items up
    ''' as arrHookLib(Index - 1). Init fills the values with library names; InitBrowse fills them
    ''' with the descriptive bitmap names.
    ''' </summary>
    Public arrHookLib As New Hashtable
    ''' <summary>
    ''' Source of the spans for browse mode. InitBrowse reads clsColumSpans from 1 to Count, so this
    ''' collection is indexed from one.
    ''' </summary>
    Public clsColum As New cls_Colum
    ''' <summary>
    ''' True makes OnLoad call Init, which lists every library and lets clicks select one. False
    ''' makes it call InitBrowse, and the click handlers then ignore clicks. Set it before the form
    ''' loads.
    ''' </summary>
    Public blnState As Boolean = True
    ''' <summary>
    ''' Full path of the running assembly, file name included. GetDirOrFile with iDir strips the
    ''' file name to get the folder that holds CompLib and SteelBmp.
    ''' </summary>
    Public sCurExeDir As String = Reflection.Assembly.GetExecutingAssembly.Location
    ''' <summary>
    ''' Chooses which part of a path GetDirOrFile returns: the folder (iDir) or the bare file name
    ''' (iFile).
    ''' </summary>
    Enum DirOrFile
        iDir = 1
        iFile = 2
    End Enum
#Region " Windows 窗体设计器生成的代码 "

    Public Sub New()
        MyBase.New()

        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        '在 InitializeComponent() 调用之后添加任何初始化

    End Sub

#End Region

    ''' <summary>
    ''' Draws a preview of every library found by GetHookLibName into one bitmap the size of
    ''' PictureBox1. Each preview is saved to disk as SteelBmp\&lt;name&gt;_7.bmp, and SetHookLib
    ''' later loads the pages from those files.
    ''' </summary>
    Private Sub Init()
        Dim intTotal As Integer
        intTotal = GetHookLibName()
        Dim bmp As Bitmap = New Bitmap(PictureBox1.Width, PictureBox1.Height)
        Dim g As Graphics = Graphics.FromImage(bmp)
        Try
            Dim Index As Integer
            Dim sHookLibPath, sBmpFilename As String
            SelHookLibName = ""
            For Index = 0 To intTotal - 1
                ' Rebuilds the library path from the stripped name. For example, "Hook_7.CLIB"
                ' became "Hook" in GetCompName, so this gives "<exe folder>\CompLib\Hook_7.CLIB".
                sHookLibPath = GetDirOrFile(sCurExeDir, DirOrFile.iDir) & "\CompLib\" & arrHookLib(Index) & "_7.CLIB"
                ' Refills CShared.NormalElements from the file. The next two steps work on that
                ' list, so they must come after it.
                GetCompLibData(sHookLibPath)
                ' Sets every dynamic text's sDebugText back to its Content, so the library preview
                ' draws without span-specific values.
                ClearDynamicArrayData()
                CShared.DrawAll(g)
                sBmpFilename = GetDirOrFile(sCurExeDir, DirOrFile.iDir) & "\SteelBmp\" & arrHookLib(Index) & "_7.bmp"
                bmp.Save(sBmpFilename, System.Drawing.Imaging.ImageFormat.Bmp)
            Next
            ' The scroll bar has one value per page of four previews, i.e. the total divided by 4
            ' and rounded up. For example, 9 libraries give 9 \ 4 = 2, and 9 Mod 4 = 1 adds one,
            ' so Maximum = 3: page 1 shows items 1–4, page 2 shows 5–8 and page 3 shows 9.
            VScrollBar1.Minimum = 1
            VScrollBar1.Maximum = intTotal \ 4
            If intTotal Mod 4 > 0 Then VScrollBar1.Maximum += 1
            VScrollBar1.Value = 1
            bmp.Dispose()
        Catch ex As Exception
        Finally
            g.Dispose()
            bmp.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Draws one preview per span of clsColum instead of one per library file. Each span names its
    ''' library and carries its own dynamic-text values, which are applied before drawing.
    ''' </summary>
    Private Sub InitBrowse()
        Dim intTotal As Integer
        intTotal = clsColum.clsColumSpans.Count
        Dim bmp As Bitmap = New Bitmap(PictureBox1.Width, PictureBox1.Height)
        Dim g As Graphics = Graphics.FromImage(bmp)
        Try
            Dim Index As Integer
            Dim sHookLibPath, sBmpFilename As String
            Dim sBmpName As String
            Dim sHookLibName As String
            SelHookLibName = ""
            ' arrHookLib is rebuilt here with the bitmap names, so the Tags and labels shown later
            ' are these descriptive names, not library names.
            arrHookLib.Clear()
            For Index = 1 To intTotal
                sHookLibName = CType(clsColum.clsColumSpans.Item(Index), cls_ColumSpan).sHookLibName
                sHookLibPath = GetDirOrFile(sCurExeDir, DirOrFile.iDir) & "\CompLib\" & sHookLibName & "_7.CLIB"
                GetCompLibData(sHookLibPath)
                ' Unlike Init, this writes the span's own values into the dynamic texts, so the
                ' preview shows that span's data.
                SetDynamicArrayData(CType(clsColum.clsColumSpans.Item(Index), cls_ColumSpan).arrDyData)
                CShared.DrawAll(g)
                ' For span 2 using library "Hook" this gives "第 2 跨截面类型,类型名称 Hook". With "_7.bmp"
                ' appended it matches the path SetHookLib builds from the arrHookLib value.
                sBmpName = "第 " & Index.ToString & " 跨截面类型,类型名称 " & sHookLibName
                sBmpFilename = GetDirOrFile(sCurExeDir, DirOrFile.iDir) & "\SteelBmp\" & sBmpName & "_7.bmp"
                ' Index - 1 turns the one-based span number into the zero-based key that
                ' SetHookLib expects.
                arrHookLib.Add(Index - 1, sBmpName)
                bmp.Save(sBmpFilename, System.Drawing.Imaging.ImageFormat.Bmp)
            Next
            VScrollBar1.Minimum = 1
            VScrollBar1.Maximum = intTotal \ 4
            If intTotal Mod 4 > 0 Then VScrollBar1.Maximum += 1
            VScrollBar1.Value = 1
            ' On success both objects are disposed and set to Nothing here, so the Finally checks
            ' skip them. If an exception occurs, Finally disposes whichever objects are still set.
            bmp.Dispose()
            bmp = Nothing
            g.Dispose()
            g = Nothing
        Catch ex As Exception
        Finally
            If g IsNot Nothing Then g.Dispose()
            If bmp IsNot Nothing Then bmp.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Shows page VBar of four previews. All four boxes and labels are cleared first, so on a
    ''' partly filled last page the unused boxes stay blank.
    ''' </summary>
    Public Sub SetHookLib(ByVal VBar As Integer)
        Dim tsum As Integer = arrHookLib.Count
        Dim Index As Integer
        Dim iIndex As Integer
        Dim strImagePath As String
        ' A page number of 0 or below is treated as page 1.
        If VBar <= 0 Then VBar = 1
        ' The old images are disposed before being replaced, because every call creates new
        ' bitmaps through LoadImageCopy.
        If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose()
        If PictureBox2.Image IsNot Nothing Then PictureBox2.Image.Dispose()
        If PictureBox3.Image IsNot Nothing Then PictureBox3.Image.Dispose()
        If PictureBox4.Image IsNot Nothing Then PictureBox4.Image.Dispose()
        PictureBox1.Image = Nothing
        PictureBox2.Image = Nothing
        PictureBox3.Image = Nothing
        PictureBox4.Image = Nothing
        PictureBox1.BorderStyle = BorderStyle.Fixed3D
        PictureBox2.BorderStyle = BorderStyle.Fixed3D
        PictureBox3.BorderStyle = BorderStyle.Fixed3D
        PictureBox4.BorderStyle = BorderStyle.Fixed3D
        PictureBox1.Tag = ""
        PictureBox2.Tag = ""
        PictureBox3.Tag = ""
        PictureBox4.Tag = ""
        Label1.Text = ""
        Label2.Text = ""
        Label3.Text = ""
        Label4.Text = ""
        SelHookLibName = ""
        ' First one-based item of the page. For example, VBar = 3 gives (3 - 1) * 4 + 1 = 9, so
        ' the loop covers 9 to 12. With tsum = 10, only items 9 and 10 are filled, into
        ' PictureBox1 and PictureBox2.
        iIndex = (VBar - 1) * 4 + 1 '起始控件索引值
        For Index = iIndex To iIndex + 3
            If Index <= tsum Then
                ' Index counts from one, but the keys count from zero, hence Index - 1.
                strImagePath = GetDirOrFile(sCurExeDir, DirOrFile.iDir) & "\SteelBmp\" & arrHookLib(Index - 1) & "_7.bmp"
                ' The offset from iIndex picks the box: iIndex goes to PictureBox1, iIndex + 1 to
                ' PictureBox2, and so on.
                Select Case Index
                    Case iIndex
                        PictureBox1.Image = LoadImageCopy(strImagePath)
                        PictureBox1.Tag = arrHookLib(Index - 1)
                        Label1.Text = PictureBox1.Tag
                    Case iIndex + 1
                        PictureBox2.Image = LoadImageCopy(strImagePath)
                        PictureBox2.Tag = arrHookLib(Index - 1)
                        Label2.Text = PictureBox2.Tag
                    Case iIndex + 2
                        PictureBox3.Image = LoadImageCopy(strImagePath)
                        PictureBox3.Tag = arrHookLib(Index - 1)
                        Label3.Text = PictureBox3.Tag
                    Case iIndex + 3
                        PictureBox4.Image = LoadImageCopy(strImagePath)
                        PictureBox4.Tag = arrHookLib(Index - 1)
                        Label4.Text = PictureBox4.Tag
                End Select
            End If
        Next
    End Sub

    ''' <summary>
    ''' Image.FromFile keeps its file locked while the image exists. Copying it into a new Bitmap
    ''' and disposing the original in Using frees the file, so a later Init or InitBrowse can
    ''' overwrite it.
    ''' </summary>
    Private Function LoadImageCopy(ByVal sPath As String) As Image
        Using img As Image = Image.FromFile(sPath)
            Return New Bitmap(img)
        End Using
    End Function

    ''' <summary>
    ''' Scans CompLib for *.CLIB files and keeps only those that give a name for type 7, keyed 0, 1,
    ''' 2 … in GetFiles order. Returns how many were kept. A rejected file uses up no key, so the
    ''' keys stay gap-free.
    ''' </summary>
    Private Function GetHookLibName() As Integer
        Dim sourceDir As New System.IO.DirectoryInfo(GetDirOrFile(sCurExeDir, DirOrFile.iDir) & "\CompLib")
        Dim d As FileInfo
        Dim intTotal As Integer = 0
        arrHookLib.Clear()
        Dim strCompName As String
        For Each d In sourceDir.GetFiles("*.CLIB")
            strCompName = GetCompName(d.Name, 7)
            If strCompName.Length > 0 Then
                arrHookLib.Add(intTotal, strCompName)
                intTotal += 1
            End If
        Next
        Return intTotal
    End Function

    ''' <summary>
    ''' Returns the part of FileName before the first "_&lt;CompType&gt;" for CompType 0 to 7. It
    ''' returns empty when there is no dot, when the marker is missing, or when CompType is outside
    ''' 0 to 7. For example, "Hook_7.CLIB" with type 7 finds "_7" at position 5, and Mid(FileName,
    ''' 1, 4) gives "Hook". A name starting with "_7" gives an empty result, which GetHookLibName
    ''' skips.
    ''' </summary>
    Private Function GetCompName(ByVal FileName As String, ByVal CompType As Integer) As String
        Dim Pos As Integer = InStr(FileName, ".", CompareMethod.Text)
        If Pos <= 0 Then
            Return ""
        End If
        Select Case CompType
            Case 0
                Pos = InStr(FileName, "_0", CompareMethod.Text)
                If Pos > 0 Then Return Mid(FileName, 1, Pos - 1)
            Case 1
                Pos = InStr(FileName, "_1", CompareMethod.Text)
                If Pos > 0 Then Return Mid(FileName, 1, Pos - 1)
            Case 2
                Pos = InStr(FileName, "_2", CompareMethod.Text)
                If Pos > 0 Then Return Mid(FileName, 1, Pos - 1)
            Case 3
                Pos = InStr(FileName, "_3", CompareMethod.Text)
                If Pos > 0 Then Return Mid(FileName, 1, Pos - 1)
            Case 4
                Pos = InStr(FileName, "_4", CompareMethod.Text)
                If Pos > 0 Then Return Mid(FileName, 1, Pos - 1)
            Case 5
                Pos = InStr(FileName, "_5", CompareMethod.Text)
                If Pos > 0 Then Return Mid(FileName, 1, Pos - 1)
            Case 6
                Pos = InStr(FileName, "_6", CompareMethod.Text)
                If Pos > 0 Then Return Mid(FileName, 1, Pos - 1)
            Case 7
                Pos = InStr(FileName, "_7", CompareMethod.Text)
                If Pos > 0 Then Return Mid(FileName, 1, Pos - 1)
            Case Else
                Return ""
        End Select
        Return ""
    End Function

    ''' <summary>
    ''' Deserializes an ArrayList of drawing elements, builds the graphics path of each recognised
    ''' element and loads those elements into CShared.NormalElements. Returns True on success, or
    ''' False after a message box if anything throws. A Nothing path or a missing file returns False
    ''' at once and leaves NormalElements unchanged, so the elements loaded before stay in place.
    ''' </summary>
    Private Function GetCompLibData(ByVal sCompPath As String) As Boolean
        Dim arr As New ArrayList
        Dim bln As Boolean = False
        Try
            If sCompPath Is Nothing Then Exit Function
            If Dir(sCompPath) = "" Then Exit Function
            '打开一个外部文件进行二进制反序列化
            Dim fs As FileStream = File.OpenRead(sCompPath)
            Try
                fs.Seek(0, SeekOrigin.Begin)

                Dim bf As BinaryFormatter = New BinaryFormatter
                ' During deserialization, types are looked up through SteelProject.CLibBinder.
                bf.Binder = New SteelProject.CLibBinder
                arr = bf.Deserialize(fs)
            Finally
                fs.Close()
            End Try

            Dim Index As Integer = 0
            Dim Index2 As Integer
            Dim objTemp
            ' The shared list is cleared only after the file has been deserialized, so a failed
            ' read leaves it unchanged.
            CShared.NormalElements.Clear()
            CShared.blnDrawState = True
            For Index2 = 0 To arr.Count - 1
                bln = False
                ' The tests use Is GetType, which matches the exact type only, so subclasses are
                ' not matched. bln records whether the item matched one of the eleven types; items
                ' that match none are left out of NormalElements.
                If arr.Item(Index2).GetType Is GetType(CLine) Then CreateLineGrapPath(arr.Item(Index2)) : bln = True
                If arr.Item(Index2).GetType Is GetType(CCurve) Then CreateCurveGrapPath(arr.Item(Index2)) : bln = True
                If arr.Item(Index2).GetType Is GetType(CDynamicText) Then CreateDynamicGrapPath(arr.Item(Index2)) : bln = True
                If arr.Item(Index2).GetType Is GetType(CCircle) Then CreateCircleGrapPath(arr.Item(Index2)) : bln = True
                If arr.Item(Index2).GetType Is GetType(cArc) Then CreateArcGrapPath(arr.Item(Index2)) : bln = True
                If arr.Item(Index2).GetType Is GetType(CPolygon) Then CreatePolygonGrapPath(arr.Item(Index2)) : bln = True
                If arr.Item(Index2).GetType Is GetType(CRectangle) Then CreateRectangleGrapPath(arr.Item(Index2)) : bln = True
                If arr.Item(Index2).GetType Is GetType(CRoundRect) Then CreateRoundRectGrapPath(arr.Item(Index2)) : bln = True
                If arr.Item(Index2).GetType Is GetType(CSolidCir) Then CreateSolidCirGrapPath(arr.Item(Index2)) : bln = True
                If arr.Item(Index2).GetType Is GetType(CSolidRect) Then CreateSolidRectGrapPath(arr.Item(Index2)) : bln = True
                If arr.Item(Index2).GetType Is GetType(CStaticText) Then CreateStaticTextGrapPath(arr.Item(Index2)) : bln = True
                If bln = True Then
                    objTemp = New Object
                    objTemp = arr.Item(Index2)
                    ' The element whose path was just built goes into the shared list that
                    ' CShared.DrawAll draws.
                    CShared.NormalElements.Add(objTemp)
                    objTemp = Nothing
                End If
            Next

            GetCompLibData = True
        Catch ex As Exception
            MsgBox("读取构件数据库时候发生未知错误,你检查构件库版本是否正确!", MsgBoxStyle.Critical, "错误")
            GetCompLibData = False
        End Try
    End Function

    ''' <summary>
    ''' Each Create…GrapPath helper only calls the element's own CreateGrapPath. None of them
    ''' reassigns its ByRef parameter.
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

    '1----------返回程序的执行路径 2------返回文件名称
    Public Function GetDirOrFile(ByVal sDirFile As String, ByVal iType As DirOrFile) As String
        ' Returns the folder or the bare file name of a path, treating "/" and "\" alike. For
        ' "C:\App\bin\Colum.exe" the last "\" is at 11: iDir gives "C:\App\bin", and iFile finds
        ' "." at 17 and gives Mid(sDirFile, 12, 5) = "Colum". A name with no dot after the last
        ' slash is returned whole. A path with no slash gives "".
        GetDirOrFile = ""
        Dim Index As Integer
        Index = InStrRev(sDirFile.Replace("/", "\"), "\", -1, CompareMethod.Text)
        If Index <= 0 Then
            GetDirOrFile = ""
            Exit Function
        End If
        If iType = DirOrFile.iDir Then
            GetDirOrFile = Microsoft.VisualBasic.Mid(sDirFile, 1, Index - 1)
        Else
            Dim Index2 As Integer
            Dim strFileName As String
            strFileName = Mid(sDirFile, Index + 1, sDirFile.Length - Index)
            Index2 = InStrRev(sDirFile, ".", -1, CompareMethod.Text)
            If Index2 <= Index Then
                GetDirOrFile = strFileName
                Exit Function
            Else
                GetDirOrFile = Mid(sDirFile, Index + 1, Index2 - Index - 1)
                Exit Function
            End If
        End If

    End Function

    ''' <summary>
    ''' Each scroll step shows the matching page of four previews.
    ''' </summary>
    Private Sub VScrollBar1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VScrollBar1.ValueChanged
        SetHookLib(VScrollBar1.Value)
    End Sub

    ''' <summary>
    ''' The previews and arrHookLib must be built before page 1 is shown, because SetHookLib reads
    ''' both.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        If blnState = True Then
            Call Init()
        Else
            Call InitBrowse()
        End If
        SetHookLib(1)
    End Sub

    ''' <summary>
    ''' The clicked box gets a single border while the others return to 3D, and its Tag becomes the
    ''' selection. An empty box has Tag "", so clicking it clears the selection.
    ''' </summary>
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        If blnState = False Then Exit Sub
        PictureBox1.BorderStyle = BorderStyle.FixedSingle
        PictureBox2.BorderStyle = BorderStyle.Fixed3D
        PictureBox3.BorderStyle = BorderStyle.Fixed3D
        PictureBox4.BorderStyle = BorderStyle.Fixed3D
        SelHookLibName = PictureBox1.Tag
    End Sub

    Private Sub PictureBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox2.Click
        If blnState = False Then Exit Sub
        PictureBox1.BorderStyle = BorderStyle.Fixed3D
        PictureBox2.BorderStyle = BorderStyle.FixedSingle
        PictureBox3.BorderStyle = BorderStyle.Fixed3D
        PictureBox4.BorderStyle = BorderStyle.Fixed3D
        SelHookLibName = PictureBox2.Tag
    End Sub

    Private Sub PictureBox3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox3.Click
        If blnState = False Then Exit Sub
        PictureBox1.BorderStyle = BorderStyle.Fixed3D
        PictureBox2.BorderStyle = BorderStyle.Fixed3D
        PictureBox3.BorderStyle = BorderStyle.FixedSingle
        PictureBox4.BorderStyle = BorderStyle.Fixed3D
        SelHookLibName = PictureBox3.Tag
    End Sub

    Private Sub PictureBox4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox4.Click
        If blnState = False Then Exit Sub
        PictureBox1.BorderStyle = BorderStyle.Fixed3D
        PictureBox2.BorderStyle = BorderStyle.Fixed3D
        PictureBox3.BorderStyle = BorderStyle.Fixed3D
        PictureBox4.BorderStyle = BorderStyle.FixedSingle
        SelHookLibName = PictureBox4.Tag
    End Sub

    ''' <summary>
    ''' Goes through every element in CShared.NormalElements and copies Content into sDebugText for
    ''' each one that is exactly a CDynamicText.
    ''' </summary>
    Public Function ClearDynamicArrayData()
        Dim Index As Object
        For Index = 0 To CShared.NormalElements.Count - 1
            If CShared.NormalElements.Item(Index).GetType Is GetType(CDynamicText) Then
                CType(CShared.NormalElements.Item(Index), CDynamicText).sDebugText = CType(CShared.NormalElements.Item(Index), CDynamicText).Content
            End If
        Next
    End Function

    ''' <summary>
    ''' For each dynamic text whose sName is a key in arrDyData, sets sDebugText to the stored
    ''' value. Texts without a matching key keep their current sDebugText. The changes reach the
    ''' drawn elements because GetDynamicArrayList holds the same element objects.
    ''' </summary>
    Public Function SetDynamicArrayData(ByVal arrDyData As Hashtable)
        Dim arr As ArrayList = GetDynamicArrayList()
        Dim Index As Integer
        Dim sValue As String
        Dim sName As String

        For Index = 0 To arr.Count - 1
            sName = CType(arr(Index), CDynamicText).sName
            If arrDyData.Contains(sName) = True Then
                sValue = arrDyData.Item(sName)
                CType(arr(Index), CDynamicText).sDebugText = sValue
            End If
        Next
    End Function

    ''' <summary>
    ''' Collects, in order, the elements of CShared.NormalElements whose type is exactly
    ''' CDynamicText.
    ''' </summary>
    Public Function GetDynamicArrayList() As ArrayList
        Dim Index As Object
        Dim arr As New ArrayList
        Dim Content As CDynamicText
        For Index = 0 To CShared.NormalElements.Count - 1
            If CShared.NormalElements.Item(Index).GetType Is GetType(CDynamicText) Then
                Content = New CDynamicText
                Content = CShared.NormalElements.Item(Index)
                arr.Add(Content)
                Content = Nothing
            End If
        Next
        Return arr
    End Function

End Class
