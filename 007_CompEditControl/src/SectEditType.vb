Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports ClassGraphics.ClassGraphics
Imports SteelProject
Imports steelproject.CForebearClass
''' <summary>
''' Form control for editing one component library file: it loads a serialized list of drawing
''' elements and rebar expressions, lets the user fill in the dynamic text fields on the drawing
''' board, checks rebar entries, saves named groups of field values back to the same file, and
''' evaluates the rebar expressions into quantity data. The drawing elements live in
''' CSharedSect.NormalElements, which every load, save, edit and count method reads or rewrites.
''' </summary>
Public Class SectEditType
    ''' <summary>
    ''' Rebar expression objects read from the library file, keyed by integer load order (0, 1, 2,
    ''' …); saving writes them back in key enumeration order.
    ''' </summary>
    Public arrSteelExp As New Hashtable          '钢筋数据表达式组集合
    ''' <summary>
    ''' Rebuilt from scratch by each CountSteelData call; it holds one evaluated clsSteelExpData per
    ''' expression whose input variable resolved to a non-empty value.
    ''' </summary>
    Public arrSteelExpData As New ArrayList   '钢筋工程量数据组集合,用来计算



    ''' <summary>
    ''' Path of the library file last opened through ShowCompDebug(strFile); the parameterless
    ''' ShowCompDebug and SaveCompLibData overloads use it.
    ''' </summary>
    Public sCurCompFileName As String = ""
    ''' <summary>
    ''' Dynamic text currently under the inline editor; it is Nothing whenever the editor is closed,
    ''' and the single-argument blnCheckData rejects input in that state.
    ''' </summary>
    Dim clsCurDyEdit As CDynamicText
    ''' <summary>
    ''' Evaluator for rebar expressions; CountSteelData hands it the dynamic texts and the script
    ''' control before use, and the SetSYS* methods store global settings on it.
    ''' </summary>
    Public clsExp As New clsDecipherExp '构件单体解析器

    '墙面构件表
    Dim clsPara As New clsWallCoutPara '墙面构件设置数据表达式组集合
    ''' <summary>
    ''' Evaluated wall parameters filled by CountSteelData from the expressions in clsPara.
    ''' </summary>
    Public clsParaValue As New clsWallParaData '墙面构件设置数据组集合,用来计算
    ''' <summary>
    ''' Replaced on load only when the file contains a clsSectCoutPara; otherwise it keeps its
    ''' previous instance.
    ''' </summary>
    Dim clsSectPara As New clsSectCoutPara '直段坡屋面构件设置数据表达式组集合
    ''' <summary>
    ''' Evaluated bound lists filled by CountSteelData from the ';'-separated expressions in
    ''' clsSectPara.
    ''' </summary>
    Public clsSectParaValue As New clsSectHookParaData '直段坡屋面构件设置数据组集合,用来计算

    Dim ctlSteel As New SteelControl    '钢筋解析器

    Dim arrSteelDyText As New Hashtable  '例外选择框 用来计算

    ''' <summary>
    ''' Unsaved-edit flag: set by committing a field or switching data group, cleared after a load
    ''' or a successful save path.
    ''' </summary>
    Public blnChang As Boolean = False

    ''' <summary>
    ''' Any exception thrown while building the designer controls is rethrown unchanged, so
    ''' construction fails instead of leaving a half-built control.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        '该调用是 Windows 窗体设计器所必需的。
        Try
            InitializeComponent()
        Catch ex As Exception
            Throw
        End Try

        '在 InitializeComponent() 调用之后添加任何初始化

    End Sub

    ''' <summary>
    ''' Raised after a field value passes validation and is stored, carrying the text's name and its
    ''' new debug value.
    ''' </summary>
    Public Delegate Sub clk_clsDyTxtEnterEventHandler(ByVal clsDyName As String, ByVal clsDyData As Object)
    Public Event clk_clsDyTxtEnter As clk_clsDyTxtEnterEventHandler
    Public Event DouClk_DrawBoard(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event MouseMove_DrawBoard(ByVal sender As Object)
    ''' <summary>
    ''' Raised by the count-steel menu item so the host can call CountSteelData itself.
    ''' </summary>
    Public Event clk_CountSteel(ByVal sender As Object)
    Public Delegate Sub clk_ChangeDataGroupEventHandler(ByVal sender As Object)
    ''' <summary>
    ''' Raised after a saved data group has been applied to all fields.
    ''' </summary>
    Public Event clk_ChangeDataGroup As clk_ChangeDataGroupEventHandler
    ''' <summary>
    ''' Name of the data group that Save writes into; "InitName" (the initial group) makes Save fall
    ''' back to Save As.
    ''' </summary>
    Private sCurGetArrName As String = "InitName"
    ''' <summary>
    ''' Receives every String entry found in the loaded file, so it ends up holding the last one,
    ''' normally the version tag.
    ''' </summary>
    Private strCurVar As String = ""

    ''' <summary>
    ''' Only invalidates the board; the redraw happens in the Paint handler.
    ''' </summary>
    Public Sub Refursh()
        CompDrawBoard.Invalidate()
    End Sub
    ''' <summary>
    ''' The board is cleared to black and painted in layers (all elements, then the selection, then
    ''' the temporary line), so later layers stay on top.
    ''' </summary>
    Private Sub CompDrawBoard_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles CompDrawBoard.Paint
        e.Graphics.Clear(Color.Black)
        CSharedSect.DrawAll(e.Graphics)
        CSharedSect.DrawSel(e.Graphics)
        CSharedSect.DrawTempLine(e.Graphics)
    End Sub
    ''' <summary>
    ''' Reloads the current file without resetting draw state or reapplying the initial data group,
    ''' unlike the overload that takes a path.
    ''' </summary>
    Public Sub ShowCompDebug()
        Me.Clear()
        GetCompLibData(sCurCompFileName)
    End Sub
    ''' <summary>
    ''' Order matters: the path is remembered and InitData runs only after a successful load, so a
    ''' failed or wrong-version file leaves sCurCompFileName unchanged.
    ''' </summary>
    Public Sub ShowCompDebug(ByVal strFile As String)

        Clear()
        If GetCompLibData(strFile) = False Then Exit Sub
        CSharedSect.blnDrawState = True
        sCurCompFileName = strFile
        InitData()
    End Sub
    ''' <summary>
    ''' Only the first dynamic text whose sName matches gets the new value; later texts with the
    ''' same name are left as they are.
    ''' </summary>
    Sub SetDyTextData(ByVal sDyName As String, ByVal sDytxt As String)
        '产生一个动态文字数组
        Dim arrDynamicTxt As System.Collections.ArrayList = GetDynamicArrayList()
        Dim i As Integer
        For i = 0 To arrDynamicTxt.Count - 1
            If CType(arrDynamicTxt(i), CDynamicText).sName = sDyName Then
                CType(arrDynamicTxt(i), CDynamicText).sDebugText = sDytxt
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Clears the drawing elements and rebar expressions and hides the inline editors; any
    ''' exception is swallowed.
    ''' </summary>
    Public Sub Clear()

        Try
            CSharedSect.NormalElements.Clear()
            arrSteelExp.Clear()
            txtCompEdit.Visible = False
            listBoxCompEdit.Visible = False
            Me.Refresh()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Saves to the path of the file that is open; the Boolean result of the private overload is
    ''' discarded.
    ''' </summary>
    Public Function SaveCompLibData()
        SaveCompLibData(sCurCompFileName)
    End Function
    ''' <summary>
    ''' File layout written here, in order: the "Var=1.0" version string, every drawing element, the
    ''' rebar expressions, one CScrollBarValue, then clsPara. GetCompLibData reads entries by type,
    ''' so element order is kept but the position of the other entries does not matter on load.
    ''' Nothing or blank paths return without writing.
    ''' </summary>
    Private Function SaveCompLibData(ByVal sCompPath As String) As Boolean
        Dim arrSaveData As New ArrayList
        Dim arrSaveSteelData As New ArrayList
        Dim ScroolBarInfo As New CScrollBarValue
        Dim fs As FileStream
        Dim FirstKey As Object
        Dim First As Object
        Dim SecnodKey As Object

        Dim SaveFlag As String = "Var=1.0"
        Try
            If sCompPath Is Nothing Then Exit Function
            If (sCompPath.Trim().Length <= 0) Then Exit Function

            arrSaveData.Add(SaveFlag) '版本存档

            ScroolBarInfo.preX = CSharedSect.HScrollBar1.Value
            ScroolBarInfo.preY = CSharedSect.VScrollBar1.Value
            ScroolBarInfo.desX = CSharedSect.desPosBar.X
            ScroolBarInfo.desY = CSharedSect.desPosBar.Y
            ' GetDynamicArray returns Nothing when there are no dynamic texts, hence the IsNot
            ' Nothing check before sorting.
            Dim arrDynamics() As CDynamicText
            arrDynamics = GetDynamicArray()
            If arrDynamics IsNot Nothing Then
                ' Dynamic texts are sorted with SortDynamicTxtIndex and renumbered 0..n-1, so the
                ' Index values used by Enter-key navigation are contiguous in the saved file; for
                ' example, indices 3, 7 and 9 become 0, 1 and 2.
                Array.Sort(arrDynamics, New SortDynamicTxtIndex)
                For FirstKey = 0 To arrDynamics.GetLength(0) - 1
                    arrDynamics(FirstKey).Index = FirstKey
                Next
                ' MaxIndex stores the count of dynamic texts; GetCompLibData restores it into
                ' CSharedSect.CurrentIndex.
                ScroolBarInfo.MaxIndex = arrDynamics.GetLength(0)
            Else
                ScroolBarInfo.MaxIndex = 0
            End If

            For FirstKey = 0 To CSharedSect.NormalElements.Count - 1
                First = CSharedSect.NormalElements(FirstKey)
                arrSaveData.Add(First)
                First = Nothing
            Next

            For Each SecnodKey In arrSteelExp.Keys
                ' Expressions whose steel code is the literal "新钢筋" are left out of the file.
                If CType(arrSteelExp.Item(SecnodKey), clsSteelExp).sSteelCode <> "新钢筋" Then
                    arrSaveData.Add(arrSteelExp.Item(SecnodKey))
                End If

            Next
            arrSaveData.Add(ScroolBarInfo)
            ' A file loaded without wall parameters has clsPara set to Nothing, so an empty
            ' parameter object is created here to keep the saved layout uniform.
            If clsPara Is Nothing Then clsPara = New clsWallCoutPara
            arrSaveData.Add(clsPara)
            ' File.Create truncates an existing file, so the whole library is rewritten on every
            ' save.
            fs = System.IO.File.Create(sCompPath)
            fs.Seek(0, IO.SeekOrigin.Begin)
            Dim bf As BinaryFormatter = New BinaryFormatter()
            bf.Serialize(fs, arrSaveData)
            fs.Close()
            fs = Nothing
            ' Both change flags are cleared only after serialization succeeds; on an exception the
            ' error is shown and the flags stay set.
            CSharedSect.blnChange = False
            blnChang = False
        Catch ex As Exception
            MsgBox(Err.Description)
        Finally
            If fs IsNot Nothing Then fs.Close()
        End Try
    End Function
    ''' <summary>
    ''' Paints every dynamic text's background black; the cast goes through CElement, and any
    ''' failure is ignored.
    ''' </summary>
    Private Sub InitDyTxtBackColor()
        Dim arrTxts As System.Collections.ArrayList = GetDynamicArrayList()
        Dim i As Integer
        Try
            For i = 0 To arrTxts.Count - 1
                CType(arrTxts(i), CElement).BackColor = Color.Black
            Next
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Returns False for a Nothing, empty or missing path, for a wrong version and for any read
    ''' error; True means the element list, expressions, parameters and scroll state have been
    ''' replaced.
    ''' </summary>
    Private Function GetCompLibData(ByVal sCompPath As String) As Boolean
        Dim aryTemp As New ArrayList
        Dim lngX As Long

        Dim blnSave As Boolean = False
        Dim csteel As clsSteelExp
        Dim ffs As FileStream
        Dim i As Integer
        Dim m_exc As Object
        Try
            If sCompPath Is Nothing Then Exit Function
            If sCompPath.Length <= 0 Then Exit Function
            If Dir(sCompPath) = "" Then Exit Function
            ffs = System.IO.File.OpenRead(sCompPath)
            ffs.Seek(0, SeekOrigin.Begin)
            Dim bf As BinaryFormatter = New BinaryFormatter()
            ' The custom CLibBinder is assigned before deserializing, so type resolution for the
            ' stored objects goes through it.
            bf.Binder = New SteelProject.CLibBinder
            aryTemp = CType(bf.Deserialize(ffs), ArrayList)
            ffs.Close()
            Dim keysteel As Integer = 0
            arrSteelExp.Clear()
            CSharedSect.NormalElements.Clear()
            CSharedSect.blnDrawState = True
            ' clsPara is reset before scanning, so it ends up Nothing unless the file contains a
            ' clsWallCoutPara.
            clsPara = Nothing
            Dim sVar As String = ""
            ' The first pass only checks versions: any String of the form "Var=x" with x other
            ' than "1.0" aborts the load with a message before any element is added, although the
            ' expressions and elements were already cleared above.
            For i = 0 To aryTemp.Count - 1

                If aryTemp(i).GetType() Is GetType(String) Then
                    sVar = CStr(aryTemp(i))
                    If sVar.Split(CChar("="))(0) = "Var" Then
                        If sVar.Split(CChar("="))(1) <> "1.0" Then
                            MsgBox("构件库版本不正确,不能打开!", vbOKOnly + vbCritical, "错误")
                            Exit Function
                        End If
                    End If
                End If
            Next
            ' The second pass sorts each entry by its exact runtime type. blnSave starts True, and
            ' the bookkeeping types (expressions, parameters, strings, scroll info) set it False,
            ' so only drawing objects reach NormalElements.
            For i = 0 To aryTemp.Count - 1
                blnSave = True
                If aryTemp(i).GetType() Is GetType(clsSteelExp) Then
                    csteel = aryTemp(i)
                    arrSteelExp.Add(keysteel, csteel)
                    keysteel = keysteel + 1
                    csteel = Nothing
                    blnSave = False
                End If
                If aryTemp(i).GetType() Is GetType(clsWallCoutPara) Then
                    If clsPara Is Nothing Then clsPara = New clsWallCoutPara
                    clsPara = aryTemp(i)
                    blnSave = False
                End If
                If aryTemp(i).GetType() Is GetType(clsSectCoutPara) Then
                    clsSectPara = aryTemp(i)
                    blnSave = False
                End If
                If aryTemp(i).GetType() Is GetType(String) Then
                    strCurVar = CStr(aryTemp(i))
                    blnSave = False
                End If
                ' Scroll maxima default to 1000 and are raised to twice the stored offset when
                ' that is larger. For example, preX = 700 gives Maximum 1400 and Value 700, while
                ' preX = 300 keeps Maximum 1000.
                If aryTemp(i).GetType() Is GetType(CScrollBarValue) Then
                    CSharedSect.HScrollBar1.Maximum = 1000
                    lngX = CType(aryTemp(i), CScrollBarValue).preX
                    If lngX * 2 > 1000 Then
                        CSharedSect.HScrollBar1.Maximum = lngX * 2
                    End If
                    CSharedSect.HScrollBar1.Value = CType(aryTemp(i), CScrollBarValue).preX
                    CSharedSect.VScrollBar1.Maximum = 1000
                    lngX = CType(aryTemp(i), CScrollBarValue).preY
                    If lngX * 2 > 1000 Then
                        CSharedSect.VScrollBar1.Maximum = lngX * 2
                    End If
                    CSharedSect.VScrollBar1.Value = CType(aryTemp(i), CScrollBarValue).preY

                    ' The control's own scroll bars are copied from CSharedSect's bars; setting
                    ' their Value raises ValueChanged, which writes the same value back and
                    ' invalidates the board.
                    HScrollBar1.Maximum = CSharedSect.HScrollBar1.Maximum
                    HScrollBar1.Minimum = CSharedSect.HScrollBar1.Minimum
                    HScrollBar1.Value = CSharedSect.HScrollBar1.Value
                    VScrollBar1.Maximum = CSharedSect.VScrollBar1.Maximum
                    VScrollBar1.Minimum = CSharedSect.VScrollBar1.Minimum
                    VScrollBar1.Value = CSharedSect.VScrollBar1.Value

                    CSharedSect.prePosBar.X = CType(aryTemp(i), CScrollBarValue).preX
                    CSharedSect.prePosBar.Y = CType(aryTemp(i), CScrollBarValue).preY
                    CSharedSect.desPosBar.X = CType(aryTemp(i), CScrollBarValue).desX
                    CSharedSect.desPosBar.Y = CType(aryTemp(i), CScrollBarValue).desY
                    CSharedSect.CurrentIndex = CType(aryTemp(i), CScrollBarValue).MaxIndex
                    blnSave = False
                End If
                ' Each drawing type found gets its graphics path rebuilt through CreateGrapPath
                ' before it joins NormalElements, so hit tests and painting work on the loaded
                ' objects.
                If aryTemp(i).GetType() Is GetType(ClassGraphics.ClassGraphics.CLine) Then
                    CreateLineGrapPath(CType(aryTemp(i), ClassGraphics.ClassGraphics.CLine))
                End If
                If aryTemp(i).GetType() Is GetType(CCurve) Then
                    CreateCurveGrapPath(CType(aryTemp(i), CCurve))
                End If
                If aryTemp(i).GetType() Is GetType(CDynamicText) Then
                    CreateDynamicGrapPath(CType(aryTemp(i), CDynamicText))
                End If
                If aryTemp(i).GetType() Is GetType(CCircle) Then
                    CreateCircleGrapPath(CType(aryTemp(i), CCircle))
                End If
                If aryTemp(i).GetType() Is GetType(cArc) Then
                    CreateArcGrapPath(CType(aryTemp(i), cArc))
                End If
                If aryTemp(i).GetType() Is GetType(CPolygon) Then
                    CreatePolygonGrapPath(CType(aryTemp(i), CPolygon))
                End If
                If aryTemp(i).GetType() Is GetType(CRectangle) Then
                    CreateRectangleGrapPath(CType(aryTemp(i), CRectangle))
                End If
                If aryTemp(i).GetType() Is GetType(CRoundRect) Then
                    CreateRoundRectGrapPath(CType(aryTemp(i), CRoundRect))
                End If
                If aryTemp(i).GetType() Is GetType(CSolidCir) Then
                    CreateSolidCirGrapPath(CType(aryTemp(i), CSolidCir))
                End If
                If aryTemp(i).GetType() Is GetType(CSolidRect) Then
                    CreateSolidRectGrapPath(CType(aryTemp(i), CSolidRect))
                End If
                If aryTemp(i).GetType() Is GetType(CStaticText) Then
                    CreateStaticTextGrapPath(CType(aryTemp(i), CStaticText))
                End If
                ' Any entry not claimed as bookkeeping is kept as a drawing element, including
                ' types with no rebuild step above.
                If blnSave = True Then
                    m_exc = aryTemp(i)
                    CSharedSect.NormalElements.Add(m_exc)
                    m_exc = Nothing
                End If
            Next
            blnChang = False
            Return True
        Catch ex As Exception
            MsgBox("读取构件数据库时候发生未知错误,你检查构件库版本是否正确!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "错误")
            Return False
        Finally
            If ffs IsNot Nothing Then ffs.Close()
        End Try
    End Function
    ''' <summary>
    ''' Each Create*GrapPath helper below simply calls CreateGrapPath on the element it is given.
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
    Private Sub CreateLineGrapPath(ByRef clsLine As ClassGraphics.ClassGraphics.CLine)
        clsLine.CreateGrapPath()
    End Sub

    ''' <summary>
    ''' Mirrors the value into CSharedSect's bar, which painting and saving read, then closes the
    ''' inline editors because their screen positions no longer match the scrolled board.
    ''' </summary>
    Private Sub HScrollBar1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles HScrollBar1.ValueChanged
        CSharedSect.HScrollBar1.Value = Me.HScrollBar1.Value
        CompDrawBoard.Invalidate()
        txtCompEdit.Visible = False
        listBoxCompEdit.Visible = False
    End Sub

    Private Sub VScrollBar1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles VScrollBar1.ValueChanged
        CSharedSect.VScrollBar1.Value = Me.VScrollBar1.Value
        CompDrawBoard.Invalidate()
        txtCompEdit.Visible = False
        listBoxCompEdit.Visible = False
    End Sub

    ''' <summary>
    ''' A mouse-up always closes the editor, then opens it over the first dynamic text whose PickTwo
    ''' test hits the point. Screen position is the element position minus the scroll offsets. Width
    ''' is 10 pixels per character of Content with an 80-pixel minimum, so a 5-character field gets
    ''' 80 and a 12-character field gets 120.
    ''' </summary>
    Private Sub CompDrawBoard_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CompDrawBoard.MouseUp
        txtCompEdit.Visible = False
        listBoxCompEdit.Visible = False
        clsCurDyEdit = Nothing
        Dim i As Object
        LabHelp.Text = ""
        listBoxCompEdit.Items.Clear()
        Dim clsDy As CDynamicText
        For i = 0 To CSharedSect.NormalElements.Count - 1
            If CSharedSect.NormalElements(i).GetType Is GetType(CDynamicText) Then
                clsDy = CType(CSharedSect.NormalElements(i), CDynamicText)
                If clsDy.PickTwo(New PointF(e.X, e.Y)) Then
                    txtCompEdit.Visible = True
                    txtCompEdit.Left = CInt(clsDy.Position.X - HScrollBar1.Value)
                    txtCompEdit.Top = CInt(clsDy.Position.Y - VScrollBar1.Value)
                    txtCompEdit.Text = clsDy.sDebugText
                    txtCompEdit.Width = clsDy.Content.Length * 10
                    txtCompEdit.Width = IIf(txtCompEdit.Width > 80, txtCompEdit.Width, 80)
                    ' The text's Index is kept in Tag so that Enter can move to the field with the
                    ' next index.
                    txtCompEdit.Tag = clsDy.Index
                    txtCompEdit.SelectAll()
                    txtCompEdit.Focus()
                    clsCurDyEdit = clsDy
                    LabHelp.Text = clsDy.ContentHelp
                    Dim clsInit As CInitData
                    Dim key As Object
                    Dim sData As String
                    ' The drop-down list is filled with this text's stored value from every saved
                    ' data group, but it stays hidden until Down or a click in the text box.
                    For Each key In clsDy.arrInitData.Keys
                        clsInit = CType(clsDy.arrInitData(key), CInitData)
                        sData = clsInit.sData
                        listBoxCompEdit.Items.Add(sData)
                    Next
                    listBoxCompEdit.Left = txtCompEdit.Left
                    listBoxCompEdit.Top = txtCompEdit.Top + txtCompEdit.Height
                    listBoxCompEdit.Width = txtCompEdit.Width
                    txtCompEdit.Focus()
                    Exit For
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Enter commits and moves to the next field; Down opens the value list and gives it focus.
    ''' </summary>
    Private Sub txtCompEdit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCompEdit.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtCompEdit_Enter(e)
        ElseIf e.KeyCode = Keys.Down Then
            txtCompEdit_Down(e)
        End If
    End Sub
    Public Sub txtCompEdit_Down(ByVal e As KeyEventArgs)
        listBoxCompEdit.Visible = True
        listBoxCompEdit.Focus()
    End Sub
    ''' <summary>
    ''' Commits the typed value and then moves the editor on whatever the validation result was, so
    ''' a rejected value is not stored but the next field still opens.
    ''' </summary>
    Public Sub txtCompEdit_Enter(ByVal e As KeyEventArgs)

        Dim Index As Integer = txtCompEdit.Tag
        Dim bln As Boolean = False
        Try
            If e.KeyCode = Keys.Enter Then
                Dim clsDy As CDynamicText
                Dim i As Object
                ' blnCheckData takes sDt ByRef and may rewrite it into its normalized form (for a
                ' rebar group, "c12" becomes "C12"), so the stored value is the normalized one. An
                ' empty entry stores the text's own name.
                Dim sDt As String = txtCompEdit.Text.Trim.ToUpper
                ' VB's And evaluates both operands, but blnCheckData itself returns False when
                ' clsCurDyEdit is Nothing, so no field is written in that case.
                If Not clsCurDyEdit Is Nothing And blnCheckData(sDt) = True Then
                    clsCurDyEdit.sDebugText = IIf(sDt.Length <= 0, clsCurDyEdit.sName, sDt)
                    RaiseEvent clk_clsDyTxtEnter(clsCurDyEdit.sName, clsCurDyEdit.sDebugText)
                End If
                clsCurDyEdit = Nothing
                txtCompEdit.Visible = False
                listBoxCompEdit.Items.Clear()
                LabHelp.Text = ""
                blnChang = True
                ' Picks the field whose Index is the old index plus one. A field with Index 0 is
                ' also taken when met, but the scan goes on, so it stays selected only if no next
                ' index exists. With indices 0, 1 and 2, Enter on 2 wraps around to 0, while Enter
                ' on 0 goes to 1.
                For i = 0 To CSharedSect.NormalElements.Count - 1
                    If CSharedSect.NormalElements(i).GetType Is GetType(CDynamicText) Then
                        clsDy = CType(CSharedSect.NormalElements(i), CDynamicText)
                        If clsDy.Index = Index + 1 Then
                            bln = True
                            txtCompEdit.Left = CInt(clsDy.Position.X - HScrollBar1.Value)
                            txtCompEdit.Top = CInt(clsDy.Position.Y - VScrollBar1.Value)
                            txtCompEdit.Text = clsDy.sDebugText
                            txtCompEdit.Width = txtCompEdit.Text.Length * 10
                            txtCompEdit.Tag = clsDy.Index
                            txtCompEdit.SelectAll()
                            txtCompEdit.Focus()
                            clsCurDyEdit = clsDy
                            LabHelp.Text = clsDy.ContentHelp
                            Exit For
                        ElseIf clsDy.Index = 0 Then
                            bln = True
                            txtCompEdit.Left = CInt(clsDy.Position.X - HScrollBar1.Value)
                            txtCompEdit.Top = CInt(clsDy.Position.Y - VScrollBar1.Value)
                            txtCompEdit.Text = clsDy.sDebugText
                            txtCompEdit.Width = txtCompEdit.Text.Length * 10
                            txtCompEdit.Tag = clsDy.Index
                            txtCompEdit.SelectAll()
                            txtCompEdit.Focus()
                            clsCurDyEdit = clsDy
                            LabHelp.Text = clsDy.ContentHelp
                        End If
                    End If
                Next
                If bln = True Then
                    txtCompEdit.Visible = True
                    ' Width is enforced to 80 pixels only here, after the loop, because the loop
                    ' may have picked a candidate and then replaced it.
                    txtCompEdit.Width = IIf(txtCompEdit.Width > 80, txtCompEdit.Width, 80)

                    Dim clsInit As CInitData
                    Dim key As Object
                    Dim sData As String
                    For Each key In clsCurDyEdit.arrInitData.Keys
                        clsInit = CType(clsCurDyEdit.arrInitData(key), CInitData)
                        sData = clsInit.sData
                        listBoxCompEdit.Items.Add(sData)
                    Next
                    listBoxCompEdit.Left = txtCompEdit.Left
                    listBoxCompEdit.Top = txtCompEdit.Top + txtCompEdit.Height
                    listBoxCompEdit.Width = txtCompEdit.Width
                    txtCompEdit.Focus()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Splits a rebar group on '+' into the ByRef list, which is cleared first, and returns False
    ''' only for blank input. Inputs of four characters or fewer are never split. For example,
    ''' "2C12+3C14" gives ["2C12", "3C14"], "A+B" gives ["A+B"], and a trailing '+' yields an empty
    ''' last item.
    ''' </summary>
    Public Function GetSteelTypeNum(ByVal Steel As String, ByRef steels As ArrayList) As Boolean
        steels.Clear()
        '这个函数得到钢筋的数量，判断钢筋的类型。
        Dim intBreakpos As Integer
        Steel = UCase(Trim(Steel))
        If Len(Steel) > 0 Then
            If Len(Steel) > 4 Then '"<<++地方不能这样的+2B8,就可以求了
                '产生一个解析钢筋的思路吧，先抽取出++和<前面的数据,在做为二个钢筋数组
                intBreakpos = InStr(Steel, "+", CompareMethod.Text)
                Do While intBreakpos > 0
                    steels.Add((Mid(Steel, 1, intBreakpos - 1)))
                    Steel = Mid(Steel, intBreakpos + 1, Len(Steel))
                    intBreakpos = InStr(Steel, "+", CompareMethod.Text)
                Loop
            End If
            steels.Add((Steel))
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Validation by explicit type code: 0 and unknown codes accept anything; 1 passes when the
    ''' script control can evaluate the text; 2 checks and normalizes a rebar group. Any exception
    ''' shows one generic error message and returns False.
    ''' </summary>
    Public Function blnCheckData(ByRef sData As String, ByVal iType As Integer) As Boolean
        Try
            Select Case iType
                Case 0 '0.无限制
                    Return True
                Case 1 '1.数值(不支持小数点用在数值上面)
                    AxScriptControl1.Eval(sData)
                    Return True
                Case 2  '2.钢筋数据组集

                    Return blnCheckSteelData(sData)
                Case Else
                    Return True
            End Select
        Catch ex As Exception
            MsgBox("数据输入错误。", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "错误")
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Same rules as the overload above, but the type code comes from the field being edited, and
    ''' False is returned when no field is open.
    ''' </summary>
    Public Function blnCheckData(ByRef sData As String) As Boolean
        Try
            If clsCurDyEdit Is Nothing Then Return False
            Select Case clsCurDyEdit.iType
                Case 0 '0.无限制
                    Return True
                Case 1 '1.数值(不支持小数点用在数值上面)
                    AxScriptControl1.Eval(sData)
                    Return True
                Case 2  '2.钢筋数据组集

                    Return blnCheckSteelData(sData)
                Case Else
                    Return True
            End Select
        Catch ex As Exception
            MsgBox("数据输入错误。", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "错误")
            Return False
        End Try
    End Function
    '钢筋数据组的认证
    Public Function blnCheckSteelData(ByRef sSteelData As String) As Boolean
        '///能够检查成标准输出型的
        Dim sSingerSteel As String = ""
        Dim sTmpSteel As String
        Dim arrSteels As New ArrayList
        Dim iPos As Integer
        sTmpSteel = ""
        iPos = 0
        Try
            ' A blank group yields no items, so sSteelData becomes "" and the result is True.
            If GetSteelTypeNum(sSteelData, arrSteels) Then
                For Each sSingerSteel In arrSteels
                    If sSingerSteel.Length() <= 0 Then
                        MsgBox("输入钢筋数据格式错误", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "错误")
                        ' Exit Function here returns the Boolean default, False, after reporting
                        ' an empty item such as the one produced by "2C12+".
                        Exit Function
                    End If
                    iPos = InStr(sSingerSteel, "-", CompareMethod.Text)
                    Dim sFirst As String = Mid(sSingerSteel, 1, 1)
                    Dim iNum As Integer = 0
                    ' A count prefix is stripped only when the item also has a '-' spacing part,
                    ' because blnSteelDataFormat accepts spacing only in its grade-first form. For
                    ' example, "8C12-100" is checked as "C12-100" and then rebuilt as "8C12-100".
                    If iPos >= 1 And IsNumeric(sFirst) = True Then
                        ' The count is the leading digits: Val alone reads a grade D as an exponent (8D12 as 8E12).
                        iNum = Val(System.Text.RegularExpressions.Regex.Match(sSingerSteel, "^[0-9]+").Value)
                        sSingerSteel = Mid(sSingerSteel, CStr(iNum).Length + 1, sSingerSteel.Length)
                    End If
                    ' An item with no count and no spacing gets a dummy "2" in front so it takes
                    ' the count-first path, and that digit is removed again after the check. For
                    ' example, "C12" is checked as "2C12" and stored as "C12".
                    If iPos <= 0 And IsNumeric(sFirst) = False Then
                        sSingerSteel = "2" & sSingerSteel
                    End If
                    If blnSteelDataFormat(sSingerSteel) = True Then
                        ' When the parsed count is 0, as in "0C12-100", the count is not put back
                        ' and the item is stored as "C12-100".
                        If iPos >= 1 And IsNumeric(sFirst) = True And iNum <> 0 Then
                            sSingerSteel = CStr(iNum) & sSingerSteel
                        End If
                        If iPos <= 0 And IsNumeric(sFirst) = False Then
                            sSingerSteel = sSingerSteel.Substring(1)
                        End If
                        ' Normalized items are joined back with '+', so "2c12 + c14" style input
                        ' comes out uppercase with the spaces outside the items trimmed.
                        sTmpSteel = IIf(sTmpSteel.Length = 0, sSingerSteel, sTmpSteel & "+" & sSingerSteel)
                    Else
                        Return False
                    End If
                Next
            End If
            sSteelData = sTmpSteel
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Checks and normalizes one rebar item in one of two shapes. Count-first: digits, one grade
    ''' mark, then a diameter of digits and dots only. Grade-first: grade mark, diameter, '-', dense
    ''' spacing, and optionally '/' with a larger normal spacing. The rewritten item is returned
    ''' ByRef. Every rejection except a thrown exception shows a message first.
    ''' </summary>
    Public Function blnSteelDataFormat(ByRef sSteelData As String) As Boolean
        Dim iCount As Integer
        Dim sSteelDia As String
        Dim sSteelJ As String
        Dim sSteelJ1 As String
        Dim sTmpSteelData As String
        Dim ch As Char()
        Dim j As Integer
        Dim sDiaLimit(7) As Char
        Try
            '检查是否合法
            '第一步检查钢筋的标号
            '第二部检查数值
            '第三步检查是否有”-"
            '第四部检查加密间距
            '第五布检查非加密间距。
            sSteelData = sSteelData.Trim.ToUpper()
            ' Valid grade marks are A–D plus four symbols; the symbols '.', '+', '-' and '*' stand
            ' for A, B, C and D through the j - 4 step below.
            sDiaLimit(0) = "A"c
            sDiaLimit(1) = "B"c
            sDiaLimit(2) = "C"c
            sDiaLimit(3) = "D"c
            sDiaLimit(4) = "."c
            sDiaLimit(5) = "+"c
            sDiaLimit(6) = "-"c
            sDiaLimit(7) = "*"c
            Dim iIndex As Integer = 0
            iCount = 0
            If sSteelData.Length <= 0 Then
                MsgBox("你输入的钢筋数据格式不正确", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "错误")
                Return False
            End If
            ch = sSteelData.ToCharArray()
            ' Count-first form: every leading digit is copied. Running out of characters before a
            ' grade mark rejects the item, so "12" alone fails.
            If IsNumeric(ch(iIndex)) = True Then
                sTmpSteelData = CStr(ch(iIndex))
                iCount = iCount + 1
                iIndex += 1
                While True
                    If iIndex >= ch.GetLength(0) Then Return False
                    If IsNumeric(ch(iIndex)) = True Then
                        '是数值
                        sTmpSteelData &= CStr(ch(iIndex))
                        iCount = iCount + 1
                        iIndex += 1
                        Continue While
                    Else
                        '判断是否合法
                        j = 0
                        While j <= 7
                            If ch(iIndex) = sDiaLimit(j) Then Exit While
                            j = j + 1
                        End While
                        '判断直径是否合法
                        If j = 8 Then '非法
                            MsgBox("你输入的钢筋等级不正确", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "错误")
                            Return False
                        End If
                        ' A symbol mark is rewritten as its letter. For example, "2*12" becomes
                        ' "2D12", since '*' sits at position 7 and 7 - 4 = 3 selects "D".
                        If j >= 4 Then j = j - 4
                        sTmpSteelData &= CStr(sDiaLimit(j))
                        iCount = iCount + 1
                        iIndex += 1
                        Exit While
                    End If

                End While
                j = 0
                ' After the grade only digits and '.' may follow, so the count-first form cannot
                ' carry a spacing: "2C12-100" fails here, which is why blnCheckSteelData strips
                ' the count from items that have a '-'.
                For iIndex = iIndex To ch.GetLength(0) - 1
                    If (IsNumeric(ch(iIndex)) = False) And (CStr(ch(iIndex)) <> ".") Then
                        MsgBox("你输入的钢筋数据格式不正确", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "错误")
                        Return False
                    Else
                        sTmpSteelData &= CStr(ch(iIndex))
                        iCount = iCount + 1
                        sSteelDia &= CStr(ch(iIndex))
                    End If
                Next
                If blnCheckSteelDia(sSteelDia) = False Then
                    Return False
                End If
                sSteelData = sTmpSteelData
                blnSteelDataFormat = True
            Else
                '第一个是钢筋等级
                Dim i As Integer = 0
                While i <= 7
                    If ch(iIndex) = sDiaLimit(i) Then Exit While
                    i = i + 1
                End While
                '判断直径是否合法
                If i = 8 Then '非法
                    MsgBox("你输入的钢筋等级不正确", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "错误")
                    Return False
                End If
                If i >= 4 Then i = i - 4
                sTmpSteelData &= CStr(sDiaLimit(i))
                iCount = iCount + 1
                iIndex += 1
                '接着是钢筋直径 可能还有此
                j = 0
                For iIndex = iIndex To ch.GetLength(0) - 1
                    If (IsNumeric(ch(iIndex)) = False) And (CStr(ch(iIndex)) <> ".") Then Exit For
                    sTmpSteelData &= CStr(ch(iIndex))
                    sSteelDia &= CStr(ch(iIndex))
                    iCount = iCount + 1
                    j = j + 1
                Next
                Dim iCurIndex As Integer = iIndex
                Dim iCurCount As Integer = iCount
                ' The grade must be followed by at least one diameter digit and then more text; a
                ' bare "C12" fails here and is accepted only through the dummy count added by
                ' blnCheckSteelData.
                If iIndex >= ch.GetLength(0) Or j = 0 Then
                    MsgBox("你输入的钢筋数据格式不正确", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "错误")
                    Return False
                End If
                If blnCheckSteelDia(sSteelDia) = False Then
                    Return False
                End If
                If CStr(ch(iIndex)) <> "-" Then
                    MsgBox("你输入的钢筋数据格式不正确", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "错误")
                    Return False
                End If
                sTmpSteelData &= CStr(ch(iIndex))
                iCount = iCount + 1
                iIndex += 1
                j = 0
                For iIndex = iIndex To ch.GetLength(0) - 1
                    If (IsNumeric(ch(iIndex)) = False) Then Exit For
                    sTmpSteelData &= CStr(ch(iIndex))
                    sSteelJ &= CStr(ch(iIndex))
                    iCount = iCount + 1
                    j = j + 1
                Next

                ' After the dense spacing, the only character allowed is '/', and it must
                ' introduce the second spacing.
                If iIndex < ch.GetLength(0) Then
                    If CStr(ch(iIndex)) <> "/" Then
                        MsgBox("你输入的钢筋数据格式不正确", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "错误")
                        Return False
                    End If
                End If

                If j = 0 Then
                    MsgBox("你输入的钢筋数据格式不正确", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "错误")
                    Return False
                End If
                iCurCount = iCount
                If iIndex < ch.GetLength(0) Then
                    sTmpSteelData &= CStr(ch(iIndex))
                    iIndex += 1
                    j = 0
                    For iIndex = iIndex To ch.GetLength(0) - 1
                        If (IsNumeric(ch(iIndex)) = False) Then Exit For
                        sTmpSteelData &= CStr(ch(iIndex))
                        sSteelJ1 &= CStr(ch(iIndex))
                        iCount = iCount + 1
                        j = j + 1
                    Next
                    ' The second spacing must end the item, and the first must be strictly
                    ' smaller: "C12-100/200" passes, while "C12-200/100" and "C12-100/100" are
                    ' rejected.
                    If iIndex < ch.GetLength(0) Then
                        MsgBox("你输入的钢筋数据格式不正确", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "错误")
                        Return False
                    End If
                    iCurCount = iCount
                    If Not sSteelJ Is Nothing And Not sSteelJ1 Is Nothing Then
                        If CInt(sSteelJ) >= CInt(sSteelJ1) Then
                            MsgBox("你输入的钢筋数据格式不正确，加密间距不能大于等于非加密间距", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "错误")
                            Return False
                        End If
                    Else
                        MsgBox("你输入的钢筋数据格式不正确", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "错误")
                        Return False
                    End If
                End If
            End If
            sSteelData = sTmpSteelData
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Accepts a diameter only when it equals, as a Single, the sngDia of some entry in the shared
    ''' steel library list. For example, "12" and "12.0" match the same entry.
    ''' </summary>
    Private Function blnCheckSteelDia(ByVal sSteelDia As String) As Boolean
        Dim j As Integer
        Dim sngRouWDia As Single = CSng(sSteelDia)
        Try
            '在这个钢筋过程中检查是不是钢筋库中存在这个直径。
            For j = 0 To CForebearClass.CSteelLib.ArrSteelRouW.Count
                If CType(CForebearClass.CSteelLib.ArrSteelRouW.Item(j), CRouW).sngDia = sngRouWDia Then
                    Return True
                End If
            Next
            MsgBox("你输入的钢筋直径不正确!在库中没有找到该直径", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "错误")
            Return False
        Catch ex As Exception
            MsgBox("你输入的钢筋直径不正确!在库中没有找到该直径", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "错误")

            Return False
        End Try
    End Function


    '计算工程量
    Public Sub CountSteelData()
        '获取动态数组
        Try
            '表达式解析器
            clsExp.arrDynamic = GetDynamicArrayList()
            ' The evaluator must receive the current dynamic texts and the script control before
            ' any expression is evaluated.
            clsExp.ctlExp = Me.AxScriptControl1
            Dim clsExpData As clsSteelExpData
            Dim clxSteelExp As clsSteelExp
            Dim key As Object
            Dim slev As String
            Dim sdia As String
            Dim sj As String
            Dim sjj As String
            Dim i As Integer
            arrSteelExpData.Clear()
            For Each key In arrSteelExp.Keys
                clxSteelExp = CType(arrSteelExp.Item(key), clsSteelExp)
                clsExpData = New clsSteelExpData
                clsExpData.iSteelTotal = clsExp.CountSteelExpData(clxSteelExp.sSteelTotalExp)
                clsExpData.iSteelGroup = clsExp.CountSteelExpData(clxSteelExp.sSteelGroupExp)
                clsExpData.lngL1Leng = clsExp.CountSteelExpData(clxSteelExp.sL1Exp)
                clsExpData.lngL2Leng = clsExp.CountSteelExpData(clxSteelExp.sL2Exp)
                clsExpData.lngL3Leng = clsExp.CountSteelExpData(clxSteelExp.sL3Exp)
                clsExpData.lngL4Leng = clsExp.CountSteelExpData(clxSteelExp.sL4Exp)
                clsExpData.lngL5Leng = clsExp.CountSteelExpData(clxSteelExp.sL5Exp)
                clsExpData.lngL6Leng = clsExp.CountSteelExpData(clxSteelExp.sL6Exp)
                clsExpData.lngL7Leng = clsExp.CountSteelExpData(clxSteelExp.sL7Exp)
                clsExpData.lngL8Leng = clsExp.CountSteelExpData(clxSteelExp.sL8Exp)
                clsExpData.lngL9Leng = clsExp.CountSteelExpData(clxSteelExp.sL9Exp)
                clsExpData.lngL1dx = clsExp.CountSteelExpData(clxSteelExp.sL1dx)
                clsExpData.lngL2dx = clsExp.CountSteelExpData(clxSteelExp.sL2dx)
                clsExpData.lngL3dx = clsExp.CountSteelExpData(clxSteelExp.sL3dx)
                clsExpData.lngL4dx = clsExp.CountSteelExpData(clxSteelExp.sL4dx)
                clsExpData.lngL5dx = clsExp.CountSteelExpData(clxSteelExp.sL5dx)
                clsExpData.lngL6dx = clsExp.CountSteelExpData(clxSteelExp.sL6dx)
                clsExpData.lngL7dx = clsExp.CountSteelExpData(clxSteelExp.sL7dx)
                clsExpData.lngL8dx = clsExp.CountSteelExpData(clxSteelExp.sL8dx)
                clsExpData.lngL9dx = clsExp.CountSteelExpData(clxSteelExp.sL9dx)
                clsExpData.sSteelCode = clxSteelExp.sSteelCode
                clsExpData.sSteelName = clxSteelExp.sSteelName
                clsExpData.iSteelType = clxSteelExp.iSteelType
                ' The variable name is the part before the first '.' of the grade expression, and
                ' the diameter expression overrides it when both have one. For example, a diameter
                ' "X.Y" gives the name "X"; a leading '.' (index 0) gives no name.
                If Not clxSteelExp.sSteelGrade Is Nothing Then
                    i = clxSteelExp.sSteelGrade.IndexOf(".")
                    If i > 0 Then
                        clsExpData.sSteelValName = Mid(clxSteelExp.sSteelGrade, 1, i)
                    End If
                End If

                If Not clxSteelExp.sSteelDia Is Nothing Then
                    i = clxSteelExp.sSteelDia.IndexOf(".")
                    If i > 0 Then
                        clsExpData.sSteelValName = Mid(clxSteelExp.sSteelDia, 1, i)
                    End If
                End If
                If clsExpData.sSteelValName.Length > 0 Then
                    clsExpData.sSteelInputVal = clsExp.EqVariable(clsExpData.sSteelValName)
                End If
                If clsExpData.sSteelInputVal Is Nothing Then clsExpData.sSteelInputVal = ""
                ' A rebar is counted only when its input variable resolves to a non-empty value;
                ' otherwise it is left out of arrSteelExpData.
                If clsExpData.sSteelInputVal.Length > 0 Then
                    slev = clsExp.EqVariable(clxSteelExp.sSteelGrade)
                    sdia = clsExp.EqVariable(clxSteelExp.sSteelDia)
                    sj = clsExp.EqVariable(clxSteelExp.sSteelJ)
                    sjj = clsExp.EqVariable(clxSteelExp.sSteelJ1)
                    If slev Is Nothing Then slev = ""
                    ' Empty grade or diameter results fall back to the evaluator's own iGrade and
                    ' sngDia; empty spacings fall back to the variable's ".J" and ".J1" members,
                    ' or to 0 when there is no variable name.
                    If slev.Length <= 0 Then
                        clsExpData.iSteelGrade = clsExp.iGrade
                    Else
                        clsExpData.iSteelGrade = Val(slev)
                    End If

                    If sdia Is Nothing Then sdia = ""
                    If sdia.Length <= 0 Then
                        clsExpData.sngSteelDia = clsExp.sngDia
                    Else
                        clsExpData.sngSteelDia = Val(sdia)
                    End If

                    If sj Is Nothing Then sj = ""
                    If sj.Length <= 0 Then
                        If clsExpData.sSteelValName.Length > 0 Then
                            clsExpData.iSteelJ = Val(clsExp.EqVariable(clsExpData.sSteelValName + ".J"))
                        Else
                            clsExpData.iSteelJ = 0
                        End If
                    Else
                        clsExpData.iSteelJ = Val(sj)
                    End If
                    If sjj Is Nothing Then sjj = ""
                    If sjj.Length <= 0 Then
                        If clsExpData.sSteelValName.Length > 0 Then
                            clsExpData.iSteelJ1 = Val(clsExp.EqVariable(clsExpData.sSteelValName + ".J1"))
                        Else
                            clsExpData.iSteelJ1 = 0
                        End If

                    Else
                        clsExpData.iSteelJ1 = Val(sjj)
                    End If
                    clsExpData.CountSteelData(ctlSteel)
                    arrSteelExpData.Add(clsExpData)
                End If
                clsExpData = Nothing
            Next
            ' Wall parameters are evaluated only when the loaded file supplied a clsWallCoutPara.
            ' The three rebar lists pass through JoinSteel, so like items are merged.
            If Not clsPara Is Nothing Then
                If clsParaValue Is Nothing Then clsParaValue = New clsWallParaData
                clsParaValue.lngWallDeep = clsExp.CountSteelExpData(clsPara.sWallDeepExp)
                clsParaValue.lngTongLen = clsExp.CountSteelExpData(clsPara.sTongLenExp)
                clsParaValue.lngLaJinShuiZ = clsExp.CountSteelExpData(clsPara.sLaJinShuiZExp)
                clsParaValue.lngLaJinShuiP = clsExp.CountSteelExpData(clsPara.sLaJinShuiPExp)
                clsParaValue.sLaJin = JoinSteel(clsExp.EqFilter(clsPara.sLaJinFanWeiExp))
                clsParaValue.lngHideColum = clsExp.CountSteelExpData(clsPara.sHideColumExp)
                clsParaValue.lngHideBeam = clsExp.CountSteelExpData(clsPara.sHideBeamExp)
                clsParaValue.sShuZhiJin = JoinSteel(clsExp.EqFilter(clsPara.sShuZhiJinExp))
                clsParaValue.sShuiPingJin = JoinSteel(clsExp.EqFilter(clsPara.sShuiPingJinExp))
                clsParaValue.lngHollowHeight = clsExp.CountSteelExpData(clsPara.sHollowHeightExp)
                clsParaValue.lngHollowWidth = clsExp.CountSteelExpData(clsPara.sHollowWidthExp)
                clsParaValue.lngHollowX = clsExp.CountSteelExpData(clsPara.sHollowXExp)
                clsParaValue.lngHollowY = clsExp.CountSteelExpData(clsPara.sHollowYExp)
            End If
            If Not clsSectPara Is Nothing Then
                If clsSectParaValue Is Nothing Then clsSectParaValue = New clsSectHookParaData
                If clsSectPara.sSectHookJMFanWeiExp Is Nothing Then
                    clsSectPara.sSectHookJMFanWeiExp = ""
                End If
                ' Bound expressions are split on ';' and each part is evaluated in order. For
                ' example, "a;b;c" gives three entries. A blank expression leaves the previous
                ' list untouched instead of clearing it.
                If clsSectPara.sSectHookJMFanWeiExp.Length > 0 Then
                    clsSectParaValue.arrJMBound.Clear()
                    If clsSectPara.sSectHookJMFanWeiExp.IndexOf(";") >= 0 Then
                        For i = 1 To clsSectPara.sSectHookJMFanWeiExp.Split(CChar(";")).GetLength(0)
                            clsSectParaValue.arrJMBound.Add(clsExp.CountSteelExpData(clsSectPara.sSectHookJMFanWeiExp.Split(CChar(";"))(i - 1)))
                        Next
                    Else
                        clsSectParaValue.arrJMBound.Add(clsExp.CountSteelExpData(clsSectPara.sSectHookJMFanWeiExp))
                    End If
                End If
                If clsSectPara.sSectHookFanWeiExp Is Nothing Then
                    clsSectPara.sSectHookFanWeiExp = ""
                End If
                If clsSectPara.sSectHookFanWeiExp.Length > 0 Then
                    clsSectParaValue.arrBound.Clear()
                    If clsSectPara.sSectHookFanWeiExp.IndexOf(";") >= 0 Then
                        For i = 1 To clsSectPara.sSectHookFanWeiExp.Split(CChar(";")).GetLength(0)
                            clsSectParaValue.arrBound.Add(clsExp.CountSteelExpData(clsSectPara.sSectHookFanWeiExp.Split(CChar(";"))(i - 1)))
                        Next
                    Else
                        clsSectParaValue.arrBound.Add(clsExp.CountSteelExpData(clsSectPara.sSectHookFanWeiExp))
                    End If
                End If
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
    
    ''' <summary>
    ''' Merges items of a '+' group that share grade, diameter and spacing by adding their counts.
    ''' For example, "2C12+3C12+2B10" gives "5C12+2B10". Blank input returns "", and a single item
    ''' is returned unchanged.
    ''' </summary>
    Public Function JoinSteel(ByVal sSteel As String) As String
        If sSteel.Length < 0 Then Return ""
        Dim arrSteels As New ArrayList
        Dim a As Integer = 1
        Dim k As Integer = a + 1
        Dim bln As Boolean = False
        Dim sTmp As String = ""
        Dim sData As String = ""
        If GetSteelTypeNum(sSteel, arrSteels) = False Then
            Return ""
        End If
        If arrSteels.Count < 2 Then
            Return sSteel
        End If
        ' a is a 1-based cursor: a successful merge replaces item a, removes the partner and
        ' rescans from the same a, and a advances only when no partner was found. Order of first
        ' appearance is kept.
        While a < arrSteels.Count
            bln = False
            For k = a + 1 To arrSteels.Count
                sTmp = JoinSteel(arrSteels(a - 1), arrSteels(k - 1))
                If sTmp.Length > 0 Then
                    arrSteels(a - 1) = sTmp
                    arrSteels.RemoveAt(k - 1)
                    bln = True
                    Exit For
                End If
            Next
            If bln = False Then a = a + 1
        End While
        For Each sTmp In arrSteels
            If sData.Length <= 0 Then
                sData &= sTmp
            Else
                sData = sData & "+" & sTmp
            End If
        Next
        Return sData
    End Function

    ''' <summary>
    ''' Returns the merged item, or "" when either item fails to parse or the grade, diameter or
    ''' spacing differ. For example, "C8-200" and "C8-200" give "2C8-200", and "2C12" and "3C12"
    ''' give "5C12".
    ''' </summary>
    Public Function JoinSteel(ByVal steel1 As String, ByVal steel2 As String) As String
        Dim bln1 As Boolean = True
        Dim bln2 As Boolean = True
        Dim sig1 As Boolean = True
        Dim sig2 As Boolean = True
        Dim lDis1 As Long
        Dim lDis2 As Long
        Dim Gs1 As Integer
        Dim Gs2 As Integer
        Dim Dj1 As Integer
        Dim Dj2 As Integer
        Dim Zj1 As Single
        Dim Zj2 As Single
        Dim sData As String = ""
        bln1 = GetSteelGsDjZjDis(steel1, Gs1, Dj1, Zj1, lDis1)
        If bln1 = False Then sig1 = False
        bln2 = GetSteelGsDjZjDis(steel2, Gs2, Dj2, Zj2, lDis2)
        If bln2 = False Then sig2 = False
        If sig1 = True And sig2 = True Then
            If Dj1 = Dj2 And Zj1 = Zj2 And lDis2 = lDis1 Then
                Gs1 = Gs2 + Gs1
                If lDis1 = 0 Then
                    sData = CStr(Gs1) & GetGradeString(Dj1) & CStr(Zj1)
                End If
                If lDis1 > 0 Then
                    sData = CStr(Gs1) & GetGradeString(Dj1) & CStr(Zj1) & "-" & CStr(lDis1)
                End If
                Return sData.ToUpper().Trim()
            Else
                Return ""
            End If
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Parses count, grade number, diameter and spacing out of one item and returns True only when
    ''' all are positive. For example, "3C12-150" gives 3, 3, 12 and 150; "C8" gives 1, 3, 8 and 0;
    ''' text after '-' that is not numeric returns False.
    ''' </summary>
    Public Function GetSteelGsDjZjDis(ByVal Steel As String, ByRef Gs As Integer, ByRef Dj As Integer, ByRef Zj As Single, ByRef Dis As Integer) As Boolean
        Try
            Dim sGs As String
            Dim sDis As String
            Dim i As Integer
            Gs = 0
            Dj = 0
            Zj = 0
            Dis = 0
            Steel = UCase(Trim(Steel))
            i = InStr(Steel, "-", CompareMethod.Text)
            If i > 0 Then
                sDis = Mid(Steel, i + 1, Steel.Length - i)
                If IsNumeric(sDis) Then
                    Dis = CInt(sDis)
                Else
                    Return False
                End If
                Steel = Mid(Steel, 1, i - 1)
            End If
            ' The first non-digit is taken as the grade and everything after it as the diameter.
            ' With no letter at all, the count stays 0 and the item is rejected.
            For i = 1 To Len(Steel)
                sGs = Mid(Steel, i, 1)
                If IsNumeric(sGs) = False Then
                    If i > 1 Then
                        '800C12
                        Gs = Mid(Steel, 1, i - 1)
                        Zj = Mid(Steel, i + 1, Len(Steel))
                    Else
                        Gs = 1
                        Zj = Mid(Steel, i + 1, Len(Steel))
                    End If
                    Exit For
                End If
            Next
            Dj = GetGradeInteger(sGs)
            If Gs <= 0 Or Zj <= 0 Or Dj <= 0 Or Dis < 0 Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            ' Conversion errors, such as a non-numeric diameter, show a message and return False.
            MsgBox("钢筋数据输入格式错误，请检查!", MsgBoxStyle.Critical+MsgBoxStyle.OkOnly, "错误")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Maps grade letters A–D (either case) to 1–4, and any other character to 1; GetGradeString
    ''' below is its inverse for 1–4 and gives "A" otherwise.
    ''' </summary>
    Public Function GetGradeInteger(ByVal sGrade As String) As Integer
        Select Case sGrade
            Case "A", "a"
                Return 1
            Case "B", "b"
                Return 2
            Case "C", "c"
                Return 3
            Case "D", "d"
                Return 4
            Case Else
                Return 1
        End Select
    End Function
    Public Function GetGradeString(ByVal iGrade As Integer) As String
        Select Case iGrade
            Case 1
                Return "A"
            Case 2
                Return "B"
            Case 3
                Return "C"
            Case 4
                Return "D"
            Case Else
                Return "A"
        End Select
    End Function
    ''' <summary>
    ''' Collects references to the drawing elements whose runtime type is exactly CDynamicText, in
    ''' NormalElements order; the list is empty when there are none.
    ''' </summary>
    Public Function GetDynamicArrayList() As System.Collections.ArrayList
        Dim arrDynamicText As New ArrayList
        Dim clsDynamic As CDynamicText
        Dim i As Object
        For i = 0 To CSharedSect.NormalElements.Count - 1
            If CSharedSect.NormalElements(i).GetType() Is GetType(CDynamicText) Then
                clsDynamic = New CDynamicText
                clsDynamic = CType(CSharedSect.NormalElements(CInt(i)), CDynamicText)
                arrDynamicText.Add(clsDynamic)
                clsDynamic = Nothing
            End If
        Next
        Return arrDynamicText
    End Function
    ''' <summary>
    ''' Same selection as GetDynamicArrayList, but as an array that stays Nothing when no dynamic
    ''' text exists, because ReDim never runs.
    ''' </summary>
    Public Function GetDynamicArray() As CDynamicText()
        Dim i As Integer
        Dim iCount As Integer = 0
        Dim arrDynamicTxt() As CDynamicText
        For i = 0 To CSharedSect.NormalElements.Count - 1
            If CSharedSect.NormalElements(i).GetType Is GetType(CDynamicText) Then
                ReDim Preserve arrDynamicTxt(iCount)
                arrDynamicTxt(iCount) = CType(CSharedSect.NormalElements(i), CDynamicText)
                iCount = iCount + 1
            End If
        Next
        Return arrDynamicTxt
    End Function
    ''' <summary>
    ''' Resets every field that has an "InitName" entry to that stored value; fields without one
    ''' keep their current text.
    ''' </summary>
    Private Sub conMenGetInitData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conMenGetInitData.Click
        Dim arrTxts As System.Collections.ArrayList = GetDynamicArrayList()
        Dim clsDy As CDynamicText
        Dim i As Integer
        Dim sArrName As String = "InitName"
        Try
            If arrTxts.Count > 0 Then
                clsDy = CType(arrTxts(0), CDynamicText)
            Else
                MsgBox("对不起！没有找到需要输入的文本数据", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "错误")
                Exit Sub
            End If

            For i = 0 To arrTxts.Count - 1
                clsDy = CType(arrTxts(i), CDynamicText)
                '检查是不是在要查找的哈希表中
                If clsDy.arrInitData.Contains(sArrName) Then
                    clsDy.sDebugText = CType(clsDy.arrInitData(sArrName), CInitData).sData
                End If
            Next
            Me.Refresh()


        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Offers the saved groups (all but "InitName") listed from the first field's table, then
    ''' copies the chosen group's value into every field that has it.
    ''' </summary>
    Private Sub conMenGetData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conMenGetData.Click
        Dim arrTxts As System.Collections.ArrayList = GetDynamicArrayList()
        Dim clsDy As CDynamicText
        Dim i As Integer
        Try
            If arrTxts.Count > 0 Then
                clsDy = CType(arrTxts(0), CDynamicText)
                If clsDy.arrInitData.Keys.Count <= 0 Then
                    MsgBox("对不起！没有找到设置文本数据组", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "错误")
                    Exit Sub
                End If
            Else
                MsgBox("对不起！没有找到需要输入的文本数据", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "错误")
                Exit Sub
            End If
            'FrmInitData
            Dim frm As New FrmInitData
            Dim sData As CInitData
            Dim key As Object
            frm.ButDel.Hide()

            frm.LBoxInitData.Items.Clear()
            For Each key In clsDy.arrInitData.Keys
                sData = CType(clsDy.arrInitData(key), CInitData)
                If sData.sName <> "InitName" Then
                    ' Each list entry is the name, five spaces, then the date; the name is
                    ' recovered below by cutting at the last five-space run. For example, "Beam
                    ' date" gives "Beam".
                    frm.LBoxInitData.Items.Add(sData.sName & "     " & sData.tDate)
                End If
            Next
            Dim strSel As String
            If frm.ShowDialog() = DialogResult.Cancel Then
                Exit Sub
            End If
            strSel = CStr(frm.LBoxInitData.SelectedItem)
            sCurGetArrName = Mid(strSel, 1, InStrRev(strSel, "     ") - 1)
            For i = 0 To arrTxts.Count - 1
                clsDy = CType(arrTxts(i), CDynamicText)
                '检查是不是在要查找的哈希表中
                If clsDy.arrInitData.Contains(sCurGetArrName) Then
                    clsDy.sDebugText = CType(clsDy.arrInitData(sCurGetArrName), CInitData).sData
                End If
            Next
            Me.Refresh()
            blnChang = True

            RaiseEvent clk_ChangeDataGroup(Me)


        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Save writes into the current group, except when that group is blank or the initial
    ''' "InitName" group; then it asks for a new name through Save As.
    ''' </summary>
    Private Sub conMenSaveData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conMenSaveData.Click
        '保存数据的时候要检查是不是这个组的数据。
        If sCurGetArrName.Length <= 0 Or (sCurGetArrName = "InitName") Then
            conMenSaveAs_Click()
        Else
            conMenSaveData_Click()
        End If
    End Sub
    ''' <summary>
    ''' Stores every field's current text under sCurGetArrName, creating missing entries and
    ''' stamping today's date, then writes the library file. An exception skips the cursor reset and
    ''' the flag clear.
    ''' </summary>
    Public Sub conMenSaveData_Click()
        Dim arrTxts As System.Collections.ArrayList = GetDynamicArrayList()
        Dim clsDy As CDynamicText
        Dim i As Integer
        Dim clsNewData As CInitData
        Try
            If arrTxts.Count > 0 Then
                clsDy = CType(arrTxts(0), CDynamicText)
            Else
                Exit Sub
            End If
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            For i = 0 To arrTxts.Count - 1
                clsDy = CType(arrTxts(i), CDynamicText)
                '检查是不是在要查找的哈希表中
                If clsDy.arrInitData.Contains(sCurGetArrName) Then
                    CType(clsDy.arrInitData(sCurGetArrName), CInitData).sData = clsDy.sDebugText
                    CType(clsDy.arrInitData(sCurGetArrName), CInitData).tDate = Now.Date()
                Else
                    clsNewData = New CInitData
                    clsNewData.sName = sCurGetArrName
                    clsNewData.sData = clsDy.sDebugText
                    clsNewData.tDate = Now.Date()
                    clsDy.arrInitData.Add(clsNewData.sName, clsNewData)
                    clsNewData = Nothing
                End If
            Next
            Me.Refresh()
            SaveCompLibData()
            Me.Cursor = System.Windows.Forms.Cursors.Default
            blnChang = False
        Catch ex As Exception
        End Try
    End Sub

    Private Sub conMenAsSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conMenAsSave.Click
        conMenSaveAs_Click()
    End Sub
    ''' <summary>
    ''' Asks for a group name and keeps asking while the name already exists and overwriting is
    ''' declined. A blank name cancels without changes; confirming overwrites that group in every
    ''' field, and the file is then saved.
    ''' </summary>
    Public Sub conMenSaveAs_Click()
        Dim arrTxts As System.Collections.ArrayList = GetDynamicArrayList()
        Dim clsDy As CDynamicText
        Dim i As Integer
        Dim sName As String
        Dim clsNewData As CInitData
        Try
            If arrTxts.Count > 0 Then
                clsDy = CType(arrTxts(0), CDynamicText)
            Else
                MsgBox("对不起！没有找到需要输入的文本数据", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "错误")
                Exit Sub
            End If
            '判断是不是存在
            sName = InputBox("请输入要保存数据组的名称", "输入").Trim()
            ' Only the first field's table is checked for duplicate names; the write loop below
            ' still creates or overwrites the entry in each field.
            While (clsDy.arrInitData.Contains(sName))
                If MsgBox("数据组名称 " & sName & "  已经存在,确定覆盖吗?", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "提示") = MsgBoxResult.No Then
                    sName = InputBox(sName & " 名称出现重复,请重新输入要保存数据组的名称", "输入").Trim()
                    If sName.Length <= 0 Then Exit While
                Else
                    Exit While
                End If
            End While

            If sName.Length <= 0 Then Exit Sub
            For i = 0 To arrTxts.Count - 1
                clsDy = CType(arrTxts(i), CDynamicText)
                '检查是不是在要查找的哈希表中
                If clsDy.arrInitData.Contains(sName) Then
                    CType(clsDy.arrInitData(sName), CInitData).sData = clsDy.sDebugText
                    CType(clsDy.arrInitData(sName), CInitData).tDate = Now.Date()
                Else
                    clsNewData = New CInitData
                    clsNewData.sName = sName
                    clsNewData.sData = clsDy.sDebugText
                    clsNewData.tDate = Now.Date()
                    clsDy.arrInitData.Add(clsNewData.sName, clsNewData)
                    clsNewData = Nothing
                End If
            Next
            Me.Refresh()
            SaveCompLibData()
            blnChang = False
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Stores the current field values as the "InitName" group, which InitData and
    ''' conMenGetInitData read back, then saves the file and confirms.
    ''' </summary>
    Private Sub conMenSaveInit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conMenSaveInit.Click
        Dim arrTxts As System.Collections.ArrayList = GetDynamicArrayList()
        Dim clsDy As CDynamicText
        Dim i As Integer
        Dim sInitName As String = "InitName"
        Dim clsNewData As CInitData
        Try
            If arrTxts.Count > 0 Then
                clsDy = CType(arrTxts(0), CDynamicText)
            Else
                MsgBox("对不起！没有找到需要输入的文本数据", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "错误")
                Exit Sub
            End If
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            For i = 0 To arrTxts.Count - 1
                clsDy = CType(arrTxts(i), CDynamicText)
                '检查是不是在要查找的哈希表中
                If clsDy.arrInitData.Contains(sInitName) Then
                    CType(clsDy.arrInitData(sInitName), CInitData).sData = clsDy.sDebugText
                    CType(clsDy.arrInitData(sInitName), CInitData).tDate = Now.Date()
                Else
                    clsNewData = New CInitData
                    clsNewData.sName = sInitName
                    clsNewData.sData = clsDy.sDebugText
                    clsNewData.tDate = Now.Date()
                    clsDy.arrInitData.Add(clsNewData.sName, clsNewData)
                    clsNewData = Nothing
                End If
            Next
            Me.Refresh()

            SaveCompLibData()
            blnChang = False
            Me.Cursor = System.Windows.Forms.Cursors.Default
            MsgBox("保存为初始化数据成功", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Runs after every successful ShowCompDebug(strFile): it fills the fields from "InitName" and
    ''' makes that the current group, so a following Save goes to Save As.
    ''' </summary>
    Private Sub InitData()
        Dim arrTxts As System.Collections.ArrayList = GetDynamicArrayList()
        Dim clsDy As CDynamicText
        Dim i As Integer
        Dim sArrName As String = "InitName"
        Try
            If arrTxts.Count > 0 Then
                clsDy = CType(arrTxts(0), CDynamicText)
            Else
                MsgBox("对不起！没有找到需要输入的文本数据", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "错误")
                Exit Sub
            End If

            For i = 0 To arrTxts.Count - 1
                clsDy = CType(arrTxts(i), CDynamicText)
                '检查是不是在要查找的哈希表中
                If clsDy.arrInitData.Contains(sArrName) Then
                    clsDy.sDebugText = CType(clsDy.arrInitData(sArrName), CInitData).sData
                End If
            Next
            sCurGetArrName = sArrName
            Me.Refresh()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Group names are taken from the first field's table, but every name collected in frm.arrDel
    ''' is removed from each field's table, and the file is then saved.
    ''' </summary>
    Private Sub conMenDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conMenDel.Click
        Dim arrTxts As System.Collections.ArrayList = GetDynamicArrayList()
        Dim clsDy As CDynamicText
        Dim i As Integer
        Dim j As Integer
        Dim sDataName As String
        Try
            If arrTxts.Count > 0 Then
                clsDy = CType(arrTxts(0), CDynamicText)
                If clsDy.arrInitData.Keys.Count <= 0 Then
                    MsgBox("对不起！没有找到设置文本数据组", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "错误")
                    Exit Sub
                End If
            Else
                MsgBox("对不起！没有找到需要输入的文本数据", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "错误")
                Exit Sub
            End If
            'FrmInitData
            Dim frm As New FrmInitData
            Dim sData As CInitData
            Dim key As Object
            frm.ButDel.Show()

            frm.LBoxInitData.Items.Clear()
            frm.arrDel.Clear()
            For Each key In clsDy.arrInitData.Keys
                sData = CType(clsDy.arrInitData(key), CInitData)
                If sData.sName <> "InitName" Then
                    frm.LBoxInitData.Items.Add(sData.sName & "     " & sData.tDate)
                End If
            Next
            If frm.ShowDialog() = DialogResult.Cancel Then
                Exit Sub
            End If
            For i = 0 To frm.arrDel.Count - 1
                For j = 0 To arrTxts.Count - 1
                    clsDy = CType(arrTxts(j), CDynamicText)
                    sDataName = CStr(frm.arrDel(i))
                    If clsDy.arrInitData.Contains(sDataName) Then
                        clsDy.arrInitData.Remove(sDataName)

                    End If
                Next
            Next
            Me.Refresh()
            SaveCompLibData()
            blnChang = False

        Catch ex As Exception
        End Try
    End Sub
    Private Sub conMenCountSteel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conMenCountSteel.Click
        RaiseEvent clk_CountSteel(Me)
    End Sub
    ''' <summary>
    ''' The SetSYS* methods below only store global settings on the evaluator; they affect the next
    ''' CountSteelData call, not values already computed.
    ''' </summary>
    Public Sub SetSYSBaoHuCeng(ByVal iSYSBaoHuCeng As Integer)
        clsExp.iSYSBHCDeep = iSYSBaoHuCeng
    End Sub
    Public Sub SetSYSHuNiTu(ByVal iSYSHuNiTu As Integer)
        clsExp.iSYSHNT = iSYSHuNiTu
    End Sub
    Public Sub SetSYSKCoat(ByVal bKCoat As Boolean)
        clsExp.blnKCoat = bKCoat
    End Sub
    Public Sub SetSYSKDisturb(ByVal bKDisturb As Integer)
        clsExp.blnkDisturb = bKDisturb
    End Sub
    Public Sub SetSYSKangZhenGrade(ByVal beKangZhenGrade As Byte)
        clsExp.byeComKangZhenGrade = beKangZhenGrade
    End Sub

    Public Sub SetSYSMaoGuGuiFan(ByVal sCurGuiFan As String)
        clsExp.sCurGuiFan = sCurGuiFan
    End Sub
    Private Sub CompDrawBoard_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles CompDrawBoard.DoubleClick
        RaiseEvent DouClk_DrawBoard(Me, e)
    End Sub
    Private Sub CompDrawBoard_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CompDrawBoard.MouseMove
        RaiseEvent MouseMove_DrawBoard(Me)
    End Sub

    ''' <summary>
    ''' A click in the editor re-anchors the value list under it and toggles its visibility.
    ''' </summary>
    Private Sub txtCompEdit_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtCompEdit.MouseDown
        listBoxCompEdit.Left = txtCompEdit.Left
        listBoxCompEdit.Top = txtCompEdit.Top + txtCompEdit.Height
        listBoxCompEdit.Width = txtCompEdit.Width
        listBoxCompEdit.Visible = Not listBoxCompEdit.Visible
    End Sub

    ''' <summary>
    ''' Picking a list value only fills the text box; it is committed when Enter is pressed in the
    ''' text box.
    ''' </summary>
    Private Sub listBoxCompEdit_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles listBoxCompEdit.DoubleClick
        txtCompEdit.Text = CStr(listBoxCompEdit.SelectedItem)
        txtCompEdit.Focus()
    End Sub

    Private Sub listBoxCompEdit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles listBoxCompEdit.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtCompEdit.Text = CStr(listBoxCompEdit.SelectedItem)
            txtCompEdit.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Focus is taken on click so that the board receives MouseWheel events.
    ''' </summary>
    Private Sub CompDrawBoard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CompDrawBoard.Click
        CompDrawBoard.Focus()
    End Sub

    ''' <summary>
    ''' Each wheel notch moves the vertical bar by 15, clamped to its range. For example, Value 990
    ''' with Maximum 1000 scrolled down goes to 1000. Setting Value runs VScrollBar1_ValueChanged,
    ''' which syncs the shared bar and repaints.
    ''' </summary>
    Private Sub CompDrawBoard_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CompDrawBoard.MouseWheel
        Dim lValue As Long
        If e.Delta < 0 Then
            lValue = VScrollBar1.Value + 15
            If lValue <= VScrollBar1.Maximum Then
                VScrollBar1.Value = lValue
            Else
                VScrollBar1.Value = VScrollBar1.Maximum
            End If
        Else
            lValue = VScrollBar1.Value - 15
            If lValue >= VScrollBar1.Minimum Then
                VScrollBar1.Value = lValue
            Else
                VScrollBar1.Value = VScrollBar1.Minimum
            End If
        End If
    End Sub

End Class
