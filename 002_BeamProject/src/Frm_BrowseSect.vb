Option Strict Off
Option Explicit On
Imports CompEditControl
''' <summary>
''' Form that lists every span of the beam in clsBeamInfor as a section thumbnail with a caption in
''' cfgSectLib. It previews the selected span's section in CtlCompEdit and shows up to 16 hook slots
''' for editing that span's hook list. Each slot is a SteelControlN with a count box HK1NumTxtN and
''' a label GenShu1LabN. Edits are written straight into the BeamSpanClass objects, and the editing
''' handlers raise beChange to 1.
''' </summary>
Public Class Frm_BrowseSect
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Helper bound to CtlCompEdit on Load; it draws the selected span's hook library and dynamic
    ''' values into the preview.
    ''' </summary>
    Private clsHookLib As New cls_HookLib
    ''' <summary>
    ''' Must be assigned before the form loads, because Load builds the grid at once from iBeamSpans
    ''' and clsBeamSpans, which is indexed from 1 to iBeamSpans.
    ''' </summary>
    Public clsBeamInfor As BeamClass
    ''' <summary>
    ''' Thumbnail size in pixels, used as the width of the single grid column and the height of each
    ''' image row; every section drawing is scaled into this box.
    ''' </summary>
    Dim cfgCellW As Integer = 200
    Dim cfgCellH As Integer = 150
    ''' <summary>
    ''' Holds one clsSectNameInif per span whose library loaded: the thumbnail, its grid row index
    ''' (in sName) and its span number (in sFilePath). It is rebuilt on every SetSectLibCFG.
    ''' </summary>
    Private arrSectLib As New ArrayList
    ''' <summary>
    ''' Change flag: reset to 0 on Load and set to 1 by the editing handlers, including one that
    ''' fires on any keystroke in a count box.
    ''' </summary>
    Public beChange As Byte = 0

    Public Sub New()
        MyBase.New()

        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' The helper is bound first so that cfgSectLibClick, called at the end of SetSectLibCFG, can
    ''' draw into CtlCompEdit.
    ''' </summary>
    Private Sub Frm_BrowseSect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        beChange = 0
        clsHookLib.SetCtlCompEdit(CtlCompEdit) : SetSectLibCFG()
    End Sub
    ''' <summary>
    ''' Rebuilds the span list from scratch, giving each span an image row cfgCellH high and a
    ''' caption row that share UserData = span number, so clicking either selects the same span.
    ''' Spans without a library get a black image row. Spans whose library file cannot be loaded get
    ''' no rows at all, which shifts the row indices of later spans. Any exception is reported in a
    ''' message box.
    ''' </summary>
    Private Sub SetSectLibCFG()
        With cfgSectLib
            ' Clearing everything and zeroing the rows leaves one non-editable column with no
            ' fixed header, so row indices map directly to the rows added below.
            .Clear(C1.Win.C1FlexGrid.ClearFlags.All)
            .Cols.Count = 1 : .Cols.Fixed = 0 : .Rows.Fixed = 0 : .Rows.Count = 0
            .Cols(0).Width = cfgCellW : .Cols(0).AllowEditing = False : .Cols(0).TextAlign = 4
        End With
        Dim iSpanNo As Integer, iSum As Integer = clsBeamInfor.iBeamSpans, sHkLib As String, sCfgPaht As String, Row As C1.Win.C1FlexGrid.Row, [lib] As clsSectNameInif
        Dim sectImage As System.Drawing.Bitmap, ceshiImage As System.Drawing.Bitmap, sectimageGraph As System.Drawing.Graphics, ceshiImageGraph As System.Drawing.Graphics
        ' Old entries refer to rows of the previous grid and must not be applied again.
        arrSectLib.Clear()
        Try
            ' Spans are numbered from 1; a span count of 0 runs no iterations and adds no rows.
            For iSpanNo = 1 To iSum
                sHkLib = CType(clsBeamInfor.clsBeamSpans(iSpanNo), BeamSpanClass).sHookLibName
                If sHkLib.Length > 0 Then
                    sectImage = New System.Drawing.Bitmap(cfgCellW, cfgCellH)
                    sectimageGraph = System.Drawing.Graphics.FromImage(sectImage)
                    ' The library drawing is rendered at the preview's scale, half the width and
                    ' the full height of CtlCompEdit (for example 300x400 for a 600x400 control),
                    ' and then shrunk into the thumbnail.
                    ceshiImage = New System.Drawing.Bitmap(CtlCompEdit.Width \ 2, CtlCompEdit.Height)
                    ceshiImageGraph = System.Drawing.Graphics.FromImage(ceshiImage)
                    sCfgPaht = Application.StartupPath & "\CompLib\" & sHkLib & "_7.CLIB"
                    ' If the library fails to load, the four drawing objects are released and the
                    ' span is skipped without adding any rows.
                    If GetCompLibData(sCfgPaht) = False Then sectimageGraph.Dispose() : ceshiImageGraph.Dispose() : ceshiImage.Dispose() : sectImage.Dispose() : Continue For
                    ' Order matters here: GetCompLibData has just replaced the shared element
                    ' list, this step fills its dynamic texts with the span's stored values, and
                    ' only then does DrawAll render that shared state.
                    SetDynamicArrayData(CType(clsBeamInfor.clsBeamSpans(iSpanNo), BeamSpanClass).arrDyData)
                    ClassGraphics.ClassGraphics.CShared.DrawAll(ceshiImageGraph)
                    ' The image row is added only after the drawing succeeded, so its index is the
                    ' one stored in [lib].sName.
                    Row = cfgSectLib.Rows.Add() : [lib] = New clsSectNameInif
                    sectimageGraph.PixelOffsetMode = Drawing2D.PixelOffsetMode.HighQuality
                    sectimageGraph.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBilinear
                    ' Draws the whole temporary image into the whole cell rectangle, so width and
                    ' height are scaled separately; 300x400 becomes 200x150, with factors 2/3 and
                    ' 3/8.
                    sectimageGraph.DrawImage(ceshiImage, New Rectangle(0, 0, cfgCellW, cfgCellH), New Rectangle(0, 0, ceshiImage.Width, ceshiImage.Height), GraphicsUnit.Pixel)
                    ' Only sectImage survives here; it is kept in the clsSectNameInif entry and
                    ' attached to the grid after the loop.
                    sectimageGraph.Dispose() : ceshiImageGraph.Dispose() : ceshiImage.Dispose()
                    ' sName carries the image row index as text, and the loop after this one turns
                    ' it back into a number with Val.
                    [lib].image = sectImage : [lib].sName = Row.Index : [lib].sFilePath = iSpanNo : arrSectLib.Add([lib]) : [lib] = Nothing
                    ' UserData holds the span number, which every handler reads back with Val to
                    ' find the span of the current row.
                    cfgSectLib.Rows(Row.Index).Height = cfgCellH : cfgSectLib.Cols(0).Width = cfgCellW : cfgSectLib.Rows(Row.Index).UserData = iSpanNo
                    ' Caption row below the thumbnail, for example "第 3 跨截面类型" for span 3.
                    Row = cfgSectLib.Rows.Add()
                    cfgSectLib.SetData(Row.Index, 0, "第 " & iSpanNo & " 跨截面类型")
                    cfgSectLib.Rows(Row.Index).UserData = iSpanNo
                Else
                    ' Placeholder for a span with no library: same height, black background and no
                    ' image, but still tagged with the span number so it can be selected and given
                    ' a library.
                    Row = cfgSectLib.Rows.Add()
                    cfgSectLib.Rows(Row.Index).Height = cfgCellH : cfgSectLib.Cols(0).Width = cfgCellW
                    cfgSectLib.Rows(Row.Index).StyleNew.BackColor = Color.Black
                    cfgSectLib.Rows(Row.Index).UserData = iSpanNo
                    Row = cfgSectLib.Rows.Add()
                    cfgSectLib.SetData(Row.Index, 0, "第 " & iSpanNo & " 跨截面类型")
                    cfgSectLib.Rows(Row.Index).UserData = iSpanNo
                End If
            Next iSpanNo
            ' Images are attached only after all rows exist, using the stored row index.
            For Each [lib] In arrSectLib
                cfgSectLib.SetCellImage(Val([lib].sName), 0, [lib].image)
            Next
            ' Loads the preview and hook slots for whichever row is current after the rebuild.
            cfgSectLibClick()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OKOnly, "错误")
        End Try
    End Sub
    ''' <summary>
    ''' Resets every dynamic text in the shared list so that its sDebugText shows its own Content
    ''' again; only elements whose type is exactly CDynamicText are touched.
    ''' </summary>
    Public Function ClearDynamicArrayData()
        Dim iIndex
        For iIndex = 0 To ClassGraphics.ClassGraphics.CShared.NormalElements.Count - 1
            If ClassGraphics.ClassGraphics.CShared.NormalElements(iIndex).GetType Is GetType(ClassGraphics.ClassGraphics.CDynamicText) Then
                CType(ClassGraphics.ClassGraphics.CShared.NormalElements(iIndex), ClassGraphics.ClassGraphics.CDynamicText).sDebugText = _
                    CType(ClassGraphics.ClassGraphics.CShared.NormalElements(iIndex), ClassGraphics.ClassGraphics.CDynamicText).Content
            End If
        Next iIndex
    End Function
    ''' <summary>
    ''' Copies stored values onto the dynamic texts of the loaded library by name. Texts whose sName
    ''' is not a key of arrDyData keep the sDebugText they already have, and keys with no matching
    ''' text are ignored. For example, a table holding only "H" sets just the text named "H".
    ''' </summary>
    Public Function SetDynamicArrayData(ByVal arrDyData As Hashtable)
        ' Works on the items returned by GetDynamicArrayList, which are taken from the shared
        ' NormalElements list.
        Dim arrData As ArrayList = GetDynamicArrayList()
        Dim iIndex As Integer
        Dim sName As String, sData As String
        For iIndex = 0 To arrData.Count - 1
            sName = CType(arrData(iIndex), ClassGraphics.ClassGraphics.CDynamicText).sName
            If arrDyData.Contains(sName) Then
                sData = CStr(arrDyData(sName))
                CType(arrData(iIndex), ClassGraphics.ClassGraphics.CDynamicText).sDebugText = sData
            End If
        Next iIndex
    End Function
    ''' <summary>
    ''' Collects, in list order, the elements of the shared list whose type is exactly CDynamicText;
    ''' subclasses are not matched because types are compared with Is. Returns an empty list when
    ''' there are none.
    ''' </summary>
    Public Function GetDynamicArrayList() As ArrayList
        Dim SaveData As New ArrayList, objData As ClassGraphics.ClassGraphics.CDynamicText, iIndex
        For iIndex = 0 To ClassGraphics.ClassGraphics.CShared.NormalElements.Count - 1
            If ClassGraphics.ClassGraphics.CShared.NormalElements(iIndex).GetType Is GetType(ClassGraphics.ClassGraphics.CDynamicText) Then
                objData = New ClassGraphics.ClassGraphics.CDynamicText
                ' The object created on the line above is replaced at once; the list receives the
                ' element taken from NormalElements.
                objData = CType(ClassGraphics.ClassGraphics.CShared.NormalElements(iIndex), ClassGraphics.ClassGraphics.CDynamicText)
                SaveData.Add(objData) : objData = Nothing
            End If
        Next iIndex
        Return SaveData
    End Function
    ''' <summary>
    ''' Loads a component library file into the shared element list used by DrawAll. Returns False
    ''' for a Nothing path, a missing file, or any error while reading, in which case a message box
    ''' asks the user to check the library version. Returns True once the list holds the recognised
    ''' elements in file order.
    ''' </summary>
    Private Function GetCompLibData(ByVal sCompPath As String) As Boolean
        Dim FileLib As New ArrayList, bUseBin As Boolean = False
        Try
            If sCompPath Is Nothing Then Return False
            ' Dir returns an empty string when no file matches the path.
            If Dir(sCompPath) = "" Then Return False
            Using fs As IO.FileStream = IO.File.OpenRead(sCompPath)
                fs.Seek(0, IO.SeekOrigin.Begin)
                Dim bf As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()
                ' Type names stored in the file are resolved through CLibBinder during
                ' deserialization.
                bf.Binder = New SteelProject.CLibBinder
                FileLib = CType(bf.Deserialize(fs), ArrayList)
            End Using
            ' The shared list is cleared only after the file has been read, so a file that fails
            ' to deserialize leaves the previous drawing in place.
            ClassGraphics.ClassGraphics.CShared.NormalElements.Clear()
            ClassGraphics.ClassGraphics.CShared.blnDrawState = True
            Dim i As Integer, value As Object
            ' Each element of one of the eleven listed types gets its graphics path built and is
            ' added to the shared list; elements of any other type are dropped. Types are compared
            ' exactly, so a subclass of a listed type is also dropped.
            For i = 0 To FileLib.Count - 1
                ' Reset for each element so that an unrecognised element is not added because of
                ' the one before it.
                bUseBin = False
                If FileLib(i).GetType Is GetType(ClassGraphics.ClassGraphics.CLine) Then CreateLineGrapPath(CType(FileLib(i), ClassGraphics.ClassGraphics.CLine)) : bUseBin = True
                If FileLib(i).GetType Is GetType(ClassGraphics.ClassGraphics.CCurve) Then CreateCurveGrapPath(CType(FileLib(i), ClassGraphics.ClassGraphics.CCurve)) : bUseBin = True
                If FileLib(i).GetType Is GetType(ClassGraphics.ClassGraphics.CDynamicText) Then CreateDynamicGrapPath(CType(FileLib(i), ClassGraphics.ClassGraphics.CDynamicText)) : bUseBin = True
                If FileLib(i).GetType Is GetType(ClassGraphics.ClassGraphics.CCircle) Then CreateCircleGrapPath(CType(FileLib(i), ClassGraphics.ClassGraphics.CCircle)) : bUseBin = True
                If FileLib(i).GetType Is GetType(ClassGraphics.ClassGraphics.cArc) Then CreateArcGrapPath(CType(FileLib(i), ClassGraphics.ClassGraphics.cArc)) : bUseBin = True
                If FileLib(i).GetType Is GetType(ClassGraphics.ClassGraphics.CPolygon) Then CreatePolygonGrapPath(CType(FileLib(i), ClassGraphics.ClassGraphics.CPolygon)) : bUseBin = True
                If FileLib(i).GetType Is GetType(ClassGraphics.ClassGraphics.CRectangle) Then CreateRectangleGrapPath(CType(FileLib(i), ClassGraphics.ClassGraphics.CRectangle)) : bUseBin = True
                If FileLib(i).GetType Is GetType(ClassGraphics.ClassGraphics.CRoundRect) Then CreateRoundRectGrapPath(CType(FileLib(i), ClassGraphics.ClassGraphics.CRoundRect)) : bUseBin = True
                If FileLib(i).GetType Is GetType(ClassGraphics.ClassGraphics.CSolidCir) Then CreateSolidCirGrapPath(CType(FileLib(i), ClassGraphics.ClassGraphics.CSolidCir)) : bUseBin = True
                If FileLib(i).GetType Is GetType(ClassGraphics.ClassGraphics.CSolidRect) Then CreateSolidRectGrapPath(CType(FileLib(i), ClassGraphics.ClassGraphics.CSolidRect)) : bUseBin = True
                If FileLib(i).GetType Is GetType(ClassGraphics.ClassGraphics.CStaticText) Then CreateStaticTextGrapPath(CType(FileLib(i), ClassGraphics.ClassGraphics.CStaticText)) : bUseBin = True
                If bUseBin = True Then
                    value = New Object : value = FileLib(i)
                    ClassGraphics.ClassGraphics.CShared.NormalElements.Add(value) : value = Nothing
                End If
            Next i
            Return True
        Catch ex As Exception
            MsgBox("读取构件数据库时候发生未知错误,你检查构件库版本是否正确!", MsgBoxStyle.Critical + MsgBoxStyle.OKOnly, "错误")
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Each Create…GrapPath wrapper forwards to the element's own CreateGrapPath; GetCompLibData
    ''' picks the wrapper by exact type.
    ''' </summary>
    Private Sub CreateStaticTextGrapPath(ByRef clsStaticText As ClassGraphics.ClassGraphics.CStaticText)
        clsStaticText.CreateGrapPath()
    End Sub
    Private Sub CreateSolidRectGrapPath(ByRef clsSolidRect As ClassGraphics.ClassGraphics.CSolidRect)
        clsSolidRect.CreateGrapPath()
    End Sub
    Private Sub CreateSolidCirGrapPath(ByRef clsSolidCir As ClassGraphics.ClassGraphics.CSolidCir)
        clsSolidCir.CreateGrapPath()
    End Sub
    Private Sub CreateRoundRectGrapPath(ByRef clsRoundRect As ClassGraphics.ClassGraphics.CRoundRect)
        clsRoundRect.CreateGrapPath()
    End Sub
    Private Sub CreateRectangleGrapPath(ByRef clsRectangle As ClassGraphics.ClassGraphics.CRectangle)
        clsRectangle.CreateGrapPath()
    End Sub
    Private Sub CreatePolygonGrapPath(ByRef clsPolygon As ClassGraphics.ClassGraphics.CPolygon)
        clsPolygon.CreateGrapPath()
    End Sub
    Private Sub CreateArcGrapPath(ByRef clsArc As ClassGraphics.ClassGraphics.cArc)
        clsArc.CreateGrapPath()
    End Sub
    Private Sub CreateCircleGrapPath(ByRef clsCircle As ClassGraphics.ClassGraphics.CCircle)
        clsCircle.CreateGrapPath()
    End Sub
    Private Sub CreateDynamicGrapPath(ByRef clsDynamic As ClassGraphics.ClassGraphics.CDynamicText)
        clsDynamic.CreateGrapPath()
    End Sub
    Private Sub CreateCurveGrapPath(ByRef clsCurve As ClassGraphics.ClassGraphics.CCurve)
        clsCurve.CreateGrapPath()
    End Sub
    Private Sub CreateLineGrapPath(ByRef clsLine As ClassGraphics.ClassGraphics.CLine)
        clsLine.CreateGrapPath()
    End Sub
#Region "选择截面"
    ''' <summary>
    ''' A grid click redisplays the span of the newly current row.
    ''' </summary>
    Private Sub cfgSectLib_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cfgSectLib.Click
        cfgSectLibClick()
    End Sub
    ''' <summary>
    ''' Same as the parameterless overload but with an explicit span number; ButCountHook_Click uses
    ''' it after recalculating.
    ''' </summary>
    Private Sub cfgSectLibClick(ByVal iSpanNo As Integer)
        Dim sHkLib As String = CType(clsBeamInfor.clsBeamSpans(iSpanNo), BeamSpanClass).sHookLibName : CtlCompEdit.Clear()
        If sHkLib.Length > 0 Then
            clsHookLib.ShowHookLib(CType(clsBeamInfor.clsBeamSpans(iSpanNo), BeamSpanClass).sHookLibName)
            clsHookLib.SetHookData(CType(clsBeamInfor.clsBeamSpans(iSpanNo), BeamSpanClass).arrDyData)
        End If : SetSectLibSteel(iSpanNo) : CtlCompEdit.Refresh()
    End Sub
    ''' <summary>
    ''' Takes the span number from the current row's UserData, so either row of a span gives the
    ''' same number. It clears the preview and, when the span has a library, draws that library with
    ''' the span's dynamic data. It then fills the hook slots and repaints.
    ''' </summary>
    Private Sub cfgSectLibClick()
        Dim iSpanNo As Integer = Val(cfgSectLib.Rows(cfgSectLib.Row).UserData)
        Dim sHkLib As String = CType(clsBeamInfor.clsBeamSpans(iSpanNo), BeamSpanClass).sHookLibName : CtlCompEdit.Clear()
        If sHkLib.Length > 0 Then
            clsHookLib.ShowHookLib(CType(clsBeamInfor.clsBeamSpans(iSpanNo), BeamSpanClass).sHookLibName)
            clsHookLib.SetHookData(CType(clsBeamInfor.clsBeamSpans(iSpanNo), BeamSpanClass).arrDyData)
        End If : SetSectLibSteel(iSpanNo) : CtlCompEdit.Refresh()
    End Sub
    ''' <summary>
    ''' Fills the 16 hook slots from the span's clsHook list: all slots are blanked first, then hook
    ''' k goes into slot k. Hooks beyond the sixteenth have no slot and are not shown. Blank slots
    ''' read "新箍筋=" and filled ones read "根数=" before their count box.
    ''' </summary>
    Private Sub SetSectLibSteel(ByVal iSpanNo As Integer)
        Lab.Text = "当前选择第 " & iSpanNo & " 跨截面类型"
        Dim i As Integer = 1, nHook As SteelClass : i = 1
        Do
            InitHKSteelContorl(i) : i += 1
        Loop Until i > 16 : i = 1
        ' A span with an empty hook list leaves all slots blank.
        If CType(clsBeamInfor.clsBeamSpans(iSpanNo), BeamSpanClass).clsHook.Count >= 1 Then
            For Each nHook In CType(clsBeamInfor.clsBeamSpans(iSpanNo), BeamSpanClass).clsHook
                Select Case i
                    Case 1
                        ' Slot numbering follows list order, and i is advanced after each hook.
                        HK1NumTxt1.Text = nHook.iHookNum : GenShu1Lab1.Text = "根数=" : SetHKSteelControlData(SteelControl1, nHook)
                    Case 2
                        HK1NumTxt2.Text = nHook.iHookNum : GenShu1Lab2.Text = "根数=" : SetHKSteelControlData(SteelControl2, nHook)
                    Case 3
                        HK1NumTxt3.Text = nHook.iHookNum : GenShu1Lab3.Text = "根数=" : SetHKSteelControlData(SteelControl3, nHook)
                    Case 4
                        HK1NumTxt4.Text = nHook.iHookNum : GenShu1Lab4.Text = "根数=" : SetHKSteelControlData(SteelControl4, nHook)
                    Case 5
                        HK1NumTxt5.Text = nHook.iHookNum : GenShu1Lab5.Text = "根数=" : SetHKSteelControlData(SteelControl5, nHook)
                    Case 6
                        HK1NumTxt6.Text = nHook.iHookNum : GenShu1Lab6.Text = "根数=" : SetHKSteelControlData(SteelControl6, nHook)
                    Case 7
                        HK1NumTxt7.Text = nHook.iHookNum : GenShu1Lab7.Text = "根数=" : SetHKSteelControlData(SteelControl7, nHook)
                    Case 8
                        HK1NumTxt8.Text = nHook.iHookNum : GenShu1Lab8.Text = "根数=" : SetHKSteelControlData(SteelControl8, nHook)
                    Case 9
                        HK1NumTxt9.Text = nHook.iHookNum : GenShu1Lab9.Text = "根数=" : SetHKSteelControlData(SteelControl9, nHook)
                    Case 10
                        HK1NumTxt10.Text = nHook.iHookNum : GenShu1Lab10.Text = "根数=" : SetHKSteelControlData(SteelControl10, nHook)
                    Case 11
                        HK1NumTxt11.Text = nHook.iHookNum : GenShu1Lab11.Text = "根数=" : SetHKSteelControlData(SteelControl11, nHook)
                    Case 12
                        HK1NumTxt12.Text = nHook.iHookNum : GenShu1Lab12.Text = "根数=" : SetHKSteelControlData(SteelControl12, nHook)
                    Case 13
                        HK1NumTxt13.Text = nHook.iHookNum : GenShu1Lab13.Text = "根数=" : SetHKSteelControlData(SteelControl13, nHook)
                    Case 14
                        HK1NumTxt14.Text = nHook.iHookNum : GenShu1Lab14.Text = "根数=" : SetHKSteelControlData(SteelControl14, nHook)
                    Case 15
                        HK1NumTxt15.Text = nHook.iHookNum : GenShu1Lab15.Text = "根数=" : SetHKSteelControlData(SteelControl15, nHook)
                    Case 16
                        HK1NumTxt16.Text = nHook.iHookNum : GenShu1Lab16.Text = "根数=" : SetHKSteelControlData(SteelControl16, nHook)
                End Select : i = i + 1
            Next nHook
        End If
    End Sub
    ''' <summary>
    ''' Blanks one slot: clears the control's steel code, lines and texts, repaints it, and resets
    ''' its label and count box. Numbers outside 1–16 do nothing.
    ''' </summary>
    Private Sub InitHKSteelContorl(ByVal i As Integer)
        Select Case i
            Case 1 : SteelControl1.CSteel.SteelsCode = "" : SteelControl1.CSteel.CLines.Clear() : SteelControl1.CSteel.CTexts.Clear() : SteelControl1.Refresh() : GenShu1Lab1.Text = "新箍筋=" : HK1NumTxt1.Text = ""
            Case 2 : SteelControl2.CSteel.SteelsCode = "" : SteelControl2.CSteel.CLines.Clear() : SteelControl2.CSteel.CTexts.Clear() : SteelControl2.Refresh() : GenShu1Lab2.Text = "新箍筋=" : HK1NumTxt2.Text = ""
            Case 3 : SteelControl3.CSteel.SteelsCode = "" : SteelControl3.CSteel.CLines.Clear() : SteelControl3.CSteel.CTexts.Clear() : SteelControl3.Refresh() : GenShu1Lab3.Text = "新箍筋=" : HK1NumTxt3.Text = ""
            Case 4 : SteelControl4.CSteel.SteelsCode = "" : SteelControl4.CSteel.CLines.Clear() : SteelControl4.CSteel.CTexts.Clear() : SteelControl4.Refresh() : GenShu1Lab4.Text = "新箍筋=" : HK1NumTxt4.Text = ""
            Case 5 : SteelControl5.CSteel.SteelsCode = "" : SteelControl5.CSteel.CLines.Clear() : SteelControl5.CSteel.CTexts.Clear() : SteelControl5.Refresh() : GenShu1Lab5.Text = "新箍筋=" : HK1NumTxt5.Text = ""
            Case 6 : SteelControl6.CSteel.SteelsCode = "" : SteelControl6.CSteel.CLines.Clear() : SteelControl6.CSteel.CTexts.Clear() : SteelControl6.Refresh() : GenShu1Lab6.Text = "新箍筋=" : HK1NumTxt6.Text = ""
            Case 7 : SteelControl7.CSteel.SteelsCode = "" : SteelControl7.CSteel.CLines.Clear() : SteelControl7.CSteel.CTexts.Clear() : SteelControl7.Refresh() : GenShu1Lab7.Text = "新箍筋=" : HK1NumTxt7.Text = ""
            Case 8 : SteelControl8.CSteel.SteelsCode = "" : SteelControl8.CSteel.CLines.Clear() : SteelControl8.CSteel.CTexts.Clear() : SteelControl8.Refresh() : GenShu1Lab8.Text = "新箍筋=" : HK1NumTxt8.Text = ""
            Case 9 : SteelControl9.CSteel.SteelsCode = "" : SteelControl9.CSteel.CLines.Clear() : SteelControl9.CSteel.CTexts.Clear() : SteelControl9.Refresh() : GenShu1Lab9.Text = "新箍筋=" : HK1NumTxt9.Text = ""
            Case 10 : SteelControl10.CSteel.SteelsCode = "" : SteelControl10.CSteel.CLines.Clear() : SteelControl10.CSteel.CTexts.Clear() : SteelControl10.Refresh() : GenShu1Lab10.Text = "新箍筋=" : HK1NumTxt10.Text = ""
            Case 11 : SteelControl11.CSteel.SteelsCode = "" : SteelControl11.CSteel.CLines.Clear() : SteelControl11.CSteel.CTexts.Clear() : SteelControl11.Refresh() : GenShu1Lab11.Text = "新箍筋=" : HK1NumTxt11.Text = ""
            Case 12 : SteelControl12.CSteel.SteelsCode = "" : SteelControl12.CSteel.CLines.Clear() : SteelControl12.CSteel.CTexts.Clear() : SteelControl12.Refresh() : GenShu1Lab12.Text = "新箍筋=" : HK1NumTxt12.Text = ""
            Case 13 : SteelControl13.CSteel.SteelsCode = "" : SteelControl13.CSteel.CLines.Clear() : SteelControl13.CSteel.CTexts.Clear() : SteelControl13.Refresh() : GenShu1Lab13.Text = "新箍筋=" : HK1NumTxt13.Text = ""
            Case 14 : SteelControl14.CSteel.SteelsCode = "" : SteelControl14.CSteel.CLines.Clear() : SteelControl14.CSteel.CTexts.Clear() : SteelControl14.Refresh() : GenShu1Lab14.Text = "新箍筋=" : HK1NumTxt14.Text = ""
            Case 15 : SteelControl15.CSteel.SteelsCode = "" : SteelControl15.CSteel.CLines.Clear() : SteelControl15.CSteel.CTexts.Clear() : SteelControl15.Refresh() : GenShu1Lab15.Text = "新箍筋=" : HK1NumTxt15.Text = ""
            Case 16 : SteelControl16.CSteel.SteelsCode = "" : SteelControl16.CSteel.CLines.Clear() : SteelControl16.CSteel.CTexts.Clear() : SteelControl16.Refresh() : GenShu1Lab16.Text = "新箍筋=" : HK1NumTxt16.Text = ""
        End Select
    End Sub
    ''' <summary>
    ''' Loads a stored hook into a slot control. Code, hook count, grade and diameter go through
    ''' SetSteelInfoData, then each length value in the hook's lLs is copied to the control under
    ''' the same key before repainting.
    ''' </summary>
    Private Sub SetHKSteelControlData(ByRef HkControl As SteelProject.SteelControl, ByVal Hook As SteelClass)
        Dim LKey As Object
        HkControl.CSteel.SetSteelInfoData(Hook.sSteelCode, 2, Hook.iHookNum, Hook.iGrade, Hook.sngDiameter)
        For Each LKey In Hook.lLs.Keys
            HkControl.CSteel.lLs(LKey) = Hook.lLs(LKey)
        Next
        HkControl.Refresh()
    End Sub
#End Region
#Region "编辑箍筋数量"
    ''' <summary>
    ''' Any key in a count box sets beChange, but only Enter commits. The box's Tag (1–16) picks the
    ''' matching SteelControl, and the trimmed text is passed on together with the span of the
    ''' current grid row.
    ''' </summary>
    Private Sub HK1NumTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles HK1NumTxt1.KeyDown, HK1NumTxt2.KeyDown, HK1NumTxt3.KeyDown, HK1NumTxt4.KeyDown _
            , HK1NumTxt5.KeyDown, HK1NumTxt6.KeyDown, HK1NumTxt7.KeyDown, HK1NumTxt8.KeyDown, HK1NumTxt9.KeyDown, HK1NumTxt10.KeyDown, HK1NumTxt11.KeyDown, HK1NumTxt12.KeyDown, HK1NumTxt13.KeyDown _
            , HK1NumTxt14.KeyDown, HK1NumTxt15.KeyDown, HK1NumTxt16.KeyDown
        beChange = 1 : If e.KeyCode <> Keys.Enter Then Exit Sub
        Dim iCurSel As Integer = Val(cfgSectLib.Rows(cfgSectLib.Row).UserData)
        Dim HK1NumTxt As TextBox : HK1NumTxt = sender
        Select Case HK1NumTxt.Tag
            Case 1 : SetHookSteelControl(SteelControl1, iCurSel, 1, Trim(HK1NumTxt1.Text))
            Case 2 : SetHookSteelControl(SteelControl2, iCurSel, 2, Trim(HK1NumTxt2.Text))
            Case 3 : SetHookSteelControl(SteelControl3, iCurSel, 3, Trim(HK1NumTxt3.Text))
            Case 4 : SetHookSteelControl(SteelControl4, iCurSel, 4, Trim(HK1NumTxt4.Text))
            Case 5 : SetHookSteelControl(SteelControl5, iCurSel, 5, Trim(HK1NumTxt5.Text))
            Case 6 : SetHookSteelControl(SteelControl6, iCurSel, 6, Trim(HK1NumTxt6.Text))
            Case 7 : SetHookSteelControl(SteelControl7, iCurSel, 7, Trim(HK1NumTxt7.Text))
            Case 8 : SetHookSteelControl(SteelControl8, iCurSel, 8, Trim(HK1NumTxt8.Text))
            Case 9 : SetHookSteelControl(SteelControl9, iCurSel, 9, Trim(HK1NumTxt9.Text))
            Case 10 : SetHookSteelControl(SteelControl10, iCurSel, 10, Trim(HK1NumTxt10.Text))
            Case 11 : SetHookSteelControl(SteelControl11, iCurSel, 11, Trim(HK1NumTxt11.Text))
            Case 12 : SetHookSteelControl(SteelControl12, iCurSel, 12, Trim(HK1NumTxt12.Text))
            Case 13 : SetHookSteelControl(SteelControl13, iCurSel, 13, Trim(HK1NumTxt13.Text))
            Case 14 : SetHookSteelControl(SteelControl14, iCurSel, 14, Trim(HK1NumTxt14.Text))
            Case 15 : SetHookSteelControl(SteelControl15, iCurSel, 15, Trim(HK1NumTxt15.Text))
            Case 16 : SetHookSteelControl(SteelControl16, iCurSel, 16, Trim(HK1NumTxt16.Text))
        End Select
    End Sub
    ''' <summary>
    ''' Commits a slot's text. If the slot already holds a hook and the text is numeric, it sets the
    ''' count of hook CurSteelID - 1, provided the list is that long. If the slot is empty, the text
    ''' is read as count and code: "2,15" or "2+15" gives count 2 and code "15", and plain "15"
    ''' gives count 1 and code "15". A code known to CLTInfos becomes a new hook; otherwise an error
    ''' is shown. The slots are redrawn in every case.
    ''' </summary>
    Private Sub SetHookSteelControl(ByRef SteelControl As SteelProject.SteelControl, ByVal CurSpan As Integer, ByVal CurSteelID As Integer, ByVal SteelNumOrCode As String)
        Dim Hook As SteelClass
        ' A filled slot given "2,15" is not numeric and falls through both branches, so nothing
        ' changes.
        If IsNumeric(Trim(SteelNumOrCode)) = True And Len(Trim(SteelControl.CSteel.SteelsCode)) > 0 Then
            If CurSpan > 0 Then
                If CType(clsBeamInfor.clsBeamSpans(CurSpan), BeamSpanClass).clsHook.Count >= CurSteelID Then
                    CType(CType(clsBeamInfor.clsBeamSpans(CurSpan), BeamSpanClass).clsHook.Item(CurSteelID - 1), SteelClass).iHookNum = CInt(Trim(SteelNumOrCode))
                End If
            End If
        ElseIf Len(Trim(SteelControl.CSteel.SteelsCode)) <= 0 And Len(Trim(SteelNumOrCode)) > 0 Then
            ' Example: in "2+A3" the part after the separator is not numeric, so GetHookCode
            ' returns the whole string "2+A3" and that is what is looked up.
            If SteelProject.CForebearClass.CSteelLib.CLTInfos.Contains(GetHookCode(SteelNumOrCode)) = True Then
                If CurSpan > 0 Then
                    Hook = New SteelClass
                    Hook.iHookNum = GetHookNum(SteelNumOrCode) : Hook.sngDiameter = CType(clsBeamInfor.clsBeamSpans(CurSpan), BeamSpanClass).sngHookDiameter
                    Hook.sSteelCode = GetHookCode(SteelNumOrCode)
                    ' The new hook takes the span's hook diameter and grade, and iTextNum comes
                    ' from the slot control for the chosen code. The hook is then handed to the
                    ' span's SetHookSteel rather than added to clsHook directly.
                    Hook.iGrade = CType(clsBeamInfor.clsBeamSpans(CurSpan), BeamSpanClass).iHookGrade : Hook.iTextNum = SteelControl.GetEditTxtCount(Hook.sSteelCode)
                    CType(clsBeamInfor.clsBeamSpans(CurSpan), BeamSpanClass).SetHookSteel(Hook)
                End If
            Else
                MsgBox("输入的钢筋编号错误", MsgBoxStyle.Critical + MsgBoxStyle.OKOnly, "错误")
            End If
        End If
        ' Redisplays the slots and moves focus into the slot's first length field so editing can
        ' continue there.
        SetSectLibSteel(CurSpan) : SteelControl.Focus() : SteelControl.GetLEditFocus(1)
    End Sub
#End Region
#Region "删除箍筋"
    ''' <summary>
    ''' Hovering over any slot shows the span caption with a hint that double-clicking deletes the
    ''' hook.
    ''' </summary>
    Private Sub SteelControl1_CtlMouseMove(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SteelControl1.CtlMouseMove, SteelControl10.CtlMouseMove, SteelControl11.CtlMouseMove, SteelControl12.CtlMouseMove _
                                      , SteelControl13.CtlMouseMove, SteelControl14.CtlMouseMove, SteelControl15.CtlMouseMove, SteelControl16.CtlMouseMove, SteelControl2.CtlMouseMove, SteelControl3.CtlMouseMove _
                                      , SteelControl4.CtlMouseMove, SteelControl5.CtlMouseMove, SteelControl6.CtlMouseMove, SteelControl7.CtlMouseMove, SteelControl8.CtlMouseMove, SteelControl9.CtlMouseMove
        Dim iSpanNo As Integer = Val(cfgSectLib.Rows(cfgSectLib.Row).UserData) : Lab.Text = "当前选择第 " & iSpanNo & " 跨截面类型"
        Lab.Text = Lab.Text & " [双击删除该箍筋]"
    End Sub
    ''' <summary>
    ''' Double-clicking a filled slot deletes its hook after confirmation: the slot's Tag gives the
    ''' 1-based position, and the hook at Tag - 1 is removed. beChange is set even when the slot is
    ''' empty or the answer is No, and the slots are redrawn whenever the slot was filled.
    ''' </summary>
    Private Sub SteelControl_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) _
                                        Handles SteelControl1.DoubleClick, SteelControl10.DoubleClick, SteelControl11.DoubleClick, SteelControl12.DoubleClick _
                                                , SteelControl13.DoubleClick, SteelControl14.DoubleClick, SteelControl15.DoubleClick, SteelControl16.DoubleClick, SteelControl2.DoubleClick, SteelControl3.DoubleClick _
                                                , SteelControl4.DoubleClick, SteelControl5.DoubleClick, SteelControl6.DoubleClick, SteelControl7.DoubleClick, SteelControl8.DoubleClick, SteelControl9.DoubleClick
        beChange = 1
        Dim iSpanNo As Integer = Val(cfgSectLib.Rows(cfgSectLib.Row).UserData)
        Dim SteelControl As SteelProject.SteelControl : SteelControl = sender
        If Len(Trim(SteelControl.CSteel.SteelsCode)) <= 0 Then Exit Sub
        ' Tag holds the slot's 1-based position, which matches the hook's position in clsHook
        ' because SetSectLibSteel fills the slots in list order.
        Dim iID As Integer = CInt(SteelControl.Tag)
        If MsgBox("你确定删除该箍筋?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "提示") = MsgBoxResult.Yes Then
            If iSpanNo > 0 Then
                If iID <= CType(clsBeamInfor.clsBeamSpans(iSpanNo), BeamSpanClass).clsHook.Count + 1 Then
                    CType(clsBeamInfor.clsBeamSpans(iSpanNo), BeamSpanClass).clsHook.RemoveAt(iID - 1)
                End If
            End If
        End If : SetSectLibSteel(iSpanNo)
    End Sub
#End Region
    ''' <summary>
    ''' Fires when editing moves between length fields of a slot. Each length key held by the
    ''' control is written into the stored hook at position Tag - 1, but only for keys that hook
    ''' already contains, so no new keys are created.
    ''' </summary>
    Private Sub SteelControl_LDataEditStart(ByVal Sender As Object, ByVal PreEditL As Integer, ByVal CurEdItL As Integer) Handles SteelControl1.LDataEditStart, SteelControl10.LDataEditStart _
                                    , SteelControl11.LDataEditStart, SteelControl12.LDataEditStart, SteelControl13.LDataEditStart, SteelControl14.LDataEditStart, SteelControl15.LDataEditStart _
                                    , SteelControl16.LDataEditStart, SteelControl2.LDataEditStart, SteelControl3.LDataEditStart, SteelControl4.LDataEditStart, SteelControl5.LDataEditStart, SteelControl6.LDataEditStart _
                                    , SteelControl7.LDataEditStart, SteelControl8.LDataEditStart, SteelControl9.LDataEditStart
        beChange = 1
        Dim LKey As Object
        Dim CurSpan As Integer = Val(cfgSectLib.Rows(cfgSectLib.Row).UserData), SteelControl As SteelProject.SteelControl : SteelControl = Sender
        If Len(Trim(SteelControl.CSteel.SteelsCode)) <= 0 Then Exit Sub
        Dim iID As Integer = CInt(SteelControl.Tag)
        If iID >= 1 Then
            If CurSpan > 0 Then
                For Each LKey In SteelControl.CSteel.lLs.Keys
                    If CType(CType(clsBeamInfor.clsBeamSpans(CurSpan), BeamSpanClass).clsHook.Item(iID - 1), SteelClass).lLs.Contains(CType(LKey, String)) Then _
                    CType(CType(clsBeamInfor.clsBeamSpans(CurSpan), BeamSpanClass).clsHook.Item(iID - 1), SteelClass).lLs(CType(LKey, String)) = SteelControl.CSteel.lLs(CType(LKey, String))
                Next
            End If
            ' When either edit index is -1, focus moves to the slot's count box with its text
            ' selected.
            If CurEdItL = -1 Or PreEditL = -1 Then
                Select Case iID
                    Case 1 : HK1NumTxt1.SelectAll() : HK1NumTxt1.Focus()
                    Case 2 : HK1NumTxt2.SelectAll() : HK1NumTxt2.Focus()
                    Case 3 : HK1NumTxt3.SelectAll() : HK1NumTxt3.Focus()
                    Case 4 : HK1NumTxt4.SelectAll() : HK1NumTxt4.Focus()
                    Case 5 : HK1NumTxt5.SelectAll() : HK1NumTxt5.Focus()
                    Case 6 : HK1NumTxt6.SelectAll() : HK1NumTxt6.Focus()
                    Case 7 : HK1NumTxt7.SelectAll() : HK1NumTxt7.Focus()
                    Case 8 : HK1NumTxt8.SelectAll() : HK1NumTxt8.Focus()
                    Case 9 : HK1NumTxt9.SelectAll() : HK1NumTxt9.Focus()
                    Case 10 : HK1NumTxt10.SelectAll() : HK1NumTxt10.Focus()
                    Case 11 : HK1NumTxt11.SelectAll() : HK1NumTxt11.Focus()
                    Case 12 : HK1NumTxt12.SelectAll() : HK1NumTxt12.Focus()
                    Case 13 : HK1NumTxt13.SelectAll() : HK1NumTxt13.Focus()
                    Case 14 : HK1NumTxt14.SelectAll() : HK1NumTxt14.Focus()
                    Case 15 : HK1NumTxt15.SelectAll() : HK1NumTxt15.Focus()
                    Case 16 : HK1NumTxt16.SelectAll() : HK1NumTxt16.Focus()
                End Select
            End If
        End If
    End Sub
    ''' <summary>
    ''' When a dynamic text is edited in the preview, its value is stored under its name for the
    ''' current span.
    ''' </summary>
    Private Sub CtlCompEdit_clk_clsDyTxtEnter(ByVal clsDyName As String, ByVal clsDyData As Object) Handles CtlCompEdit.clk_clsDyTxtEnter
        beChange = 1
        Dim CurSpan As Integer = Val(cfgSectLib.Rows(cfgSectLib.Row).UserData) : SetDytxtData(clsDyName, CStr(clsDyData), CurSpan)
    End Sub
    ''' <summary>
    ''' Inserts or overwrites one entry of the span's arrDyData, keyed by the dynamic text's name;
    ''' SetSectLibCFG and cfgSectLibClick reapply these values when redrawing. Nothing is stored for
    ''' a span number below 1.
    ''' </summary>
    Private Sub SetDytxtData(ByVal sDyName As String, ByVal sDyData As String, ByVal CurSpan As Integer)
        If CurSpan > 0 Then
            If CType(clsBeamInfor.clsBeamSpans(CurSpan), BeamSpanClass).arrDyData.Contains(sDyName) Then _
            CType(clsBeamInfor.clsBeamSpans(CurSpan), BeamSpanClass).arrDyData(sDyName) = sDyData _
            Else CType(clsBeamInfor.clsBeamSpans(CurSpan), BeamSpanClass).arrDyData.Add(sDyName, sDyData)
        End If
    End Sub
    ''' <summary>
    ''' Reads the count before the first ",", or before the first "+" when there is no comma.
    ''' Returns that number when it is numeric and 1 otherwise: "3,12" gives 3, while "12" and
    ''' "x,12" give 1.
    ''' </summary>
    Private Function GetHookNum(ByVal sHook As String) As Integer
        sHook.Trim() : Dim Index As Integer : Index = InStr(sHook, ",", CompareMethod.Text)
        If Index <= 0 Then Index = InStr(sHook, "+", CompareMethod.Text)
        If Index > 0 Then
            Dim sHK As String : sHK = Mid(sHook, 1, Index - 1)
            If IsNumeric(sHK) Then Return CInt(sHK)
        End If
        Return 1
    End Function
    ''' <summary>
    ''' Reads the code after the same separator as GetHookNum and returns it only when it is
    ''' numeric. Otherwise, and when there is no separator, the whole input is returned: "3,12"
    ''' gives "12", "12" gives "12", and "3,A" gives "3,A".
    ''' </summary>
    Private Function GetHookCode(ByVal sHook As String) As String
        sHook.Trim() : Dim Index As Integer : Index = InStr(sHook, ",", CompareMethod.Text)
        If Index <= 0 Then Index = InStr(sHook, "+", CompareMethod.Text)
        If Index > 0 Then
            ' Mid runs from just after the separator to the end; for "3,12", Index is 2, the start
            ' is 3 and the length is 4 - 2 = 2.
            Dim sHK As String : sHK = Mid(sHook, Index + 1, sHook.Length - Index)
            If IsNumeric(sHK) Then Return sHK
        End If
        Return sHook
    End Function
#Region "计算箍筋"
    ''' <summary>
    ''' Recalculates the current span's hooks from the previewed section. Values from
    ''' ParentBeamClass are pushed into CtlCompEdit before CountSteelData runs. SetHookData then
    ''' reads CtlCompEdit.arrSteelExpData to rebuild the span's hook list, and the span is
    ''' redisplayed.
    ''' </summary>
    Private Sub ButCountHook_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCountHook.Click
        beChange = 1
        CtlCompEdit.SetSYSBaoHuCeng(CInt(ParentBeamClass.byeComBaoHuCengDeep))
        CtlCompEdit.SetSYSHuNiTu(CInt(ParentBeamClass.byeComHunNiTuNo))
        CtlCompEdit.SetSYSKDisturb(ParentBeamClass.blnkDisturb)
        CtlCompEdit.SetSYSKCoat(ParentBeamClass.blnKCoat)
        CtlCompEdit.CountSteelData()
        Dim CurSpan As Integer = Val(cfgSectLib.Rows(cfgSectLib.Row).UserData) : SetHookData(CurSpan)
        cfgSectLibClick(CurSpan)
    End Sub
    ''' <summary>
    ''' Replaces the span's hooks with the calculated ones; an existing list is cleared only after
    ''' the user agrees, and No leaves everything unchanged. The first pass over all calculated
    ''' entries sets the span's hook grade, diameter and spacing fields. The second pass creates one
    ''' SteelClass per entry with its count, code and L1–L9 lengths.
    ''' </summary>
    Private Sub SetHookData(ByVal iCurSelSpanNo As Integer)
        Dim clsSteelExData As CompEditControl.clsSteelExpData, clsSteelData As CompEditControl.clsSteelData
        Dim objData As SteelClass, iIndex As Integer, iIndex1 As Integer
        If iCurSelSpanNo > 0 Then
            If CType(clsBeamInfor.clsBeamSpans(iCurSelSpanNo), BeamSpanClass).clsHook.Count >= 1 Then
                If MsgBox("你确定从新计算，并且覆盖当前跨箍筋数据？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "提示") = MsgBoxResult.No Then Exit Sub
                CType(clsBeamInfor.clsBeamSpans(iCurSelSpanNo), BeamSpanClass).clsHook.Clear()
            End If
            For iIndex = 0 To CtlCompEdit.arrSteelExpData.Count - 1
                clsSteelExData = CType(CtlCompEdit.arrSteelExpData(iIndex), CompEditControl.clsSteelExpData)
                For iIndex1 = 0 To clsSteelExData.arrSteelData.Count - 1
                    clsSteelData = CType(clsSteelExData.arrSteelData(iIndex1), CompEditControl.clsSteelData)
                    ' Only positive values are taken, and later entries override earlier ones:
                    ' with diameters 8 then 10 the span ends with 10, while a 0 keeps the previous
                    ' value.
                    If clsSteelData.iSteelGrade > 0 Then CType(clsBeamInfor.clsBeamSpans(iCurSelSpanNo), BeamSpanClass).iHookGrade = clsSteelData.iSteelGrade
                    If clsSteelData.sngSteelDia > 0 Then CType(clsBeamInfor.clsBeamSpans(iCurSelSpanNo), BeamSpanClass).sngHookDiameter = clsSteelData.sngSteelDia
                    If clsSteelData.iSteelJ > 0 Then CType(clsBeamInfor.clsBeamSpans(iCurSelSpanNo), BeamSpanClass).lSpanHookJMDis = clsSteelData.iSteelJ
                    ' lSpanHookDis behaves differently: it is reset to 0 whenever an entry's
                    ' iSteelJ1 is not positive, so the last entry alone decides it.
                    If clsSteelData.iSteelJ1 > 0 Then CType(clsBeamInfor.clsBeamSpans(iCurSelSpanNo), BeamSpanClass).lSpanHookDis = clsSteelData.iSteelJ1 _
                    Else CType(clsBeamInfor.clsBeamSpans(iCurSelSpanNo), BeamSpanClass).lSpanHookDis = 0
                Next iIndex1
            Next iIndex
            ' Because this pass runs after the first, every new hook gets the span's final
            ' diameter and grade, not those of its own entry.
            For iIndex = 0 To CtlCompEdit.arrSteelExpData.Count - 1
                clsSteelExData = CType(CtlCompEdit.arrSteelExpData(iIndex), CompEditControl.clsSteelExpData)
                For iIndex1 = 0 To clsSteelExData.arrSteelData.Count - 1
                    clsSteelData = CType(clsSteelExData.arrSteelData(iIndex1), CompEditControl.clsSteelData)
                    objData = New SteelClass
                    objData.iHookNum = clsSteelData.iSteelNum : objData.sngDiameter = CType(clsBeamInfor.clsBeamSpans(iCurSelSpanNo), BeamSpanClass).sngHookDiameter
                    objData.sSteelCode = clsSteelData.sSteelCode
                    objData.iGrade = CType(clsBeamInfor.clsBeamSpans(iCurSelSpanNo), BeamSpanClass).iHookGrade
                    ' The text count is looked up through SteelControl16 for every hook, whichever
                    ' slot the hook will appear in.
                    objData.iTextNum = SteelControl16.GetEditTxtCount(objData.sSteelCode)
                    objData.lLs("L1") = clsSteelData.lngL1 : objData.lLs("L2") = clsSteelData.lngL2 : objData.lLs("L3") = clsSteelData.lngL3 : objData.lLs("L4") = clsSteelData.lngL4
                    objData.lLs("L5") = clsSteelData.lngL5 : objData.lLs("L6") = clsSteelData.lngL6 : objData.lLs("L7") = clsSteelData.lngL7 : objData.lLs("L8") = clsSteelData.lngL8
                    ' Hooks are added through SetHookSteel in the order of the calculated entries.
                    objData.lLs("L9") = clsSteelData.lngL9 : CType(clsBeamInfor.clsBeamSpans(iCurSelSpanNo), BeamSpanClass).SetHookSteel(objData)
                    objData = Nothing
                Next iIndex1
            Next iIndex
        End If
    End Sub
#End Region
#Region "选择构件库"
    ''' <summary>
    ''' beChange is set before the dialog opens, so it is 1 even if the dialog is cancelled.
    ''' </summary>
    Private Sub butSelHookLib_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSelHookLib.Click
        beChange = 1 : butSelHookLib_Click()
    End Sub
    ''' <summary>
    ''' Lets the user choose a section library for the current span, and on OK shows the chosen file
    ''' in the preview. If the choice differs from the span's library, the name is replaced and the
    ''' span's dynamic values are cleared. The grid is then rebuilt, the old row index reselected
    ''' and the span redisplayed. Any exception is caught and ignored.
    ''' </summary>
    Private Sub butSelHookLib_Click()
        Try
            Dim OldRow As Integer, iCurSpan As Integer, Frm As Frm_SelBeamSectLib, sSelLib As String
            OldRow = cfgSectLib.Row : iCurSpan = Val(cfgSectLib.Rows(cfgSectLib.Row).UserData) : Frm = New Frm_SelBeamSectLib
            If Frm.ShowDialog = DialogResult.OK Then
                ' Uses the same path pattern as SetSectLibCFG: StartupPath\CompLib\<name>_7.CLIB.
                sSelLib = Application.StartupPath & "\CompLib\" & Frm.sSelSectLibName & "_7.CLIB"
                CtlCompEdit.ShowCompDebug(sSelLib)
                If iCurSpan > 0 Then
                    If CType(clsBeamInfor.clsBeamSpans(iCurSpan), BeamSpanClass).sHookLibName <> Frm.sSelSectLibName Then
                        CType(clsBeamInfor.clsBeamSpans(iCurSpan), BeamSpanClass).sHookLibName = Frm.sSelSectLibName : CType(clsBeamInfor.clsBeamSpans(iCurSpan), BeamSpanClass).arrDyData.Clear()
                    End If : SetSectLibCFG()
                End If
            End If
            ' Reselecting by index finds the same span because each span keeps its two rows, as
            ' long as no earlier span's library failed to load.
            cfgSectLib.Row = OldRow : cfgSectLibClick()
        Catch ex As Exception
        End Try
    End Sub
#End Region
    ''' <summary>
    ''' Double-clicking the preview removes the current span's section type after confirmation: its
    ''' library name and dynamic values are cleared. A second question decides whether its hooks are
    ''' cleared too; then the grid is rebuilt and the same row reselected. Answering No to the first
    ''' question exits without setting beChange.
    ''' </summary>
    Private Sub ctlCompEdit_DouClk_DrawBoard(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtlCompEdit.DouClk_DrawBoard
        Dim OldRow As Integer = cfgSectLib.Row, iSpanNo As Integer = Val(cfgSectLib.Rows(cfgSectLib.Row).UserData)
        If iSpanNo > 0 Then
            If MsgBox("你真的要删除该跨截面类型?", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "提示") = MsgBoxResult.No _
            Then Exit Sub Else CType(clsBeamInfor.clsBeamSpans(iSpanNo), BeamSpanClass).sHookLibName = "" : CType(clsBeamInfor.clsBeamSpans(iSpanNo), BeamSpanClass).arrDyData.Clear()
            ' This question is asked only after the first was answered Yes; answering No keeps the
            ' span's hooks.
            If MsgBox("你是否需要删除该跨所有的箍筋数据?", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "提示") = MsgBoxResult.Yes _
                    Then CType(clsBeamInfor.clsBeamSpans(iSpanNo), BeamSpanClass).clsHook.Clear()
            SetSectLibCFG()
        End If : beChange = 1 : cfgSectLib.Row = OldRow : cfgSectLibClick()
    End Sub
    ''' <summary>
    ''' Setting DialogResult closes the form when it is shown modally.
    ''' </summary>
    Private Sub butOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOk.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
    Private Sub CtlCompEdit_MouseMove_DrawBoard(ByVal sender As Object) Handles CtlCompEdit.MouseMove_DrawBoard
        Try
            Dim iSpanNo As Integer = Val(cfgSectLib.Rows(cfgSectLib.Row).UserData) : Lab.Text = "当前选择第 " & iSpanNo & " 跨截面类型"
            Lab.Text = Lab.Text & " [双击删除该截面类型]"
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Cancel only sets the result; edits already written into clsBeamInfor are not undone by this
    ''' form.
    ''' </summary>
    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
End Class
