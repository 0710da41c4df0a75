Option Compare Text
Option Strict Off
Option Explicit On 
Imports System.IO
Imports ClassGraphics.ClassGraphics
''' <summary>
''' Form that turns component-library files into preview bitmaps and shows them four per page, with
''' a vertical scrollbar choosing the page. With blnState True it lists every library in CompLib and
''' lets the user pick one. With it False it shows one image per span of clsWall and ignores clicks.
''' </summary>
Public Class FrmSelSectLib
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Holds the Tag of the last clicked picture box. It is reset to "" by Init, InitBrowse and
    ''' every page change, so it only reflects a click made on the page now shown.
    ''' </summary>
    Public SelSectLibName As String
    ''' <summary>
    ''' Selects the result of GetDirOrFile: iDir gives the directory part, iFile gives the file name
    ''' without its extension.
    ''' </summary>
    Public Enum DirOrFile
        iDir = 1
        iFile = 2
    End Enum
    ''' <summary>
    ''' Keys are contiguous zero-based integers in both modes. Each value is used both as the bitmap
    ''' file name stem under SteelBmp and as the caption under its picture box, so the two must stay
    ''' in step.
    ''' </summary>
    Public arrSectLib As New Hashtable 'arrSectLib(构件库编号)=构件库名称
    Public clsWall As New cls_Wall
    ''' <summary>
    ''' Must be set before the form loads. OnLoad reads it to choose Init or InitBrowse, and the
    ''' click handlers read it to allow or ignore selection.
    ''' </summary>
    Public blnState As Boolean = True
    ''' <summary>
    ''' Full path of the running assembly, including its file name. Every path here is built from
    ''' GetDirOrFile(sCurExeDir, iDir), which strips that name.
    ''' </summary>
    Public sCurExeDir As String = Reflection.Assembly.GetExecutingAssembly().Location
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Renders every library found by GetSectLibName. For each one it loads its elements into
    ''' CShared.NormalElements, resets dynamic texts to their stored content, and draws them onto
    ''' one shared bitmap. It then saves that bitmap as SteelBmp\&lt;name&gt;_8.bmp, the exact path
    ''' SetSectLib later loads.
    ''' </summary>
    Private Sub Init()
        Dim j As Integer
        Dim SectLibNum As Integer = GetSectLibName()
        Dim FileName As String
        ' The bitmap is sized to PictureBox1, so the saved previews match the size of the display
        ' boxes.
        Dim aBitmap As New Bitmap(Me.PictureBox1.Width, Me.PictureBox1.Height)
        Dim objGraphics As Graphics = Graphics.FromImage(aBitmap)
        Try
            SelSectLibName = ""
            For j = 0 To SectLibNum - 1
                FileName = GetDirOrFile(sCurExeDir, DirOrFile.iDir) + "\CompLib\" + arrSectLib(j) + "_8.CLIB"
                GetCompLibData(FileName)
                ' Must run after GetCompLibData has refilled NormalElements, because it only
                ' touches the elements that are loaded at that moment.
                ClearDynamicArrayData()
                CShared.DrawAll(objGraphics)
                FileName = GetDirOrFile(sCurExeDir, DirOrFile.iDir) + "\SteelBmp\" + arrSectLib(j) + "_8.bmp"
                aBitmap.Save(FileName, Imaging.ImageFormat.Bmp)
            Next
            VScrollBar1.Minimum = 1
            ' Page count is the ceiling of SectLibNum / 4. For example, 9 libraries give 9 \ 4 =
            ' 2, and 9 Mod 4 = 1 adds one more, so the pages run 1 to 3.
            VScrollBar1.Maximum = SectLibNum \ 4
            If SectLibNum Mod 4 > 0 Then VScrollBar1.Maximum += 1
            VScrollBar1.Value = VScrollBar1.Minimum
        Catch ex As Exception
            MsgBox("生成构件库图片时发生错误:" & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OKOnly, "错误")
        Finally
            objGraphics.Dispose()
            aBitmap.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Browse mode: one preview per span in clsWall.clsWallSpans, read with keys 1 to Count. Each
    ''' span names its library and carries its own dynamic text values, which are applied after
    ''' loading and before drawing.
    ''' </summary>
    Private Sub InitBrowse()
        Dim j As Integer
        Dim SectLibNum As Integer = clsWall.clsWallSpans.Count
        Dim FileName, FileNameSave, FileContent As String
        Dim aBitmap As New Bitmap(Me.PictureBox1.Width, Me.PictureBox1.Height)
        Dim objGraphics As Graphics = Graphics.FromImage(aBitmap)
        Try
            SelSectLibName = ""
            arrSectLib.Clear()
            For j = 1 To SectLibNum
                FileContent = CType(clsWall.clsWallSpans(j), cls_WallSpan).sSectLibName
                FileName = GetDirOrFile(sCurExeDir, DirOrFile.iDir) & "\CompLib\" + FileContent + "_8.CLIB"
                GetCompLibData(FileName)
                ' Applied after GetCompLibData so the span's values land on the freshly loaded
                ' dynamic texts rather than on the previous span's.
                SetDynamicArrayData(CType(clsWall.clsWallSpans(j), cls_WallSpan).arrDyData)
                CShared.DrawAll(objGraphics)
                ' FileContent is reused here as the descriptive caption. The same string becomes
                ' the bitmap file name and the arrSectLib value, which lets SetSectLib rebuild the
                ' path from the caption alone.
                FileContent = "第 " & j.ToString & " 跨截面类型,类型名称 " & FileContent
                FileNameSave = GetDirOrFile(sCurExeDir, DirOrFile.iDir) & "\SteelBmp\" + FileContent + "_8.bmp"
                ' Stored with key j - 1 so browse mode uses the same zero-based keys as
                ' GetSectLibName.
                arrSectLib.Add(j - 1, FileContent)
                aBitmap.Save(FileNameSave, Imaging.ImageFormat.Bmp)
            Next
            VScrollBar1.Minimum = 1
            VScrollBar1.Maximum = SectLibNum \ 4
            If SectLibNum Mod 4 > 0 Then VScrollBar1.Maximum += 1
            VScrollBar1.Value = VScrollBar1.Minimum
        Catch ex As Exception
            MsgBox("生成截面图片时发生错误:" & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OKOnly, "错误")
        Finally
            objGraphics.Dispose()
            objGraphics = Nothing
            aBitmap.Dispose()
            aBitmap = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Shows page VBar, where page p covers 1-based items (p-1)*4+1 to (p-1)*4+4, read from
    ''' arrSectLib with key i - 1. For example, VBar = 2 shows keys 4 to 7. Boxes past the last item
    ''' keep no image and an empty Tag, so clicking them yields "".
    ''' </summary>
    Overloads Sub SetSectLib(ByVal VBar As Integer)
        Dim i As Integer
        Dim ArrayCount As Integer = arrSectLib.Count
        If VBar <= 0 Then VBar = 1
        ' The old images are disposed before being replaced so each page change does not leave
        ' bitmaps undisposed.
        If Not PictureBox1.Image Is Nothing Then PictureBox1.Image.Dispose()
        PictureBox1.Image = Nothing
        If Not PictureBox2.Image Is Nothing Then PictureBox2.Image.Dispose()
        PictureBox2.Image = Nothing
        If Not PictureBox3.Image Is Nothing Then PictureBox3.Image.Dispose()
        PictureBox3.Image = Nothing
        If Not PictureBox4.Image Is Nothing Then PictureBox4.Image.Dispose()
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
        ' The highlight is reset by the lines above, so the selection is cleared too, to keep
        ' SelSectLibName from naming a box that is no longer marked.
        SelSectLibName = ""
        Dim BmpStr As String
        For i = (VBar - 1) * 4 + 1 To (VBar - 1) * 4 + 4
            If i <= ArrayCount Then
                BmpStr = GetDirOrFile(sCurExeDir, DirOrFile.iDir) + "\SteelBmp\" + arrSectLib(i - 1) + "_8.bmp"
                If (VBar - 1) * 4 + 1 = i Then
                    PictureBox1.Image = LoadBmp(BmpStr)
                    PictureBox1.Tag = arrSectLib(i - 1)
                    Label1.Text = PictureBox1.Tag
                End If
                If (VBar - 1) * 4 + 2 = i Then
                    PictureBox2.Image = LoadBmp(BmpStr)
                    PictureBox2.Tag = arrSectLib(i - 1)
                    Label2.Text = PictureBox2.Tag
                End If
                If (VBar - 1) * 4 + 3 = i Then
                    PictureBox3.Image = LoadBmp(BmpStr)
                    PictureBox3.Tag = arrSectLib(i - 1)
                    Label3.Text = PictureBox3.Tag
                End If
                If (VBar - 1) * 4 + 4 = i Then
                    PictureBox4.Image = LoadBmp(BmpStr)
                    PictureBox4.Tag = arrSectLib(i - 1)
                    Label4.Text = PictureBox4.Tag
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Image.FromFile keeps its file locked while the image lives. Copying into a new Bitmap and
    ''' disposing the original releases the file, so a later Init or InitBrowse can overwrite the
    ''' same bmp.
    ''' </summary>
    Private Function LoadBmp(ByVal sPath As String) As Image
        Using img As Image = Image.FromFile(sPath)
            Return New Bitmap(img)
        End Using
    End Function
    ''' <summary>
    ''' Refills arrSectLib with the names of CompLib\*.CLIB files that contain "_8" and returns how
    ''' many were kept. ik only advances on a match, so the keys stay contiguous from 0 even when
    ''' files are skipped.
    ''' </summary>
    Private Function GetSectLibName() As Integer
        Dim fileItem As FileInfo
        Dim dirInfo As New DirectoryInfo(GetDirOrFile(sCurExeDir, DirOrFile.iDir) & "\CompLib")
        Dim ik As Integer = 0
        Dim ss As String
        arrSectLib.Clear()
        For Each fileItem In dirInfo.GetFiles("*.CLIB")
            ss = GetCompName(fileItem.Name, 8)
            If ss.Length > 0 Then
                arrSectLib.Add(ik, ss)
                ik += 1
            End If
        Next
        Return ik
    End Function
    ''' <summary>
    ''' Returns the text before the first "_&lt;CompType&gt;" in the name, or "" when there is no
    ''' dot, no such marker, or CompType is outside 0 to 8. For example, "Box_8.CLIB" with CompType
    ''' 8 gives k = 4, so the result is "Box".
    ''' </summary>
    Private Function GetCompName(ByVal FileName As String, ByVal CompType As Integer) As String
        Dim k As Integer
        Dim n As Integer = InStr(FileName, ".")
        If n <= 0 Then
            GetCompName = ""
            Exit Function
        End If
        Select Case CompType
            Case 0
                k = InStr(FileName, "_0")
                If k > 0 Then
                    GetCompName = Mid(FileName, 1, k - 1)
                    Exit Function
                End If
            Case 1
                k = InStr(FileName, "_1")
                If k > 0 Then
                    GetCompName = Mid(FileName, 1, k - 1)
                    Exit Function
                End If
            Case 2
                k = InStr(FileName, "_2")
                If k > 0 Then
                    GetCompName = Mid(FileName, 1, k - 1)
                    Exit Function
                End If
            Case 3
                k = InStr(FileName, "_3")
                If k > 0 Then
                    GetCompName = Mid(FileName, 1, k - 1)
                    Exit Function
                End If
            Case 4
                k = InStr(FileName, "_4")
                If k > 0 Then
                    GetCompName = Mid(FileName, 1, k - 1)
                    Exit Function
                End If
            Case 5
                k = InStr(FileName, "_5")
                If k > 0 Then
                    GetCompName = Mid(FileName, 1, k - 1)
                    Exit Function
                End If
            Case 6
                k = InStr(FileName, "_6")
                If k > 0 Then
                    GetCompName = Mid(FileName, 1, k - 1)
                    Exit Function
                End If
            Case 7
                k = InStr(FileName, "_7")
                If k > 0 Then
                    GetCompName = Mid(FileName, 1, k - 1)
                    Exit Function
                End If
            Case 8
                k = InStr(FileName, "_8")
                If k > 0 Then
                    GetCompName = Mid(FileName, 1, k - 1)
                    Exit Function
                End If
            Case Else:
                GetCompName = ""
                Exit Function
        End Select
        GetCompName = ""
    End Function
    ''' <summary>
    ''' Loads a .CLIB file, which holds a serialized ArrayList, into CShared.NormalElements, keeping
    ''' only the recognised drawing element types after building each one's graphics path. It
    ''' returns True on success and False after showing a message on any error. For a Nothing path
    ''' or a missing file it returns the default False without touching NormalElements.
    ''' </summary>
    Private Function GetCompLibData(ByVal sCompPath As String) As Boolean
        Dim arrCompList As ArrayList = New ArrayList
        Dim blnAdd As Boolean = False
        Dim fs As System.IO.FileStream
        Try
            If sCompPath Is Nothing Then Exit Function
            ' Dir returns "" when no file matches the path.
            If Dir(sCompPath) = "" Then Exit Function
            fs = File.OpenRead(sCompPath)
            Try
                fs.Seek(0, SeekOrigin.Begin)
                Dim bf As System.Runtime.Serialization.Formatters.Binary.BinaryFormatter = New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
                ' The binder controls which types the stored objects are resolved to during
                ' deserialisation.
                bf.Binder = New SteelProject.CLibBinder
                arrCompList = CType(bf.Deserialize(fs), ArrayList)
            Finally
                fs.Close()
            End Try
            Dim k As Integer = 0
            Dim j As Integer
            ' Cleared only after the file has been read successfully, so a read error leaves the
            ' elements as they were.
            CShared.NormalElements.Clear()
            CShared.blnDrawState = True
            For j = 0 To arrCompList.Count - 1
                blnAdd = False
                ' The test is an exact type match, so an element of any type not listed below,
                ' including a derived type, is dropped from NormalElements.
                If arrCompList.Item(j).GetType Is GetType(CLine) Then
                    CreateLineGrapPath(arrCompList.Item(j))
                    blnAdd = True
                End If
                If arrCompList.Item(j).GetType Is GetType(CCurve) Then
                    CreateCurveGrapPath(arrCompList.Item(j))
                    blnAdd = True
                End If
                If arrCompList.Item(j).GetType Is GetType(CDynamicText) Then
                    CreateDynamicGrapPath(arrCompList.Item(j))
                    blnAdd = True
                End If
                If arrCompList.Item(j).GetType Is GetType(CCircle) Then
                    CreateCircleGrapPath(arrCompList.Item(j))
                    blnAdd = True
                End If
                If arrCompList.Item(j).GetType Is GetType(cArc) Then
                    CreateArcGrapPath(arrCompList.Item(j))
                    blnAdd = True
                End If
                If arrCompList.Item(j).GetType Is GetType(CPolygon) Then
                    CreatePolygonGrapPath(arrCompList.Item(j))
                    blnAdd = True
                End If
                If arrCompList.Item(j).GetType Is GetType(CRectangle) Then
                    CreateRectangleGrapPath(arrCompList.Item(j))
                    blnAdd = True
                End If
                If arrCompList.Item(j).GetType Is GetType(CRoundRect) Then
                    CreateRoundRectGrapPath(arrCompList.Item(j))
                    blnAdd = True
                End If
                If arrCompList.Item(j).GetType Is GetType(CSolidCir) Then
                    CreateSolidCirGrapPath(arrCompList.Item(j))
                    blnAdd = True
                End If
                If arrCompList.Item(j).GetType Is GetType(CSolidRect) Then
                    CreateSolidRectGrapPath(arrCompList.Item(j))
                    blnAdd = True
                End If
                If arrCompList.Item(j).GetType Is GetType(CStaticText) Then
                    CreateStaticTextGrapPath(arrCompList.Item(j))
                    blnAdd = True
                End If
                If blnAdd = True Then
                    Dim objAddItem As New Object()
                    objAddItem = arrCompList.Item(j)
                    CShared.NormalElements.Add(objAddItem)
                    objAddItem = Nothing
                End If
            Next
            GetCompLibData = True
        Catch ex As Exception
            MsgBox("读取构件数据库时候发生未知错误,你检查构件库版本是否正确!", MsgBoxStyle.Critical + MsgBoxStyle.OKOnly, "错误")
            If Not fs Is Nothing Then fs.Close()
            GetCompLibData = False
        End Try
    End Function
    ''' <summary>
    ''' Each of these helpers receives an untyped list item from GetCompLibData. Under Option Strict
    ''' Off it is converted to the parameter type at run time, then the element builds its own
    ''' graphics path before it is added for drawing.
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
    ''' Splits a path at its last backslash and returns "" when there is none. For example,
    ''' "D:\Bin\Tool.exe" gives "D:\Bin" for iDir. For iFile it gives "Tool" when the last dot
    ''' follows the last backslash, and otherwise the whole name after the backslash.
    ''' </summary>
    Public Function GetDirOrFile(ByVal sDirFile As String, ByVal iType As DirOrFile) As String
        Dim sTemp As String = ""
        Dim i As Integer = InStrRev(sDirFile, "\")
        If i <= 0 Then
            GetDirOrFile = ""
            Exit Function
        End If
        If iType = DirOrFile.iDir Then
            GetDirOrFile = Mid(sDirFile, 1, i - 1)
            Exit Function
        Else
            sTemp = Mid(sDirFile, i + 1, sDirFile.Length - i)
            Dim k As Integer = InStrRev(sDirFile, ".")
            If k <= i Then
                GetDirOrFile = sTemp
                Exit Function
            End If
            GetDirOrFile = Mid(sDirFile, i + 1, k - i - 1)
        End If
    End Function
    ''' <summary>
    ''' Scrolling shows the page whose number is the new scrollbar value.
    ''' </summary>
    Private Sub VScrollBar1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VScrollBar1.ValueChanged
        SetSectLib(VScrollBar1.Value)
    End Sub
    ''' <summary>
    ''' The caller sets blnState, and for browse mode clsWall, before showing the form. The previews
    ''' are generated and written to disk before the first page is displayed.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        If blnState = True Then
            Call Init()
        Else
            Call InitBrowse()
        End If
        SetSectLib(1)
    End Sub
    ''' <summary>
    ''' Selection only works in library mode. The clicked box gets a single border while the other
    ''' three are reset to 3D, and its Tag, the library name, becomes SelSectLibName. The other
    ''' three click handlers follow the same pattern.
    ''' </summary>
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        If Not blnState = True Then Exit Sub
        PictureBox1.BorderStyle = BorderStyle.FixedSingle
        PictureBox2.BorderStyle = BorderStyle.Fixed3D
        PictureBox3.BorderStyle = BorderStyle.Fixed3D
        PictureBox4.BorderStyle = BorderStyle.Fixed3D
        SelSectLibName = PictureBox1.Tag
    End Sub
    Private Sub PictureBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox2.Click
        If Not blnState = True Then Exit Sub
        PictureBox1.BorderStyle = BorderStyle.Fixed3D
        PictureBox2.BorderStyle = BorderStyle.FixedSingle
        PictureBox3.BorderStyle = BorderStyle.Fixed3D
        PictureBox4.BorderStyle = BorderStyle.Fixed3D
        SelSectLibName = PictureBox2.Tag
    End Sub
    Private Sub PictureBox3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox3.Click
        If Not blnState = True Then Exit Sub
        PictureBox1.BorderStyle = BorderStyle.Fixed3D
        PictureBox2.BorderStyle = BorderStyle.Fixed3D
        PictureBox3.BorderStyle = BorderStyle.FixedSingle
        PictureBox4.BorderStyle = BorderStyle.Fixed3D
        SelSectLibName = PictureBox3.Tag
    End Sub
    Private Sub PictureBox4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox4.Click
        If Not blnState = True Then Exit Sub
        PictureBox1.BorderStyle = BorderStyle.Fixed3D
        PictureBox2.BorderStyle = BorderStyle.Fixed3D
        PictureBox3.BorderStyle = BorderStyle.Fixed3D
        PictureBox4.BorderStyle = BorderStyle.FixedSingle
        SelSectLibName = PictureBox4.Tag
    End Sub
    ''' <summary>
    ''' In library mode there is no span data, so each dynamic text shows its stored Content as its
    ''' drawn text.
    ''' </summary>
    Function ClearDynamicArrayData()
        Dim i
        For i = 0 To CShared.NormalElements.Count - 1
            If CShared.NormalElements.Item(i).GetType Is GetType(CDynamicText) Then
                CType(CShared.NormalElements.Item(i), CDynamicText).sDebugText = CType(CShared.NormalElements.Item(i), CDynamicText).Content
            End If
        Next
    End Function
    ''' <summary>
    ''' Matches each loaded dynamic text by sName against the span's table. A name that is absent
    ''' from the table leaves that text's sDebugText unchanged.
    ''' </summary>
    Function SetDynamicArrayData(ByVal arrDyData As Hashtable)
        Dim arr As ArrayList = GetDynamicArrayList()
        Dim i As Integer
        Dim ss, sTagName As String
        For i = 0 To arr.Count - 1
            sTagName = CType(arr(i), CDynamicText).sName
            If arrDyData.Contains(sTagName) Then
                ss = arrDyData(sTagName)
                CType(arr(i), CDynamicText).sDebugText = ss
            End If
        Next
    End Function
    ''' <summary>
    ''' Gathers the CDynamicText items currently in CShared.NormalElements, in list order, so
    ''' SetDynamicArrayData can assign their texts. The New on each pass is replaced at once by the
    ''' list item.
    ''' </summary>
    Function GetDynamicArrayList() As ArrayList
        Dim arr As New ArrayList
        Dim mDText As CDynamicText
        Dim i
        For i = 0 To CShared.NormalElements.Count - 1
            If CShared.NormalElements.Item(i).GetType Is GetType(CDynamicText) Then
                mDText = New CDynamicText
                mDText = CShared.NormalElements.Item(i)
                arr.Add(mDText)
                mDText = Nothing
            End If
        Next
        Return arr
    End Function
End Class
