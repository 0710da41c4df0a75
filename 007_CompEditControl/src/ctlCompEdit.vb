Partial Public Class ctlCompEdit

    Public Sub New()
        MyBase.New()

        '该调用是 Windows 窗体设计器所必需的。
        Try
            InitializeComponent()
        Catch ex As Exception
            Throw
        End Try
    End Sub

#Region "变量"
    ''' <summary>
    ''' Steel bar expressions read from the library, keyed by the integers 0, 1, 2… in file order as
    ''' GetCompLibData assigns them. SaveCompLibData writes each value back except those whose
    ''' sSteelCode equals the literal it compares against. CountSteelData walks this table to build
    ''' arrSteelExpData.
    ''' </summary>
    Public arrSteelExp As New Hashtable
    ''' <summary>
    ''' Output of CountSteelData. It is cleared at the start of each run, then filled with one
    ''' clsSteelExpData per bar item of every steel expression. When a section is present, one more
    ''' record is added per hook of the active section editor.
    ''' </summary>
    Public arrSteelExpData As New ArrayList
    ''' <summary>
    ''' Path of the library that is loaded. It is set only after ShowCompDebug(strFile) loads
    ''' successfully, and read by the parameterless ShowCompDebug and SaveCompLibData, which do
    ''' nothing useful while it is empty.
    ''' </summary>
    Public sCurCompFileName As String = ""
    ''' <summary>
    ''' Dynamic text being edited in txtCompEdit. MouseUp sets it to the picked element and the
    ''' Enter handler moves it to the next element. While it is Nothing, blnCheckData rejects input,
    ''' so nothing is committed.
    ''' </summary>
    Private clsCurDyEdit As ClassGraphics.ClassGraphics.CDynamicText
    ''' <summary>
    ''' Expression evaluator shared by every calculation here. CountSteelData and the SetHookHNTBHC
    ''' handlers load it with the current dynamic texts and the script control before evaluating.
    ''' The SetSYS* methods write its system-wide settings, which affect later evaluations.
    ''' </summary>
    Public clsExp As New clsDecipherExp
    ''' <summary>
    ''' Wall calculation parameters from the library. Loading sets this to Nothing and replaces it
    ''' only if the file holds a clsWallCoutPara. Saving substitutes an empty instance when it is
    ''' Nothing, so every saved file contains one.
    ''' </summary>
    Private clsPara As New clsWallCoutPara
    ''' <summary>
    ''' Section and hook calculation parameters. Loading and saving handle it the same way as
    ''' clsPara. CountSteelData and the SetHookHNTBHC handlers evaluate its expressions.
    ''' </summary>
    Private clsSectPara As New clsSectCoutPara


    ''' <summary>
    ''' Evaluated wall values, written by CountSteelData when clsPara exists; created there if
    ''' Nothing.
    ''' </summary>
    Public clsParaValue As New clsWallParaData
    ''' <summary>
    ''' Evaluated section values (bound lists, append count, protective layer and concrete numbers),
    ''' written by CountSteelData and the CountSectType methods.
    ''' </summary>
    Public clsSectParaValue As New clsSectHookParaData

    ''' <summary>
    ''' Passed to every clsSteelExpData.CountSteelData call.
    ''' </summary>
    Private ctlSteel As New SteelProject.SteelControl
    ''' <summary>
    ''' Unsaved-changes flag for this control. Committing an entry, loading a data group and section
    ''' editor changes set it to True. A successful load or save clears it.
    ''' </summary>
    Public blnChang As Boolean = False

    ''' <summary>
    ''' Receives each string item met during the load's second pass, so it ends up holding the last
    ''' string in the file.
    ''' </summary>
    Private strCurVar As String = ""
    ''' <summary>
    ''' Active section type: "A", "B" or empty. GetCompLibData chooses it from the section rectangle
    ''' element it finds. Hook properties, Refursh, the scroll handlers and CountSteelData all
    ''' branch on it.
    ''' </summary>
    Public sSectType As String = ""
    ''' <summary>
    ''' Backing store for sHookLibName, forced to empty when no section type is active.
    ''' </summary>
    Public HookLibName As String = ""

    ''' <summary>
    ''' Backing field for iEditFlag; MouseUp also reads it through the property.
    ''' </summary>
    Private EditFlag As Integer = 1 '0：不可以编辑 1可以编辑
#End Region
    '双击画板属性
    Public Event DouClk_DrawBoard(ByVal sender As Object, ByVal e As System.EventArgs)
    '移动的时候在画板上信息
    Public Event MouseMove_DrawBoard(ByVal sender As Object)
    '回车事件
    Public Event clk_clsDyTxtEnter(ByVal clsDyName As String, ByVal clsDyData As Object)
    ''' <summary>
    ''' Raised after the user loads a stored data group into the dynamic texts.
    ''' </summary>
    Public Event clk_ChangeDataGroup(ByVal sender As Object)
    ''' <summary>
    ''' Raised from the context menu; the count itself is left to the handler.
    ''' </summary>
    Public Event clk_CountSteel(ByVal sender As Object)

    ''' <summary>
    ''' A value of 0 disables the inline text editor and both section editors, and makes MouseUp
    ''' ignore clicks. Any other value enables them all.
    ''' </summary>
    Public Property iEditFlag() As Integer
        Get
            Return EditFlag
        End Get
        Set(ByVal Value As Integer)
            EditFlag = Value
            If EditFlag = 0 Then
                Me.txtCompEdit.Enabled = False
                Me.SectEditTypeA.Enabled = False
                Me.SectEditTypeB.Enabled = False
            Else
                Me.txtCompEdit.Enabled = True
                Me.SectEditTypeA.Enabled = True
                Me.SectEditTypeB.Enabled = True
            End If
        End Set
    End Property

#Region "属性"
    '钢筋钩抗表达
    Public Property arrHookDyText() As Hashtable
        Set(ByVal Value As Hashtable)
            ' The setter goes only to the editor matching sSectType. With no section active, both
            ' editors' data is cleared and Value is discarded.
            If sSectType = "A" Then
                SectEditTypeA.arrDyData = Value
            ElseIf sSectType = "B" Then
                SectEditTypeB.arrDyData = Value
            Else
                SectEditTypeB.arrDyData.Clear()
                SectEditTypeA.arrDyData.Clear()
            End If
        End Set
        Get
            ' With no section active this returns a new empty Hashtable, never Nothing.
            If sSectType = "A" Then
                Return SectEditTypeA.GetHookArrDyTxt
            ElseIf sSectType = "B" Then
                Return SectEditTypeB.GetHookArrDyTxt
            Else
                Return New Hashtable
            End If
        End Get
    End Property
    '钢筋钩名字
    Public Property sHookLibName() As String
        Set(ByVal Value As String)
            ' The name is stored before the branch and then reset to empty when no section is
            ' active. It sticks only if set after a load has chosen sSectType.
            HookLibName = Value
            If sSectType = "A" Then
                SectEditTypeA.sHookLibName = Value
            ElseIf sSectType = "B" Then
                SectEditTypeB.sHookLibName = Value
            Else
                HookLibName = ""
                SectEditTypeA.sHookLibName = ""
                SectEditTypeB.sHookLibName = ""
            End If
        End Set
        Get
            Return HookLibName
        End Get
    End Property
    ''' <summary>
    ''' Written to both section editors so they share one library folder; the getter reads editor A
    ''' alone.
    ''' </summary>
    Public Property sLibDir() As String
        Set(ByVal Value As String)
            SectEditTypeA.sLibDir = Value
            SectEditTypeB.sLibDir = Value
        End Set
        Get
            Return SectEditTypeA.sLibDir
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Draws in a fixed order: black background, all elements, the selection over them, then the
    ''' temporary line on top. Swapping the calls changes what overlaps what.
    ''' </summary>
    Private Sub CompDrawBoard_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles CompDrawBoard.Paint

        e.Graphics.Clear(Color.Black)

        ClassGraphics.ClassGraphics.CShared.DrawAll(e.Graphics)
        ClassGraphics.ClassGraphics.CShared.DrawSel(e.Graphics)


        ClassGraphics.ClassGraphics.CShared.DrawTempLine(e.Graphics)

    End Sub

    '刷新所有空间
    Public Sub Refursh()
        ' Invalidating schedules a repaint of the board; only the editor for the active section
        ' type is refreshed.
        Me.CompDrawBoard.Invalidate()
        If sSectType = "A" Then
            SectEditTypeA.Refursh()
        ElseIf sSectType = "B" Then
            SectEditTypeB.Refursh()
        End If

    End Sub

    '显示调试界面
    Public Sub ShowCompDebug()
        ' Reloads the current library without applying the InitName group, so dynamic texts keep
        ' the debug text stored in the file.
        Clear()
        GetCompLibData(sCurCompFileName)
    End Sub

    '显示调试界面
    Public Sub ShowCompDebug(ByVal strFile As String)
        ' Clear runs first, so a failed load leaves an empty board and the previous file name in
        ' place. On success the path is remembered and InitData applies the initial data group.
        Clear()
        If GetCompLibData(strFile) = False Then Exit Sub
        ClassGraphics.ClassGraphics.CShared.blnDrawState = True
        sCurCompFileName = strFile
        InitData()
    End Sub
    '设置并关联用输入的动态文本数据
    Public Sub SetDyTextData(ByVal sDyName As String, ByVal sDytxt As String)

        ' Linear search by sName; only the first match is changed, and an unknown name changes
        ' nothing.
        Dim arrDy As ArrayList = GetDynamicArrayList()
        Dim i As Integer
        For i = 0 To arrDy.Count - 1
            If CType(arrDy(i), ClassGraphics.ClassGraphics.CDynamicText).sName = sDyName Then
                CType(arrDy(i), ClassGraphics.ClassGraphics.CDynamicText).sDebugText = sDytxt
                Exit For
            End If
        Next

    End Sub

    '清空所有元素
    Public Sub Clear()
        ' Empties the shared element list and the steel expressions and hides the inline editors.
        ' clsPara and clsSectPara are left as they are. Any exception is swallowed.
        Try
            ClassGraphics.ClassGraphics.CShared.NormalElements.Clear()
            arrSteelExp.Clear()

            txtCompEdit.Visible = False
            listBoxCompEdit.Visible = False

            Me.Refresh()
        Catch ex As Exception
            Return
        End Try
    End Sub

    '保存构件库
    Public Function SaveCompLibData()
        ' Saves to the remembered path; with an empty path the private overload exits without
        ' writing.
        SaveCompLibData(sCurCompFileName)
    End Function

    '保存构件库
    Private Function SaveCompLibData(ByVal sCompPath As String) As Boolean
        ' File layout written here: a version string, every drawing element in list order, the
        ' steel expressions, the scroll state, then the wall and section parameter objects. The
        ' loader reads the version string in a first pass and then dispatches on type.
        Dim arrList As New ArrayList, i As Object, arrCompPara As New ArrayList
        Dim scrData As New CScrollBarValue
        Dim stream As System.IO.FileStream
        Dim j As Object

        Dim strVar As String
        strVar = "Var=1.0"
        Try
            ' A missing or blank path exits before anything is created, leaving the dirty flags
            ' unchanged.
            If sCompPath Is Nothing Then Exit Function
            If sCompPath.Trim.Length <= 0 Then Exit Function

            arrList.Add(strVar)

            ' Scroll bar positions and desPosBar are saved so the loader can restore the same
            ' view.
            scrData.preX = ClassGraphics.ClassGraphics.CShared.HScrollBar1.Value
            scrData.preY = ClassGraphics.ClassGraphics.CShared.VScrollBar1.Value

            scrData.desX = ClassGraphics.ClassGraphics.CShared.desPosBar.X
            scrData.desY = ClassGraphics.ClassGraphics.CShared.desPosBar.Y

            ' Dynamic texts are sorted with SortDynamicTxtIndex and renumbered densely from 0.
            ' Saved indices 3, 7, 9 become 0, 1, 2 with MaxIndex 3. The Enter handler steps to
            ' Index + 1, so gaps would stop that stepping. GetDynamicArray returns Nothing when
            ' there are none, hence the check.
            Dim arrDyTxt() As ClassGraphics.ClassGraphics.CDynamicText = GetDynamicArray()

            If arrDyTxt Is Nothing = False Then
                Array.Sort(arrDyTxt, New ClassGraphics.ClassGraphics.SortDynamicTxtIndex)
                For i = 0 To arrDyTxt.GetLength(0) - 1
                    arrDyTxt(i).Index = i
                Next
                scrData.MaxIndex = arrDyTxt.GetLength(0)
            Else
                scrData.MaxIndex = 0
            End If
            ' Elements are written in the same order they are drawn and hit-tested.
            For i = 0 To ClassGraphics.ClassGraphics.CShared.NormalElements.Count - 1
                j = ClassGraphics.ClassGraphics.CShared.NormalElements(i)
                arrList.Add(j)
                j = Nothing
            Next

            ' Hashtable keys enumerate in no guaranteed order, so saved steel expressions may not
            ' keep their key order; the loader renumbers them anyway.
            For Each i In arrSteelExp.Keys
                If CType(arrSteelExp(i), clsSteelExp).sSteelCode <> "新钢筋" Then
                    arrList.Add(arrSteelExp(i))
                End If

            Next

            arrList.Add(scrData)

            ' Guarantees both parameter objects are written even if a load left them Nothing.
            If clsPara Is Nothing = True Then clsPara = New clsWallCoutPara
            arrList.Add(clsPara)

            If clsSectPara Is Nothing = True Then clsSectPara = New clsSectCoutPara
            arrList.Add(clsSectPara)

            ' File.Create replaces any existing file at the path, so the old library is gone as
            ' soon as writing starts.
            stream = System.IO.File.Create(sCompPath)
            stream.Seek(0, IO.SeekOrigin.Begin)
            Dim bf As New Runtime.Serialization.Formatters.Binary.BinaryFormatter

            ' BinaryFormatter writes the whole list as one object graph, so every stored element
            ' must be serializable or the write fails and the catch reports it.
            bf.Serialize(stream, arrList)

            stream.Close()

            stream = Nothing

            ' Both the shared and the local change flags are cleared only after the write
            ' succeeds.
            ClassGraphics.ClassGraphics.CShared.blnChange = False
            blnChang = False
        Catch ex As System.Exception
            ' On failure the message is shown and both change flags stay set.
            MsgBox(Err.Description)
            Exit Function
        Finally
            ' Closes the stream if an exception left it open; on success it was already closed and
            ' set to Nothing.
            If stream IsNot Nothing Then stream.Close()
        End Try

    End Function

    '---初始化所有的动态文本的背景为黑色
    Private Sub InitDyTxtBackColor()
        ' Sets every dynamic text's back colour to black; any exception ends the loop silently.
        Dim arrDy As ArrayList = GetDynamicArrayList()
        Dim i As Integer
        Try
            For i = 0 To arrDy.Count - 1
                CType(arrDy(i), ClassGraphics.ClassGraphics.CElement).BackColor = Color.Black
            Next
        Catch ex As Exception

        End Try
    End Sub

    '---获取构件数据库
    Private Function GetCompLibData(ByVal sCompPath As String) As Boolean
        ' Flow: hide both section editors, reset sSectType, check the path and that the file
        ' exists, then deserialize. A first pass checks the version string and a second pass sorts
        ' each item by its type. Any failure returns False, so ShowCompDebug stops before
        ' InitData.
        Dim arrList As New ArrayList
        Dim i As Long
        Dim blnInsert As Boolean = False
        Dim clsSteel As clsSteelExp
        Dim stream As System.IO.FileStream
        Dim iSteelNum As Integer, j As Integer
        Dim obj As Object
        Dim bf As Runtime.Serialization.Formatters.Binary.BinaryFormatter
        Dim strVar As String

        Try
            SectEditTypeA.Hide()
            SectEditTypeB.Hide()
            sSectType = ""
            If sCompPath Is Nothing Then Exit Function
            If sCompPath.Length <= 0 Then Exit Function

            ' Dir returns an empty string when no file matches, so a missing file exits returning
            ' False.
            If Dir(sCompPath) = "" Then Exit Function

            stream = System.IO.File.OpenRead(sCompPath)
            stream.Seek(0, IO.SeekOrigin.Begin)
            bf = New Runtime.Serialization.Formatters.Binary.BinaryFormatter

            ' The custom binder resolves the types stored in the file during deserialization.
            bf.Binder = New SteelProject.CLibBinder
            arrList = bf.Deserialize(stream)

            stream.Close()

            iSteelNum = 0

            ' Existing state is cleared only after deserialization succeeds, so an unreadable file
            ' does not wipe it here.
            arrSteelExp.Clear()
            ClassGraphics.ClassGraphics.CShared.NormalElements.Clear()

            ClassGraphics.ClassGraphics.CShared.blnDrawState = True
            ' Setting both parameter objects to Nothing means a file without them leaves them
            ' absent, and CountSteelData then skips those calculations.
            clsPara = Nothing
            clsSectPara = Nothing

            ' First pass: a string item whose key before "=" is "Var" must carry exactly "1.0"
            ' after it. Any other version shows an error and exits. The elements were already
            ' cleared above, so the board is left empty.
            strVar = ""
            For j = 0 To arrList.Count - 1
                If arrList(j).GetType Is GetType(String) Then
                    strVar = arrList(j)
                    If strVar.Split("=")(0) = "Var" Then
                        If strVar.Split("=")(1) <> "1.0" Then
                            MsgBox("构件库版本不正确,不能打开!", MsgBoxStyle.Critical, "错误")
                            Exit Function
                        End If
                    End If
                End If
            Next

            ' Second pass: blnInsert starts True. Steel expressions, parameter objects, strings
            ' and scroll data are consumed and set it False. Every graphic element, section
            ' rectangles included, remains True and is added to NormalElements after its path is
            ' rebuilt.
            For j = 0 To arrList.Count - 1
                blnInsert = True
                If arrList(j).GetType Is GetType(clsSteelExp) Then
                    clsSteel = arrList(j)
                    ' Keys restart at 0 on every load, so a file's steel expressions are
                    ' renumbered in file order.
                    arrSteelExp.Add(iSteelNum, clsSteel)
                    iSteelNum += 1
                    clsSteel = Nothing
                    blnInsert = False
                End If

                If arrList(j).GetType Is GetType(clsWallCoutPara) Then
                    ' The new instance is replaced at once; if the file held several, the last one
                    ' wins.
                    If clsPara Is Nothing = True Then clsPara = New clsWallCoutPara
                    clsPara = arrList(j)
                    blnInsert = False
                End If
                If arrList(j).GetType Is GetType(clsSectCoutPara) Then
                    If clsSectPara Is Nothing Then clsSectPara = New clsSectCoutPara
                    clsSectPara = arrList(j)
                    blnInsert = False
                End If

                If arrList(j).GetType Is GetType(String) Then
                    strCurVar = arrList(j)
                    blnInsert = False
                End If
                If arrList(j).GetType Is GetType(CScrollBarValue) Then
                    ' The maximum is reset to 1000 and raised to twice the saved position when
                    ' that exceeds 1000, so the saved Value always fits. For example, preX 700
                    ' gives Maximum 1400 and Value 700, while preX 400 keeps Maximum 1000.
                    ClassGraphics.ClassGraphics.CShared.HScrollBar1.Maximum = 1000
                    i = CType(arrList(j), CScrollBarValue).preX
                    If i * 2 > 1000 Then
                        ClassGraphics.ClassGraphics.CShared.HScrollBar1.Maximum = i * 2
                    End If
                    ClassGraphics.ClassGraphics.CShared.HScrollBar1.Value = CType(arrList(j), CScrollBarValue).preX

                    ClassGraphics.ClassGraphics.CShared.VScrollBar1.Maximum = 1000
                    i = CType(arrList(j), CScrollBarValue).preY
                    If i * 2 > 1000 Then
                        ClassGraphics.ClassGraphics.CShared.VScrollBar1.Maximum = i * 2
                    End If
                    ClassGraphics.ClassGraphics.CShared.VScrollBar1.Value = CType(arrList(j), CScrollBarValue).preY

                    ' The control's own scroll bars copy the shared ones. Assigning Value fires
                    ' the ValueChanged handlers, which write back to the shared bars and
                    ' reposition any section editor.
                    HScrollBar1.Maximum = ClassGraphics.ClassGraphics.CShared.HScrollBar1.Maximum
                    HScrollBar1.Minimum = ClassGraphics.ClassGraphics.CShared.HScrollBar1.Minimum
                    HScrollBar1.Value = ClassGraphics.ClassGraphics.CShared.HScrollBar1.Value

                    VScrollBar1.Maximum = ClassGraphics.ClassGraphics.CShared.VScrollBar1.Maximum
                    VScrollBar1.Minimum = ClassGraphics.ClassGraphics.CShared.VScrollBar1.Minimum
                    VScrollBar1.Value = ClassGraphics.ClassGraphics.CShared.VScrollBar1.Value

                    ClassGraphics.ClassGraphics.CShared.prePosBar.X = CType(arrList(j), CScrollBarValue).preX
                    ClassGraphics.ClassGraphics.CShared.prePosBar.Y = CType(arrList(j), CScrollBarValue).preY
                    ClassGraphics.ClassGraphics.CShared.desPosBar.X = CType(arrList(j), CScrollBarValue).desX
                    ClassGraphics.ClassGraphics.CShared.desPosBar.Y = CType(arrList(j), CScrollBarValue).desY

                    ' The saved dynamic text count is restored as the shared CurrentIndex.
                    ClassGraphics.ClassGraphics.CShared.CurrentIndex = CType(arrList(j), CScrollBarValue).MaxIndex
                    blnInsert = False
                End If

                ' Each graphic type has its GraphicsPath rebuilt before the element is stored for
                ' drawing.
                If arrList(j).GetType Is GetType(ClassGraphics.ClassGraphics.CLine) Then
                    CreateLineGrapPath(arrList(j))
                End If
                If arrList(j).GetType Is GetType(ClassGraphics.ClassGraphics.CCurve) Then
                    CreateCurveGrapPath(arrList(j))
                End If
                If arrList(j).GetType Is GetType(ClassGraphics.ClassGraphics.CDynamicText) Then
                    CreateDynamicGrapPath(arrList(j))
                End If
                If arrList(j).GetType Is GetType(ClassGraphics.ClassGraphics.CCircle) Then
                    CreateCircleGrapPath(arrList(j))
                End If
                If arrList(j).GetType Is GetType(ClassGraphics.ClassGraphics.cArc) Then
                    CreateArcGrapPath(arrList(j))
                End If
                If arrList(j).GetType Is GetType(ClassGraphics.ClassGraphics.CPolygon) Then
                    CreatePolygonGrapPath(arrList(j))
                End If
                If arrList(j).GetType Is GetType(ClassGraphics.ClassGraphics.CRectangle) Then
                    CreateRectangleGrapPath(arrList(j))
                End If
                If arrList(j).GetType Is GetType(ClassGraphics.ClassGraphics.CRoundRect) Then
                    CreateRoundRectGrapPath(arrList(j))
                End If
                If arrList(j).GetType Is GetType(ClassGraphics.ClassGraphics.CSolidCir) Then
                    CreateSolidCirGrapPath(arrList(j))
                End If
                If arrList(j).GetType Is GetType(ClassGraphics.ClassGraphics.CSolidRect) Then
                    CreateSolidRectGrapPath(arrList(j))
                End If
                If arrList(j).GetType Is GetType(ClassGraphics.ClassGraphics.CStaticText) Then
                    CreateStaticTextGrapPath(arrList(j))
                End If
                If arrList(j).GetType Is GetType(ClassGraphics.ClassGraphics.CSectRectangleA) Then
                    CreateSectRectangleAPath(arrList(j))
                    ' The editor is placed at the rectangle's top-left minus the scroll offset
                    ' minus 1, the same formula the scroll handlers use. For example, pointLT.X
                    ' 200 with HScrollBar1 at 50 gives Left 149.
                    SectEditTypeA.Left = CType(arrList(j), ClassGraphics.ClassGraphics.CSectRectangleA).pointLT.X - (HScrollBar1.Value + 1)
                    SectEditTypeA.Top = CType(arrList(j), ClassGraphics.ClassGraphics.CSectRectangleA).pointLT.Y - (VScrollBar1.Value + 1)

                    SectEditTypeA.Show()
                    sSectType = "A"
                End If

                If arrList(j).GetType Is GetType(ClassGraphics.ClassGraphics.CSectRectangleB) Then
                    CreateSectRectangleBPath(arrList(j))
                    ' If a file holds both section rectangle kinds, the later one in the file sets
                    ' sSectType, yet both editors stay shown.
                    sSectType = "B"
                    SectEditTypeB.Left = CType(arrList(j), ClassGraphics.ClassGraphics.CSectRectangleB).pointLT.X - (HScrollBar1.Value + 1)
                    SectEditTypeB.Top = CType(arrList(j), ClassGraphics.ClassGraphics.CSectRectangleB).pointLT.Y - (VScrollBar1.Value + 1)
                    SectEditTypeB.Show()
                End If

                If blnInsert = True Then
                    obj = arrList(j)
                    ClassGraphics.ClassGraphics.CShared.NormalElements.Add(obj)
                    obj = Nothing
                End If
            Next


            ' Only the local flag is cleared; the shared blnChange is not touched on load.
            blnChang = False


            Return True

        Catch
            ' Any read or cast error shows a generic message and returns False; the Finally block
            ' closes the stream.
            MsgBox("读取构件数据库时候发生未知错误,你检查构件库版本是否正确!", MsgBoxStyle.Critical, "错误")
            Return False
        Finally
            If stream IsNot Nothing Then stream.Close()
        End Try

    End Function

    ''' <summary>
    ''' Each Create…Path wrapper below only asks the element to rebuild its own GraphicsPath.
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

    ''' <summary>
    ''' The section rectangle wrappers work the same way; positioning of the editor is done by the
    ''' caller.
    ''' </summary>
    Private Sub CreateSectRectangleAPath(ByRef clsRangleA As ClassGraphics.ClassGraphics.CSectRectangleA)
        clsRangleA.CreateGrapPath()
    End Sub

    Private Sub CreateSectRectangleBPath(ByRef clsRangleB As ClassGraphics.ClassGraphics.CSectRectangleB)
        clsRangleB.CreateGrapPath()
    End Sub

    ''' <summary>
    ''' Copies the value into the shared bar and repaints. The inline editor and list are hidden
    ''' because they were placed in the old scroll coordinates. The active section editor is moved
    ''' with the same minus-one offset used at load.
    ''' </summary>
    Private Sub HScrollBar1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HScrollBar1.ValueChanged
        ClassGraphics.ClassGraphics.CShared.HScrollBar1.Value = HScrollBar1.Value
        CompDrawBoard.Invalidate()

        txtCompEdit.Visible = False
        listBoxCompEdit.Visible = False

        Dim clsSectEdit As ClassGraphics.ClassGraphics.CSectRectangleA
        Dim clsSectType As ClassGraphics.ClassGraphics.CSectRectangleB

        If sSectType = "A" Then
            clsSectEdit = GetSectEditTypeA()
            If clsSectEdit Is Nothing = False Then
                SectEditTypeA.Left = clsSectEdit.pointLT.X - (HScrollBar1.Value + 1)
            End If
        ElseIf sSectType = "B" Then
            clsSectType = GetSectEditTypeB()
            If clsSectType Is Nothing = False Then
                SectEditTypeB.Left = clsSectType.pointLT.X - (HScrollBar1.Value + 1)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Vertical counterpart of the horizontal handler: same sync, repaint, hide and reposition,
    ''' using Top and pointLT.Y.
    ''' </summary>
    Private Sub VScrollBar1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VScrollBar1.ValueChanged
        ClassGraphics.ClassGraphics.CShared.VScrollBar1.Value = VScrollBar1.Value
        CompDrawBoard.Invalidate()

        txtCompEdit.Visible = False
        listBoxCompEdit.Visible = False
        Dim clsSectEdit As ClassGraphics.ClassGraphics.CSectRectangleA
        Dim clsSectType As ClassGraphics.ClassGraphics.CSectRectangleB
        If sSectType = "A" Then
            clsSectEdit = GetSectEditTypeA()
            If clsSectEdit Is Nothing = False Then
                SectEditTypeA.Top = clsSectEdit.pointLT.Y - (VScrollBar1.Value + 1)
            End If
        ElseIf sSectType = "B" Then
            clsSectType = GetSectEditTypeB()
            If clsSectType Is Nothing = False Then
                SectEditTypeB.Top = clsSectType.pointLT.Y - (VScrollBar1.Value + 1)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Ignored while editing is disabled. Editing state and help are reset first, so clicking empty
    ''' space just closes the editor. Dynamic texts are hit-tested in element order and the first
    ''' PickTwo hit opens the editor.
    ''' </summary>
    Private Sub CompDrawBoard_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CompDrawBoard.MouseUp
        If iEditFlag = 0 Then Exit Sub

        txtCompEdit.Visible = False
        listBoxCompEdit.Visible = False
        clsCurDyEdit = Nothing


        Labhelp.Text = ""
        txtHelp.Text = ""
        Me.listBoxCompEdit.Items.Clear()

        Dim i
        For Each i In ClassGraphics.ClassGraphics.CShared.NormalElements
            If i.GetType Is GetType(ClassGraphics.ClassGraphics.CDynamicText) Then
                Dim clsDynamic As ClassGraphics.ClassGraphics.CDynamicText = i

                If clsDynamic.PickTwo(New PointF(e.X, e.Y)) Then
                    txtCompEdit.Visible = True
                    ' The text box sits at the element position minus the scroll offset, without
                    ' the extra 1 used for section editors.
                    txtCompEdit.Left = clsDynamic.Position.X - HScrollBar1.Value
                    txtCompEdit.Top = clsDynamic.Position.Y - VScrollBar1.Value
                    txtCompEdit.Text = clsDynamic.sDebugText
                    ' Width is 10 pixels per content character with an 80-pixel minimum: 5
                    ' characters gives 50, raised to 80; 12 characters gives 120.
                    txtCompEdit.Width = clsDynamic.Content.Length * 10

                    txtCompEdit.Width = IIf(txtCompEdit.Width > 80, txtCompEdit.Width, 80)
                    ' Tag keeps the element's Index so the Enter handler can find the next
                    ' element.
                    txtCompEdit.Tag = clsDynamic.Index
                    txtCompEdit.SelectAll()
                    txtCompEdit.Focus()
                    clsCurDyEdit = clsDynamic
                    Labhelp.Text = clsDynamic.ContentHelp
                    txtHelp.Text = " " + clsDynamic.ContentHelp

                    Dim key As Object
                    Dim clsInitData As ClassGraphics.ClassGraphics.CInitData
                    Dim strKey As String
                    ' The drop-down offers this text's value from every stored data group, the
                    ' initial one included.
                    For Each key In clsDynamic.arrInitData.Keys
                        clsInitData = clsDynamic.arrInitData(key)
                        strKey = clsInitData.sData
                        Me.listBoxCompEdit.Items.Add(strKey)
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

    Private Sub txtCompEdit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCompEdit.KeyDown
        ' Enter commits and moves on; the Down arrow opens the value list.
        If e.KeyCode = Keys.Enter Then
            txtCompEdit_Enter(e)

        ElseIf e.KeyCode = Keys.Down Then
            txtCompEdit_Down(e)
        End If
    End Sub

    ''' <summary>
    ''' Shows the value list and gives it focus so arrow keys move through the stored values.
    ''' </summary>
    Public Sub txtCompEdit_Down(ByVal e As System.Windows.Forms.KeyEventArgs)
        listBoxCompEdit.Visible = True
        listBoxCompEdit.Focus()
    End Sub
    ''' <summary>
    ''' Commit-and-advance. The entry is validated, and blnCheckData may rewrite it through ByRef,
    ''' for example when normalizing steel text. An empty entry reverts to the element name. The
    ''' editor then always closes and the board is marked changed, even when validation failed and
    ''' the entry was dropped.
    ''' </summary>
    Public Sub txtCompEdit_Enter(ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Tag holds the Index of the element being edited, set by MouseUp or by an earlier Enter.
        Dim i As Integer = txtCompEdit.Tag
        Dim blnFind As Boolean = False
        Dim clsDynamic As ClassGraphics.ClassGraphics.CDynamicText
        Dim clsInitData As ClassGraphics.ClassGraphics.CInitData
        Dim obj As Object
        Dim key As Object, strKey As String

        Dim strText As String = txtCompEdit.Text.Trim.ToUpper

        Try
            If e.KeyCode = Keys.Enter Then

                ' Because And does not short-circuit, blnCheckData runs even with no current
                ' element; it returns False itself in that case.
                If (clsCurDyEdit Is Nothing = False) And blnCheckData(strText) = True Then

                    clsCurDyEdit.sDebugText = IIf(strText.Length <= 0, clsCurDyEdit.sName, strText)
                    RaiseEvent clk_clsDyTxtEnter(clsCurDyEdit.sName, clsCurDyEdit.sDebugText)
                End If

                clsCurDyEdit = Nothing
                txtCompEdit.Visible = False
                listBoxCompEdit.Items.Clear()

                Labhelp.Text = ""
                blnChang = True

                ' Looks for the element with Index one higher to edit next. An Index 0 element is
                ' taken as a fallback but the scan continues; only an Index i + 1 match ends it.
                ' With indices 0 to 4, Enter on 4 wraps to 0, and Enter on 1 first sees 0, then
                ' stops at 2.
                For Each obj In ClassGraphics.ClassGraphics.CShared.NormalElements
                    If obj.GetType Is GetType(ClassGraphics.ClassGraphics.CDynamicText) Then
                        clsDynamic = obj
                        If clsDynamic.Index = i + 1 Then
                            blnFind = True
                            txtCompEdit.Left = clsDynamic.Position.X - HScrollBar1.Value
                            txtCompEdit.Top = clsDynamic.Position.Y - VScrollBar1.Value
                            txtCompEdit.Text = clsDynamic.sDebugText
                            ' Here the width comes from the current text rather than the element
                            ' content; the 80-pixel minimum is applied below.
                            txtCompEdit.Width = txtCompEdit.Text.Length * 10
                            txtCompEdit.Tag = clsDynamic.Index
                            txtCompEdit.SelectAll()
                            txtCompEdit.Focus()
                            clsCurDyEdit = clsDynamic
                            Labhelp.Text = clsDynamic.ContentHelp

                            Exit For
                        ElseIf clsDynamic.Index = 0 Then
                            blnFind = True
                            txtCompEdit.Left = clsDynamic.Position.X - HScrollBar1.Value
                            txtCompEdit.Top = clsDynamic.Position.Y - VScrollBar1.Value
                            txtCompEdit.Text = clsDynamic.sDebugText
                            txtCompEdit.Width = txtCompEdit.Text.Length * 10
                            txtCompEdit.Tag = clsDynamic.Index
                            txtCompEdit.SelectAll()
                            txtCompEdit.Focus()
                            clsCurDyEdit = clsDynamic
                            Labhelp.Text = clsDynamic.ContentHelp
                        End If
                    End If
                Next

                ' Only when a next element was found is the editor reopened with its value list;
                ' otherwise it stays hidden.
                If blnFind Then
                    txtCompEdit.Visible = True
                    txtCompEdit.Width = IIf(txtCompEdit.Width > 80, txtCompEdit.Width, 80)

                    For Each key In clsCurDyEdit.arrInitData.Keys
                        clsInitData = clsCurDyEdit.arrInitData(key)
                        strKey = clsInitData.sData
                        Me.listBoxCompEdit.Items.Add(strKey)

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
    ''' Fills steels with the "+"-separated items and returns False only for empty input. Splitting
    ''' happens only when the trimmed, upper-cased text is longer than 4 characters. "2a12+3b14"
    ''' gives 2A12 and 3B14, while "A+B" stays one item. A trailing "+" leaves an empty last item,
    ''' which blnCheckSteelData rejects.
    ''' </summary>
    Public Function GetSteelTypeNum(ByVal Steel As String, ByRef steels As ArrayList) As Boolean
        Dim i As Integer
        steels.Clear()
        Steel = UCase(Trim(Steel))
        If Len(Steel) > 0 Then
            If Len(Steel) > 4 Then
                i = InStr(Steel, "+", CompareMethod.Text)
                Do Until i = 0
                    steels.Add(Mid(Steel, 1, i - 1))
                    Steel = Mid(Steel, i + 1, Len(Steel))
                    i = InStr(Steel, "+", CompareMethod.Text)
                Loop
            End If
            steels.Add(Steel)
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Validates by the current element's iType and may rewrite sData through ByRef. Typing the
    ''' element's own name is always accepted, which reverts the value. Type 0 accepts anything and
    ''' type 2 goes through steel validation. Any unlisted type is accepted.
    ''' </summary>
    Public Function blnCheckData(ByRef sData As String) As Boolean
        Try


            If clsCurDyEdit Is Nothing Then Return False

            If clsCurDyEdit.sName.Trim.ToUpper = sData.Trim.ToUpper Then Return True

            Select Case clsCurDyEdit.iType
                Case 0 '整数
                    Return True
                ' The expression is evaluated by the script control and converted to Long. A
                ' literal "0" is allowed, but any other expression whose result is 0 is rejected:
                ' "3*4" passes as 12, "2-2" fails. A result that cannot convert throws, and the
                ' catch shows the error.
                Case 1 '表达式
                    If sData = "0" Then Return True
                    Dim lngNum As Long = AxScriptControl1.Eval(sData)
                    If lngNum = 0 Then
                        MsgBox("数据输入错误。", MsgBoxStyle.Critical, "错误")
                        Return False
                    End If
                    Return True
                Case 2 '钢筋
                    Return blnCheckSteelData(sData)
                Case Else
                    Return True
            End Select
        Catch ex As Exception
            MsgBox("数据输入错误。", MsgBoxStyle.Critical, "错误")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Checks each "+" item with blnSteelDataFormat, then writes the normalized items back into
    ''' sSteelData joined by "+". Empty input gives no items and returns True with an empty string.
    ''' Any invalid item returns False and leaves sSteelData unchanged.
    ''' </summary>
    Public Function blnCheckSteelData(ByRef sSteelData As String) As Boolean


        Dim sSteel As String = ""
        Dim TempSteels As New ArrayList
        Dim sNewSteelData As String = ""
        Dim iCutPostion As Integer = 0
        Try
            If GetSteelTypeNum(sSteelData, TempSteels) Then
                For Each sSteel In TempSteels
                    If sSteel.Length <= 0 Then
                        MsgBox("输入钢筋数据格式错误", MsgBoxStyle.Critical, "错误")
                        Return False

                    Else
                        ' Items are reshaped to fit one of blnSteelDataFormat's two forms. A
                        ' spaced item with a leading count, such as 8A12-100, has the count
                        ' removed and checked as A12-100. A plain item without a count, such as
                        ' B16, gets a temporary "2" and is checked as 2B16.
                        iCutPostion = InStr(sSteel, "-", CompareMethod.Text)
                        Dim sGs As Integer = 0
                        Dim sf As String = Mid(sSteel, 1, 1)
                        If (iCutPostion >= 1) And IsNumeric(sf) Then
                            ' The count is the leading digits: Val alone reads a grade D as an exponent (8D12 as 8E12).
                            sGs = Val(System.Text.RegularExpressions.Regex.Match(sSteel, "^[0-9]+").Value)
                            sSteel = Mid(sSteel, sGs.ToString.Length + 1, sSteel.Length)
                        End If

                        If (iCutPostion <= 0) And (IsNumeric(sf) = False) Then
                            sSteel = "2" & sSteel
                        End If

                        ' After a successful check the reshaping is undone: 8A12-100 comes back
                        ' with its count, and 2B16 loses the added digit to give B16. A zero count
                        ' is not put back, so 0A12-100 becomes A12-100.
                        If blnSteelDataFormat(sSteel) Then
                            If (iCutPostion >= 1) And IsNumeric(sf) Then
                                If sGs <> 0 Then
                                    sSteel = sGs & sSteel
                                End If
                            End If

                            If (iCutPostion <= 0) And (IsNumeric(sf) = False) Then
                                sSteel = sSteel.Substring(1)
                            End If
                            sNewSteelData = IIf(sNewSteelData.Length = 0, sSteel, sNewSteelData & "+" & sSteel)
                        Else
                            Return False
                        End If
                    End If
                Next
            End If

            sSteelData = sNewSteelData
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Accepts two shapes and returns the normalized text in sSteelData. With a leading digit:
    ''' count digits, one grade character, then a diameter of digits and dots to the end, as in
    ''' 4C20. With a leading grade: grade, diameter, "-", spacing digits and an optional "/" with a
    ''' larger second spacing, as in A8-100/200.
    ''' </summary>
    Public Function blnSteelDataFormat(ByRef sSteelData As String) As Boolean
        Dim strDia As String
        Dim strJian As String
        Dim strJian1 As String
        Dim iNowPostion As Integer
        Dim sSteelName As String
        Dim i As Integer
        Dim iNum As Integer
        Dim iEndNum As Integer
        Dim iActualEnd As Integer ' 记录实际达到的末尾数
        Dim chrSteelGrade(7) As Char
        Try

            sSteelData = sSteelData.Trim.ToUpper
            chrSteelGrade(0) = "A"
            chrSteelGrade(1) = "B"
            chrSteelGrade(2) = "C"
            chrSteelGrade(3) = "D"

            ' Positions 4 to 7 hold alternative grade characters. Subtracting 4 maps them onto A
            ' to D, so ".", "+", "-" and "*" are written out as A, B, C and D: "*8-100" returns
            ' "D8-100".
            chrSteelGrade(4) = "."
            chrSteelGrade(5) = "+"
            chrSteelGrade(6) = "-"
            chrSteelGrade(7) = "*"

            iActualEnd = 0 '实际达到的末尾数
            iNowPostion = 0 '定位当前游标
            If sSteelData.Length <= 0 Then
                MsgBox("你输入的钢筋数据格式不正确", MsgBoxStyle.Critical, "错误")
                Return False
            End If

            Dim chrSteelData() As Char = sSteelData.ToCharArray '将传入的字符串变成字符数组

            ' Numeric-start branch: the first digit begins sSteelName, then further digits are
            ' collected until the grade character is reached.
            If IsNumeric(chrSteelData(iNowPostion)) Then

                sSteelName = chrSteelData(iNowPostion)

                iActualEnd += 1
                iNowPostion += 1

                Do
                    ' Running out of characters before any grade character means there is no
                    ' grade, so the item is rejected without a message.
                    If iNowPostion >= chrSteelData.GetLength(0) Then '实际到达的点到结尾,但没达到钢筋等级的声明
                        Return False
                    End If

                    ' The first non-digit must be in the grade set, or the user is told the grade
                    ' is wrong; a valid one is stored as its letter and the scan leaves the count
                    ' loop.
                    If IsNumeric(chrSteelData(iNowPostion)) = False Then
                        For i = 0 To chrSteelGrade.GetLength(0) - 1
                            If chrSteelData(iNowPostion) = chrSteelGrade(i) Then
                                Exit For
                            End If
                        Next
                        If i = chrSteelGrade.GetLength(0) Then '实现达到的点没有输入是正确的表示钢筋等级的字符
                            MsgBox("你输入的钢筋等级不正确", MsgBoxStyle.Critical, "错误")
                            Return False
                        Else
                            If i >= 4 Then ' 4代表是误差
                                i = i - 4
                            End If
                            sSteelName += chrSteelGrade(i)
                            iActualEnd += 1
                            iNowPostion += 1
                        End If

                        Exit Do


                    Else
                        sSteelName += chrSteelData(iNowPostion)
                        iActualEnd += 1
                        iNowPostion += 1
                    End If
                Loop

                '现在移动到了直径的数字 结尾 
                i = 0
                ' Everything after the grade must be digits or dots and forms the diameter; any
                ' other character rejects the item. This form allows no spacing part.
                For iNowPostion = iNowPostion To chrSteelData.GetLength(0) - 1
                    If (IsNumeric(chrSteelData(iNowPostion)) = False) And (chrSteelData(iNowPostion) <> ".") Then
                        MsgBox("你输入的钢筋数据格式不正确", MsgBoxStyle.Critical, "错误")
                        Return False
                    End If
                    sSteelName += chrSteelData(iNowPostion)
                    iActualEnd += 1
                    strDia += chrSteelData(iNowPostion)
                Next

                If blnCheckSteelDia(strDia) = False Then Return False

                sSteelData = sSteelName
                Return True

            Else
                ' Grade-start branch: the first character must be a grade character, normalized
                ' the same way as in the numeric branch.
                For i = 0 To chrSteelGrade.GetLength(0) - 1
                    If chrSteelData(iNowPostion) = chrSteelGrade(i) Then
                        Exit For
                    End If
                Next
                If i = chrSteelGrade.GetLength(0) Then '实现达到的点没有输入是正确的表示钢筋等级的字符
                    MsgBox("你输入的钢筋等级不正确", MsgBoxStyle.Critical, "错误")
                    Return False
                Else
                    If i >= 4 Then ' 4代表是误差
                        i = i - 4
                    End If
                    sSteelName += chrSteelGrade(i)
                    iActualEnd += 1
                    iNowPostion += 1
                End If

                i = 0
                ' Collects the diameter; i counts its characters so an empty diameter can be
                ' detected.
                For iNowPostion = iNowPostion To chrSteelData.GetLength(0) - 1

                    If (IsNumeric(chrSteelData(iNowPostion)) = False) And (chrSteelData(iNowPostion) <> ".") Then
                        Exit For
                    Else
                        sSteelName += chrSteelData(iNowPostion)
                        strDia += chrSteelData(iNowPostion)
                        iActualEnd += 1
                        i += 1
                    End If

                Next

                iEndNum = iNowPostion
                iNum = iActualEnd
                ' Rejects an item that ends right after the diameter or has no diameter digits,
                ' since this form needs a spacing part.
                If (iNowPostion >= chrSteelData.GetLength(0)) Or i = 0 Then '表示长度没到画笔的长度结尾不是数字
                    MsgBox("你输入的钢筋数据格式不正确", MsgBoxStyle.Critical, "错误")
                    Return False
                End If

                If blnCheckSteelDia(strDia) = False Then Return False


                '现在第一个点是-
                If CStr(chrSteelData(iNowPostion)) <> "-" Then
                    MsgBox("你输入的钢筋数据格式不正确", MsgBoxStyle.Critical, "错误")
                    Return False
                Else
                    sSteelName += chrSteelData(iNowPostion)
                    iActualEnd += 1
                    iNowPostion += 1
                End If

                i = 0
                ' Collects the first spacing digits into strJian; i counts them.
                For iNowPostion = iNowPostion To chrSteelData.GetLength(0) - 1
                    If IsNumeric(chrSteelData(iNowPostion)) = False Then
                        Exit For
                    Else
                        sSteelName += chrSteelData(iNowPostion)
                        strJian += chrSteelData(iNowPostion)
                        iActualEnd += 1
                        i += 1
                    End If
                Next

                ' After the first spacing only "/" may follow; anything else rejects the item.
                If (iNowPostion < chrSteelData.GetLength(0)) Then
                    If CStr(chrSteelData(iNowPostion)) <> "/" Then
                        MsgBox("你输入的钢筋数据格式不正确", MsgBoxStyle.Critical, "错误")
                        Return False
                    End If
                End If

                ' A "-" with no spacing digits after it is rejected.
                If i = 0 Then   '表示后部分的数字没有出现
                    MsgBox("你输入的钢筋数据格式不正确", MsgBoxStyle.Critical, "错误")
                    Return False
                End If
                iNum = iActualEnd
                ' Optional second spacing after "/". It must run to the end of the item and be
                ' strictly greater than the first: A8-100/200 passes, while A8-200/100 and
                ' A8-100/100 fail.
                If (iNowPostion < chrSteelData.GetLength(0)) Then
                    sSteelName += chrSteelData(iNowPostion)
                    iNowPostion += 1
                    i = 0
                    For iNowPostion = iNowPostion To chrSteelData.GetLength(0) - 1
                        If IsNumeric(chrSteelData(iNowPostion)) = False Then
                            Exit For
                        Else
                            sSteelName += chrSteelData(iNowPostion)
                            strJian1 += chrSteelData(iNowPostion)
                            iActualEnd += 1
                            i += 1
                        End If
                    Next
                    If iNowPostion < chrSteelData.GetLength(0) Then
                        MsgBox("你输入的钢筋数据格式不正确", MsgBoxStyle.Critical, "错误")
                        Return False
                    End If

                    iNum = iActualEnd
                    If (strJian Is Nothing = False) And (strJian1 Is Nothing = False) Then
                        If (CInt(strJian) >= CInt(strJian1)) Then
                            MsgBox("你输入的钢筋数据格式不正确，加密间距不能大于等于非加密间距", MsgBoxStyle.Critical, "错误")
                            Return False
                        End If
                    Else
                        MsgBox("你输入的钢筋数据格式不正确", MsgBoxStyle.Critical, "错误")
                        Return False
                    End If
                End If
                ' The rebuilt text replaces the input, so grade characters in sSteelData come out
                ' as letters.
                sSteelData = sSteelName  '返回一个新的钢筋等级名字..

                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function


    '---检查钢筋的直径是否在库里
    Private Function blnCheckSteelDia(ByVal sSteelDia As String) As Boolean
        ' Converting to Single throws on text that is not numeric, and the catch reports it as a
        ' diameter not found. The loop accepts only an exact Single match against a diameter in
        ' the shared steel library, so "12" and "12.0" both match a 12 entry.
        Dim sngSteelDia As Single = sSteelDia
        Dim i As Integer
        Try
            For i = 0 To SteelProject.CForebearClass.CSteelLib.ArrSteelRouW.Count
                If CType(SteelProject.CForebearClass.CSteelLib.ArrSteelRouW(i), SteelProject.CRouW).sngDia = sngSteelDia Then
                    Return True
                End If
            Next
            MsgBox("你输入的钢筋直径不正确!在库中没有找到该直径", MsgBoxStyle.Critical, "错误")
            Return False
        Catch
            MsgBox("你输入的钢筋直径不正确!在库中没有找到该直径", MsgBoxStyle.Critical, "错误")
            Return False
        End Try
    End Function

    '抽取钢筋数据
    Public Sub CountSteelData()
        ' Main calculation. For each steel expression, a variable name is taken from the text
        ' before the first "." in sSteelGrade, or in sSteelDia when that also has one. That
        ' variable's value is split into "+" items. Each item, numbered from 1, has every length,
        ' count and property expression evaluated at that position and becomes one
        ' clsSteelExpData.
        Dim clsData As clsSteelExpData
        Dim clsSteel As clsSteelExp
        Dim iCutPostion As Integer
        Dim iNum As Integer = 1
        Dim sSteel As Object
        Dim sStr As String, sJ As String, sJ1 As String, sInputVal As String
        Dim sSteelSpec As String, sDia As String

        Dim sSteelValName As String
        Dim arrList As New ArrayList

        Try

            ' The evaluator must see the current dynamic texts and the script control before any
            ' expression is evaluated; the SetHookHNTBHC handlers prepare it the same way.
            clsExp.arrDynamic = GetDynamicArrayList()
            clsExp.ctlExp = AxScriptControl1

            arrSteelExpData.Clear()
            For Each sSteel In arrSteelExp.Keys
                clsSteel = arrSteelExp(sSteel)

                sInputVal = ""
                sSteelValName = ""
                If clsSteel.sSteelGrade Is Nothing = False Then
                    iCutPostion = clsSteel.sSteelGrade.IndexOf(".")
                    ' IndexOf must be above 0, so a leading dot or a missing dot gives no variable
                    ' name from this field.
                    If iCutPostion > 0 Then
                        sSteelValName = Mid(clsSteel.sSteelGrade, 1, iCutPostion)
                    End If
                End If

                If clsSteel.sSteelDia Is Nothing = False Then
                    iCutPostion = clsSteel.sSteelDia.IndexOf(".")
                    If iCutPostion > 0 Then
                        sSteelValName = Mid(clsSteel.sSteelDia, 1, iCutPostion)
                    End If
                End If

                If sSteelValName.Length > 0 Then
                    sInputVal = clsExp.EqVariable(sSteelValName)
                End If

                If sInputVal Is Nothing = True Then sInputVal = ""
                ' An empty variable value yields no records for this expression; "2A12+3B14"
                ' yields two records, with positions 1 and 2.
                If sInputVal.Length > 0 Then
                    arrList.Clear()

                    GetSteelTypeNum(sInputVal, arrList)

                    iNum = 0
                    For Each sSteelSpec In arrList
                        iNum += 1
                        clsData = New clsSteelExpData
                        clsData.sSteelValName = sSteelValName
                        clsData.sSteelInputVal = sInputVal
                        clsData.iSteelTotal = clsExp.CountSteelExpData(clsSteel.sSteelTotalExp, iNum)
                        clsData.iSteelGroup = clsExp.CountSteelExpData(clsSteel.sSteelGroupExp, iNum)

                        clsData.lngL1Leng = clsExp.CountSteelExpData(clsSteel.sL1Exp, iNum)
                        clsData.lngL2Leng = clsExp.CountSteelExpData(clsSteel.sL2Exp, iNum)
                        clsData.lngL3Leng = clsExp.CountSteelExpData(clsSteel.sL3Exp, iNum)
                        clsData.lngL4Leng = clsExp.CountSteelExpData(clsSteel.sL4Exp, iNum)

                        clsData.lngL5Leng = clsExp.CountSteelExpData(clsSteel.sL5Exp, iNum)
                        clsData.lngL6Leng = clsExp.CountSteelExpData(clsSteel.sL6Exp, iNum)
                        clsData.lngL7Leng = clsExp.CountSteelExpData(clsSteel.sL7Exp, iNum)
                        clsData.lngL8Leng = clsExp.CountSteelExpData(clsSteel.sL8Exp, iNum)
                        clsData.lngL9Leng = clsExp.CountSteelExpData(clsSteel.sL9Exp, iNum)

                        clsData.lngL1dx = clsExp.CountSteelExpData(clsSteel.sL1dx, iNum)
                        clsData.lngL2dx = clsExp.CountSteelExpData(clsSteel.sL2dx, iNum)
                        clsData.lngL3dx = clsExp.CountSteelExpData(clsSteel.sL3dx, iNum)
                        clsData.lngL4dx = clsExp.CountSteelExpData(clsSteel.sL4dx, iNum)

                        clsData.lngL5dx = clsExp.CountSteelExpData(clsSteel.sL5dx, iNum)
                        clsData.lngL6dx = clsExp.CountSteelExpData(clsSteel.sL6dx, iNum)
                        clsData.lngL7dx = clsExp.CountSteelExpData(clsSteel.sL7dx, iNum)
                        clsData.lngL8dx = clsExp.CountSteelExpData(clsSteel.sL8dx, iNum)
                        clsData.lngL9dx = clsExp.CountSteelExpData(clsSteel.sL9dx, iNum)

                        clsData.sSteelCode = clsSteel.sSteelCode
                        clsData.sSteelName = clsSteel.sSteelName
                        clsData.iSteelType = clsSteel.iSteelType

                        sStr = clsExp.CountSteelExpData(clsSteel.sSteelGrade, iNum)
                        sDia = clsExp.EqVariable(clsSteel.sSteelDia, iNum)
                        sJ = clsExp.CountSteelExpData(clsSteel.sSteelJ, iNum)
                        sJ1 = clsExp.CountSteelExpData(clsSteel.sSteelJ1, iNum)

                        If sStr Is Nothing Then sStr = ""
                        ' With no grade expression, the grade comes from clsExp.iGrade; otherwise
                        ' it is Val of the evaluated text, which gives 0 for text that is not
                        ' numeric.
                        If (clsSteel.sSteelGrade & "").Length <= 0 Then
                            clsData.iSteelGrade = clsExp.iGrade
                        Else
                            clsData.iSteelGrade = Val(sStr)
                        End If

                        If sDia Is Nothing Then sDia = ""
                        ' When the diameter evaluates to empty, clsExp.sngDia is used instead.
                        If sDia.Length <= 0 Then
                            clsData.sngSteelDia = clsExp.sngDia
                        Else
                            clsData.sngSteelDia = Val(sDia)
                        End If

                        If sJ Is Nothing Then sJ = ""
                        ' Without a spacing expression, the spacing is evaluated from
                        ' "<variable>.J" at the same position, or set to 0 when there is no
                        ' variable name. The second spacing below uses ".J1" the same way.
                        If (clsSteel.sSteelJ & "").Length <= 0 Then
                            If clsData.sSteelValName.Length > 0 Then
                                clsData.iSteelJ = Val(clsExp.CountSteelExpData(clsData.sSteelValName & ".J", iNum))
                            Else
                                clsData.iSteelJ = 0
                            End If
                        Else
                            clsData.iSteelJ = Val(sJ)
                        End If

                        If sJ1 Is Nothing Then sJ1 = ""
                        If (clsSteel.sSteelJ1 & "").Length <= 0 Then
                            If clsData.sSteelValName.Length > 0 Then
                                clsData.iSteelJ1 = Val(clsExp.CountSteelExpData(clsData.sSteelValName & ".J1", iNum))
                            Else
                                clsData.iSteelJ1 = 0
                            End If
                        Else
                            clsData.iSteelJ1 = Val(sJ1)
                        End If

                        ' Each record computes its own derived data through the shared steel
                        ' control before it is stored.
                        clsData.CountSteelData(ctlSteel)

                        arrSteelExpData.Add(clsData)
                        clsData = Nothing
                    Next
                End If
            Next

            ' Wall values are evaluated without a position. JoinSteel merges like bar items in the
            ' filtered bar texts.
            If clsPara Is Nothing = False Then
                If clsParaValue Is Nothing = True Then clsParaValue = New clsWallParaData

                clsParaValue.lngWallDeep = clsExp.CountSteelExpData(clsPara.sWallDeepExp)
                clsParaValue.lngTongLen = clsExp.CountSteelExpData(clsPara.sTongLenExp)
                clsParaValue.lngLaJinShuiZ = clsExp.CountSteelExpData(clsPara.sLaJinShuiZExp)
                clsParaValue.lngLaJinShuiP = clsExp.CountSteelExpData(clsPara.sLaJinShuiPExp)
                clsParaValue.sLaJin = JoinSteel(clsExp.EqFilter(clsPara.sLaJinFanWeiExp))

                clsParaValue.lngHideColum = clsExp.CountSteelExpData(clsPara.sHideColumExp)
                clsParaValue.lngHideBeam = clsExp.CountSteelExpData(clsPara.sHideBeamExp)
                clsParaValue.lngHideBeamY = clsExp.CountSteelExpData(clsPara.sHideBeamYExp)

                clsParaValue.sShuiPingJin = JoinSteel(clsExp.EqFilter(clsPara.sShuiPingJinExp))

                ' A Nothing range expression is written back as empty so the length checks below
                ' are safe; this changes clsPara itself.
                If clsPara.sShuiPingFanWeiExp Is Nothing = True Then
                    clsPara.sShuiPingFanWeiExp = ""
                End If

                ' Range texts split on ";" and give one bound per part, so "1000;2000" gives two
                ' bounds. A text without ";" gives one bound and an empty text gives none. The
                ' lists are cleared first so repeated runs do not accumulate.
                clsParaValue.arrShuiPingBound.Clear()

                If clsPara.sShuiPingFanWeiExp.Length > 0 Then
                    If clsPara.sShuiPingFanWeiExp.IndexOf(";") >= 0 Then
                        For i As Integer = 1 To clsPara.sShuiPingFanWeiExp.Split(";").GetLength(0)
                            clsParaValue.arrShuiPingBound.Add(clsExp.CountSteelExpData(clsPara.sShuiPingFanWeiExp.Split(";")(i - 1)))
                        Next
                    Else
                        clsParaValue.arrShuiPingBound.Add(clsExp.CountSteelExpData(clsPara.sShuiPingFanWeiExp))
                    End If
                End If


                clsParaValue.sShuZhiJin = JoinSteel(clsExp.EqFilter(clsPara.sShuZhiJinExp))

                If clsPara.sShuZhiFanWeiExp Is Nothing = True Then
                    clsPara.sShuZhiFanWeiExp = ""
                End If

                clsParaValue.arrShuZhiBound.Clear()
                If clsPara.sShuZhiFanWeiExp.Length > 0 Then
                    If clsPara.sShuZhiFanWeiExp.IndexOf(";") >= 0 Then
                        For iNum = 1 To clsPara.sShuZhiFanWeiExp.Split(";").GetLength(0)
                            clsParaValue.arrShuZhiBound.Add(clsExp.CountSteelExpData(clsPara.sShuZhiFanWeiExp.Split(";")(iNum - 1)))
                        Next
                        iNum = 0
                    Else
                        clsParaValue.arrShuZhiBound.Add(clsExp.CountSteelExpData(clsPara.sShuZhiFanWeiExp))
                    End If
                End If


                clsParaValue.lngHollowHeight = clsExp.CountSteelExpData(clsPara.sHollowHeightExp)
                clsParaValue.lngHollowWidth = clsExp.CountSteelExpData(clsPara.sHollowWidthExp)
                clsParaValue.lngHollowX = clsExp.CountSteelExpData(clsPara.sHollowXExp)
                clsParaValue.lngHollowY = clsExp.CountSteelExpData(clsPara.sHollowYExp)

            End If


            ' Section values: first the dense-zone bounds, then the normal bounds, then the extra
            ' hook count. The active section editor then turns them into hook records. With no
            ' section type, only the bounds are computed.
            If clsSectPara Is Nothing = False Then
                If clsSectParaValue Is Nothing = True Then clsSectParaValue = New clsSectHookParaData
                '先算剪力墙约束边缘范围
                clsSectParaValue.arrJMBound.Clear()

                If clsSectPara.sSectHookJMFanWeiExp Is Nothing = True Then clsSectPara.sSectHookJMFanWeiExp = ""

                If clsSectPara.sSectHookJMFanWeiExp.Length > 0 Then
                    If clsSectPara.sSectHookJMFanWeiExp.IndexOf(";") >= 0 Then
                        For iNum = 1 To clsSectPara.sSectHookJMFanWeiExp.Split(";").GetLength(0)
                            clsSectParaValue.arrJMBound.Add(clsExp.CountSteelExpData(clsSectPara.sSectHookJMFanWeiExp.Split(";")(iNum - 1)))
                        Next
                        iNum = 0
                    Else
                        clsSectParaValue.arrJMBound.Add(clsExp.CountSteelExpData(clsSectPara.sSectHookJMFanWeiExp))
                    End If
                End If

                clsSectParaValue.arrBound.Clear()

                If clsSectPara.sSectHookFanWeiExp Is Nothing = True Then clsSectPara.sSectHookFanWeiExp = ""

                If clsSectPara.sSectHookFanWeiExp.Length > 0 Then
                    If clsSectPara.sSectHookFanWeiExp.IndexOf(";") >= 0 Then
                        For iNum = 1 To clsSectPara.sSectHookFanWeiExp.Split(";").GetLength(0)
                            clsSectParaValue.arrBound.Add(clsExp.CountSteelExpData(clsSectPara.sSectHookFanWeiExp.Split(";")(iNum - 1)))
                        Next
                        iNum = 0
                    Else
                        clsSectParaValue.arrBound.Add(clsExp.CountSteelExpData(clsSectPara.sSectHookFanWeiExp))
                    End If
                End If

                iNum = 0
                If clsSectPara.sAppendHookNum Is Nothing = True Then clsSectPara.sAppendHookNum = ""
                If clsSectPara.sAppendHookNum.Length > 0 Then
                    ' The extra hook count defaults to 0 when its expression is empty.
                    iNum = clsExp.CountSteelExpData(clsSectPara.sAppendHookNum)
                End If

                If sSectType = "A" Then
                    CountSectTypeA(iNum)
                ElseIf sSectType = "B" Then
                    CountSectTypeB(iNum)
                End If

            End If
        Catch ex As Exception
            ' Rethrown to the caller; records already added to arrSteelExpData stay in the list.
            Throw
        End Try

    End Sub
    '截面A:所有箍筋用统一的等级、直径和间距
    Private Sub CountSectTypeA(ByVal iAppend As Integer)
        ' The protective layer and concrete values come from the section editor and are stored
        ' with the section results before the hooks are counted.
        clsSectParaValue.byeBaoHuCengDeep = SectEditTypeA.byeComBaoHuCengDeep
        clsSectParaValue.byeHunNiTuNo = SectEditTypeA.byeComHunNiTuNo
        CountSectHook(SectEditTypeA.clsHook, iAppend, True)
    End Sub

    '截面B:每个箍筋用自己的等级、直径和间距
    Private Sub CountSectTypeB(ByVal iAppend As Integer)
        ' Same as type A, but every hook keeps its own grade, diameter and spacings.
        clsSectParaValue.byeBaoHuCengDeep = SectEditTypeB.byeComBaoHuCengDeep
        clsSectParaValue.byeHunNiTuNo = SectEditTypeB.byeComHunNiTuNo
        CountSectHook(SectEditTypeB.clsHook, iAppend, False)
    End Sub

    '箍筋根数 = 每截面根数 * (加密区根数 + 非加密区根数 + 附加根数),加入钢筋数据组
    Private Sub CountSectHook(ByVal clsHook As ArrayList, ByVal iAppend As Integer, ByVal blnCommon As Boolean)
        ' For each hook, a bar count is iAppend plus, for each dense-zone bound, CountGJNum(bound,
        ' dense spacing), plus, for each normal bound, CountGJNum(bound, spacing). The total is
        ' that count times hk.iHookNum. For example, iAppend 2, dense count 5 and normal count 10
        ' give 17; with iHookNum 2 the total is 34.
        Dim hk As cls_Steel, clsData As clsSteelExpData
        Dim iJMDis As Integer, iDis As Integer, iNum As Integer, iBound As Object

        clsSectParaValue.iAppendNum = iAppend
        For Each hk In clsHook
            clsData = New clsSteelExpData
            clsData.sSteelCode = hk.sSteelCode
            clsData.sSteelName = hk.sSteelName
            clsData.iSteelType = 0
            ' When blnCommon is set, all hooks take the grade, diameter and spacings from editor
            ' A.
            If blnCommon Then
                clsData.iSteelGrade = SectEditTypeA.iHookGrade
                clsData.sngSteelDia = SectEditTypeA.sngHookDiameter
                iJMDis = SectEditTypeA.iHookJMDis
                iDis = SectEditTypeA.iHookDis
            Else
                clsData.iSteelGrade = hk.iGrade
                clsData.sngSteelDia = hk.sngDiameter
                iJMDis = hk.iJMDis
                iDis = hk.iDis
            End If
            clsData.iSteelJ = iJMDis
            clsData.iSteelJ1 = iDis

            iNum = iAppend
            For Each iBound In clsSectParaValue.arrJMBound
                iNum += clsExp.CountGJNum(iBound, iJMDis)
            Next
            For Each iBound In clsSectParaValue.arrBound
                iNum += clsExp.CountGJNum(iBound, iDis)
            Next
            clsData.iSteelTotal = hk.iHookNum * iNum

            ' Segment lengths L1 to L9 come from the hook's own table; the dx offsets are left
            ' unset for hooks.
            clsData.lngL1Leng = hk.lLs("L1")
            clsData.lngL2Leng = hk.lLs("L2")
            clsData.lngL3Leng = hk.lLs("L3")
            clsData.lngL4Leng = hk.lLs("L4")
            clsData.lngL5Leng = hk.lLs("L5")
            clsData.lngL6Leng = hk.lLs("L6")
            clsData.lngL7Leng = hk.lLs("L7")
            clsData.lngL8Leng = hk.lLs("L8")
            clsData.lngL9Leng = hk.lLs("L9")

            clsData.CountSteelData(ctlSteel)
            arrSteelExpData.Add(clsData)
        Next
    End Sub

    ''' <summary>
    ''' Merges bar items with the same grade, diameter and spacing by adding their counts:
    ''' "2A12+3B14+4A12" becomes "6A12+3B14". When a merge happens the same item is compared again
    ''' from its next neighbour; otherwise the scan moves on. A single item is returned as given,
    ''' and empty input returns "".
    ''' </summary>
    Public Function JoinSteel(ByVal sSteel As String) As String
        If sSteel.Length < 0 Then Return ""

        Dim sSteel2 As String
        Dim i As Integer
        Dim j As Integer, sJoinSteel As String, blnIsGS As Boolean

        Dim arrSteel As New ArrayList

        i = 1
        j = i + 1
        blnIsGS = False

        sJoinSteel = ""
        If GetSteelTypeNum(sSteel, arrSteel) Then
            If arrSteel.Count >= 2 Then
                Do While i < arrSteel.Count
                    blnIsGS = False
                    For j = i + 1 To arrSteel.Count

                        sSteel2 = JoinSteel(arrSteel(i - 1), arrSteel(j - 1))
                        If sSteel2.Length > 0 Then
                            arrSteel(i - 1) = sSteel2
                            arrSteel.RemoveAt(j - 1)

                            blnIsGS = True
                            Exit For
                        End If
                    Next
                    If blnIsGS = True Then
                        Continue Do
                    Else
                        i = i + 1
                    End If
                Loop

                ' Rebuilds the result with "+" between the remaining items, in their original
                ' order.
                For Each sSteel2 In arrSteel
                    If sJoinSteel.Length <= 0 Then
                        sJoinSteel = sJoinSteel & sSteel2
                    Else
                        sJoinSteel = sJoinSteel & "+" & sSteel2
                    End If
                Next

                Return sJoinSteel
            Else
                Return sSteel
            End If
        Else
            Return ""
        End If


    End Function
    '合并钢筋
    Public Function JoinSteel(ByVal steel1 As String, ByVal steel2 As String) As String
        ' Returns the merged item, or "" when either side fails to parse or grade, diameter or
        ' spacing differ. "2A12-100" and "3A12-100" give "5A12-100". Equal items without spacing
        ' give e.g. "5A12". Spaced forms with "/" fail to parse and are never merged.
        Dim blnJoin As Boolean = True
        Dim blnJoin2 As Boolean = True
        Dim lDis2 As Long
        Dim lDis1 As Long
        Dim Gs1 As Integer
        Dim Dj1 As Integer, Zj1 As Single

        Dim Gs2 As Integer
        Dim Dj2 As Integer, Zj2 As Single, sStr As String

        sStr = ""
        blnJoin = GetSteelGsDjZjDis(steel1, Gs1, Dj1, Zj1, lDis1)
        If blnJoin = False Then
            blnJoin = False
        End If

        blnJoin2 = GetSteelGsDjZjDis(steel2, Gs2, Dj2, Zj2, lDis2)
        If blnJoin2 = False Then
            blnJoin2 = False
        End If

        If (blnJoin = True) And (blnJoin2 = True) Then
            If (Dj2 = Dj1) And (Zj2 = Zj1) Then
                If (lDis2 = lDis1) Then
                    Gs1 = Gs2 + Gs1
                    If lDis2 = 0 Then
                        sStr = Gs1 & GetGradeString(Dj1) & CStr(Zj1)
                    End If
                    If lDis2 > 0 Then
                        sStr = Gs1 & GetGradeString(Dj1) & CStr(Zj1) & "-" & CStr(lDis2)
                    End If

                    Return sStr.ToUpper.Trim
                Else
                    Return ""
                End If
            Else
                Return ""
            End If

        Else
            Return ""
        End If

    End Function

    '检查并获取钢筋数据
    Public Function GetSteelGsDjZjDis(ByVal Steel As String, ByRef Gs As Integer, ByRef Dj As Integer, ByRef Zj As Single, ByRef Dis As Integer) As Boolean

        ' Parses one item into count, grade, diameter and spacing, with all outputs reset to 0
        ' first. "3B14-150" gives 3, 2, 14 and 150. "A8" gives count 1, grade 1, diameter 8 and no
        ' spacing. It returns False when count, diameter or grade is not positive or the part
        ' after "-" is not numeric.
        Try

            Dim i As Integer, S As String, sEndStr As String
            Gs = 0
            Dj = 0
            Zj = 0
            Dis = 0
            Steel = UCase(Trim(Steel))

            i = InStr(Steel, "-", CompareMethod.Text)
            If i > 0 Then
                sEndStr = Mid(Steel, i + 1, Steel.Length - i)
                If IsNumeric(sEndStr) Then
                    Dis = CInt(sEndStr)
                Else
                    Return False
                End If
                Steel = Mid(Steel, 1, i - 1)
            End If

            ' The first non-digit is the grade and everything after it is the diameter; with no
            ' leading digits the count is 1.
            For i = 1 To Len(Steel)
                S = Mid(Steel, i, 1)
                If Not IsNumeric(S) Then
                    If i > 1 Then
                        Gs = CInt(Mid(Steel, 1, i - 1))
                        Zj = CSng(Mid(Steel, i + 1, Len(Steel)))
                        Exit For
                    Else
                        Gs = 1
                        Zj = CSng(Mid(Steel, i + 1, Len(Steel)))
                        Exit For
                    End If
                End If
            Next

            ' S is the last character examined. For text made only of digits no grade is found,
            ' the count stays 0 and the item is rejected.
            Dj = GetGradeInteger(S)

            If Gs <= 0 Or Zj <= 0 Or Dj <= 0 Or Dis < 0 Then
                Return False
            Else
                Return True
            End If
        Catch
            ' Conversion errors such as "3B" with no diameter show a message here, which can also
            ' appear during CountSteelData because of JoinSteel.
            MsgBox("钢筋数据输入格式错误，请检查!", MsgBoxStyle.Critical, "错误")
            Return False
        End Try

    End Function

    '获取钢筋等级
    Public Function GetGradeInteger(ByVal sGrade As String) As Integer
        ' Maps A to D, in either case, onto 1 to 4; any other text gives 1, so an unknown grade
        ' reads as A.
        Select Case sGrade
            Case "A", "a"
                Return 1
            Case "B", "b"
                Return 2
            Case "C", "c"
                Return 3
            Case "D", "d"
                Return 4
        End Select
        Return 1
    End Function
    '获取钢筋字符
    Public Function GetGradeString(ByVal iGrade As Integer) As String
        ' Inverse of GetGradeInteger; values outside 1 to 4 give "A", so "C" and 3 round-trip.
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
    '獲取A截面
    Public Function GetSectEditTypeA() As ClassGraphics.ClassGraphics.CSectRectangleA
        ' Returns the first type A section rectangle in element order, or Nothing; the scroll
        ' handlers check for Nothing before positioning.
        Dim i As Object
        For Each i In ClassGraphics.ClassGraphics.CShared.NormalElements
            If i.GetType Is GetType(ClassGraphics.ClassGraphics.CSectRectangleA) Then
                Return CType(i, ClassGraphics.ClassGraphics.CSectRectangleA)
            End If
        Next
        Return Nothing
    End Function

    '獲取B截面
    Public Function GetSectEditTypeB() As ClassGraphics.ClassGraphics.CSectRectangleB
        ' Returns the first type B section rectangle in element order, or Nothing.
        Dim i As Object
        For Each i In ClassGraphics.ClassGraphics.CShared.NormalElements
            If i.GetType Is GetType(ClassGraphics.ClassGraphics.CSectRectangleB) Then
                Return CType(i, ClassGraphics.ClassGraphics.CSectRectangleB)
            End If
        Next
        Return Nothing
    End Function

    '---获取构件库的动态化的数组
    Public Function GetDynamicArrayList() As ArrayList
        ' Returns a new list of the dynamic text elements in drawing order; with none it is empty,
        ' never Nothing, which the menu handlers rely on.
        Dim arrList As New ArrayList, i As Object, clsDynamic As ClassGraphics.ClassGraphics.CDynamicText
        For Each i In ClassGraphics.ClassGraphics.CShared.NormalElements
            If i.GetType Is GetType(ClassGraphics.ClassGraphics.CDynamicText) Then
                clsDynamic = New ClassGraphics.ClassGraphics.CDynamicText
                clsDynamic = i
                arrList.Add(clsDynamic)
                clsDynamic = Nothing
            End If
        Next
        Return arrList
    End Function
    '---获取构件库的动态化的数组2 (强类型数组)
    Public Function GetDynamicArray() As ClassGraphics.ClassGraphics.CDynamicText()
        ' Unlike the list version, this returns Nothing when there are no dynamic texts, because
        ' the array is never dimensioned; the array grows by one slot per match.
        Dim iNum As Integer = 0, j As Integer = 0
        Dim clsTarget() As ClassGraphics.ClassGraphics.CDynamicText

        For j = 0 To ClassGraphics.ClassGraphics.CShared.NormalElements.Count - 1
            If ClassGraphics.ClassGraphics.CShared.NormalElements(j).GetType Is GetType(ClassGraphics.ClassGraphics.CDynamicText) Then
                ReDim Preserve clsTarget(iNum)
                clsTarget(iNum) = ClassGraphics.ClassGraphics.CShared.NormalElements(j)
                iNum += 1
            End If
        Next

        Return clsTarget
    End Function

    '获取生命周期文本数据
    Private Sub conMenGetInitData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conMenGetInitData.Click
        ' Applies the initial data group to every dynamic text that has one and leaves the others
        ' unchanged. sCurGetArrName is not changed.
        Dim arrList As ArrayList = GetDynamicArrayList()
        Dim clsDynamic As ClassGraphics.ClassGraphics.CDynamicText
        Dim i As Integer
        Dim sName As String = "InitName"

        Try
            If arrList.Count > 0 Then
                clsDynamic = arrList(0)
            Else
                MsgBox("对不起！没有找到需要输入的文本数据", MsgBoxStyle.Critical, "错误")
                Exit Sub
            End If

            For i = 0 To arrList.Count - 1
                clsDynamic = arrList(i)
                If clsDynamic.arrInitData.Contains(sName) Then
                    clsDynamic.sDebugText = CType(clsDynamic.arrInitData(sName), ClassGraphics.ClassGraphics.CInitData).sData
                End If
            Next
            Me.Refresh()
        Catch ex As Exception

        End Try
    End Sub

    '获取数据文本数据
    Private Sub conMenGetData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conMenGetData.Click
        ' Group names are listed from the first dynamic text only, and the initial group is
        ' hidden. Each entry is shown as the name, five spaces and the date. The name is recovered
        ' by cutting before the last five-space run, so a name that itself has five spaces would
        ' be cut at the later run.
        Dim arrList As ArrayList = GetDynamicArrayList()
        Dim clsInitData As ClassGraphics.ClassGraphics.CInitData
        Dim clsDynamic As ClassGraphics.ClassGraphics.CDynamicText
        Dim i As Integer
        Dim key As Object, strKey As String, frmInitData As FrmInitData

        Try

            If arrList.Count > 0 Then
                clsDynamic = arrList(0)
                If clsDynamic.arrInitData.Keys.Count <= 0 Then
                    MsgBox("对不起！没有找到设置文本数据组", MsgBoxStyle.Critical, "错误")
                    Exit Sub
                End If
            Else
                MsgBox("对不起！没有找到需要输入的文本数据", MsgBoxStyle.Critical, "错误")
                Exit Sub
            End If
            frmInitData = New FrmInitData
            frmInitData.ButDel.Hide()
            frmInitData.LBoxInitData.Items.Clear()
            For Each key In clsDynamic.arrInitData.Keys
                clsInitData = clsDynamic.arrInitData(key)
                If clsInitData.sName <> "InitName" Then
                    frmInitData.LBoxInitData.Items.Add(clsInitData.sName & "     " & clsInitData.tDate)
                End If
            Next

            If frmInitData.ShowDialog = DialogResult.Cancel Then Exit Sub
            strKey = frmInitData.LBoxInitData.SelectedItem
            ' The chosen group becomes current, so a later Save writes back into it.
            sCurGetArrName = Mid(strKey, 1, InStrRev(strKey, "     ") - 1)

            For i = 0 To arrList.Count - 1
                clsDynamic = arrList(i)
                If clsDynamic.arrInitData.Contains(sCurGetArrName) Then
                    clsDynamic.sDebugText = CType(clsDynamic.arrInitData(sCurGetArrName), ClassGraphics.ClassGraphics.CInitData).sData
                End If
            Next
            Me.Refresh()
            blnChang = True
            RaiseEvent clk_ChangeDataGroup(Me)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Name of the data group currently loaded into the dynamic texts. "InitName" is the initial
    ''' group that InitData applies on load.
    ''' </summary>
    Private sCurGetArrName As String = "InitName"
    '保存数据文本数据
    Private Sub conMenSaveData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conMenSaveData.Click
        ' While the current group is the initial one or empty, Save goes to Save As, so the
        ' initial group is only written through the dedicated menu.
        If sCurGetArrName.Length <= 0 Or sCurGetArrName = "InitName" Then
            conMenSaveAs_Click()
        Else
            conMenSaveData_Click()
        End If
    End Sub

    ''' <summary>
    ''' Writes every dynamic text's current value into the current group, creating the entry where
    ''' it is missing, stamps it with today's date and saves the library file.
    ''' </summary>
    Public Sub conMenSaveData_Click()
        Dim arrList As ArrayList = GetDynamicArrayList()
        Dim clsInitData As ClassGraphics.ClassGraphics.CInitData
        Dim clsDynamic As ClassGraphics.ClassGraphics.CDynamicText
        Dim i As Integer

        Try
            If arrList.Count > 0 Then
                clsDynamic = arrList(0)
            Else
                Exit Sub
            End If

            Me.Cursor = Cursors.WaitCursor
            For i = 0 To arrList.Count - 1
                clsDynamic = arrList(i)
                If clsDynamic.arrInitData.Contains(sCurGetArrName) Then
                    CType(clsDynamic.arrInitData(sCurGetArrName), ClassGraphics.ClassGraphics.CInitData).sData = clsDynamic.sDebugText
                    CType(clsDynamic.arrInitData(sCurGetArrName), ClassGraphics.ClassGraphics.CInitData).tDate = Now.Date
                Else
                    clsInitData = New ClassGraphics.ClassGraphics.CInitData
                    clsInitData.sName = sCurGetArrName
                    clsInitData.sData = clsDynamic.sDebugText
                    clsInitData.tDate = Now.Date
                    clsDynamic.arrInitData.Add(clsInitData.sName, clsInitData)
                    clsInitData = Nothing
                End If
            Next
            Me.Refresh()
            Call SaveCompLibData()
            Me.Cursor = Cursors.Default
            blnChang = False
        Catch ex As Exception

        End Try
    End Sub
    Private Sub conMenAsSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conMenAsSave.Click
        conMenSaveAs_Click()

    End Sub
    ''' <summary>
    ''' Prompts for a group name. Whether it exists is checked only on the first dynamic text.
    ''' Answering No asks again, Yes overwrites, and an empty name cancels. sCurGetArrName is left
    ''' unchanged, so a later Save still targets the previously loaded group.
    ''' </summary>
    Public Sub conMenSaveAs_Click()
        Dim arrList As ArrayList = GetDynamicArrayList()
        Dim clsInitData As ClassGraphics.ClassGraphics.CInitData
        Dim clsDynamic As ClassGraphics.ClassGraphics.CDynamicText
        Dim i As Integer
        Dim sName2 As String

        Try
            If arrList.Count > 0 Then
                clsDynamic = arrList(0)
            Else
                MsgBox("对不起！没有找到需要输入的文本数据", MsgBoxStyle.Critical, "错误")
                Exit Sub
            End If

            sName2 = InputBox("请输入要保存数据组的名称", "输入").Trim

            Do While clsDynamic.arrInitData.Contains(sName2)
                If MsgBox("数据组名称 " & sName2 & "  已经存在,确定覆盖吗?", MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "提示") = MsgBoxResult.No Then
                    sName2 = InputBox(sName2 & " 名称出现重复,请重新输入要保存数据组的名称", "输入").Trim
                    If sName2.Length <= 0 Then Exit Do
                Else
                    Exit Do
                End If
            Loop
            If sName2.Length <= 0 Then Exit Sub

            For i = 0 To arrList.Count - 1
                clsDynamic = arrList(i)
                If clsDynamic.arrInitData.Contains(sName2) Then
                    CType(clsDynamic.arrInitData(sName2), ClassGraphics.ClassGraphics.CInitData).sData = clsDynamic.sDebugText
                    CType(clsDynamic.arrInitData(sName2), ClassGraphics.ClassGraphics.CInitData).tDate = Now.Date
                Else
                    clsInitData = New ClassGraphics.ClassGraphics.CInitData
                    clsInitData.sName = sName2
                    clsInitData.sData = clsDynamic.sDebugText
                    clsInitData.tDate = Now.Date
                    clsDynamic.arrInitData.Add(clsInitData.sName, clsInitData)
                    clsInitData = Nothing
                End If
            Next
            Me.Refresh()

            Call SaveCompLibData()

            blnChang = False
        Catch ex As Exception

        End Try
    End Sub

    '保存为初始化数据
    Private Sub conMenSaveInit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conMenSaveInit.Click
        ' Stores the current values as the initial group, which InitData applies each time the
        ' library is shown; the file is saved right away.
        Dim arrList As ArrayList = GetDynamicArrayList()
        Dim clsInitData As ClassGraphics.ClassGraphics.CInitData
        Dim clsDynamic As ClassGraphics.ClassGraphics.CDynamicText
        Dim i As Integer

        Dim sName As String = "InitName"
        Try
            If arrList.Count > 0 Then
                clsDynamic = arrList(0)
            Else
                MsgBox("对不起！没有找到需要输入的文本数据", MsgBoxStyle.Critical, "错误")
                Exit Sub
            End If
            Me.Cursor = Cursors.WaitCursor
            For i = 0 To arrList.Count - 1
                clsDynamic = arrList(i)
                If clsDynamic.arrInitData.Contains(sName) Then
                    CType(clsDynamic.arrInitData(sName), ClassGraphics.ClassGraphics.CInitData).sData = clsDynamic.sDebugText
                    CType(clsDynamic.arrInitData(sName), ClassGraphics.ClassGraphics.CInitData).tDate = Now.Date
                Else
                    clsInitData = New ClassGraphics.ClassGraphics.CInitData
                    clsInitData.sName = sName
                    clsInitData.sData = clsDynamic.sDebugText
                    clsInitData.tDate = Now.Date
                    clsDynamic.arrInitData.Add(clsInitData.sName, clsInitData)
                    clsInitData = Nothing
                End If
            Next
            Me.Refresh()
            Call SaveCompLibData()
            blnChang = False

            Me.Cursor = Cursors.Default
            MsgBox("保存为初始化数据成功", MsgBoxStyle.Information)
        Catch ex As Exception

        End Try
    End Sub
    '载入构件后，初始化 系统数据
    Private Sub InitData()
        ' Called after a successful load: applies the initial group to every dynamic text that has
        ' one and makes it the current group. A library without dynamic texts only shows a
        ' message.
        Dim arrList As ArrayList = GetDynamicArrayList()
        Dim clsDynamic As ClassGraphics.ClassGraphics.CDynamicText
        Dim i As Integer
        Dim sName As String = "InitName"

        Try
            If arrList.Count > 0 Then
                clsDynamic = arrList(0)
            Else
                MsgBox("对不起！没有找到需要输入的文本数据", MsgBoxStyle.Critical, "错误")
                Exit Sub
            End If

            For i = 0 To arrList.Count - 1
                clsDynamic = arrList(i)
                If clsDynamic.arrInitData.Contains(sName) Then
                    clsDynamic.sDebugText = CType(clsDynamic.arrInitData(sName), ClassGraphics.ClassGraphics.CInitData).sData
                End If
            Next
            sCurGetArrName = sName
            Me.Refresh()
        Catch ex As Exception

        End Try
    End Sub

    '删除数据
    Private Sub conMenDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conMenDel.Click
        ' The dialog collects the names to delete in arrDel. Each name is removed from every
        ' dynamic text and the file is saved. The initial group is never listed, so it cannot be
        ' deleted this way.
        Dim arrList As ArrayList = GetDynamicArrayList()
        Dim clsInitData As ClassGraphics.ClassGraphics.CInitData
        Dim clsDynamic As ClassGraphics.ClassGraphics.CDynamicText
        Dim i As Integer, j As Integer
        Dim key As Object, strKey As String, frmInitData As FrmInitData

        Try
            If arrList.Count > 0 Then
                clsDynamic = arrList(0)
                If clsDynamic.arrInitData.Keys.Count <= 0 Then
                    MsgBox("对不起！没有找到设置文本数据组", MsgBoxStyle.Critical, "错误")
                    Exit Sub
                End If
            Else
                MsgBox("对不起！没有找到需要输入的文本数据", MsgBoxStyle.Critical, "错误")
                Exit Sub
            End If
            frmInitData = New FrmInitData
            frmInitData.ButDel.Show()
            frmInitData.LBoxInitData.Items.Clear()
            frmInitData.arrDel.Clear()

            For Each key In clsDynamic.arrInitData.Keys
                clsInitData = clsDynamic.arrInitData(key)
                If clsInitData.sName <> "InitName" Then
                    frmInitData.LBoxInitData.Items.Add(clsInitData.sName & "     " & clsInitData.tDate)
                End If
            Next

            If frmInitData.ShowDialog = DialogResult.Cancel Then Exit Sub

            For i = 0 To frmInitData.arrDel.Count - 1
                For j = 0 To arrList.Count - 1
                    clsDynamic = arrList(j)
                    strKey = frmInitData.arrDel(i)
                    If clsDynamic.arrInitData.Contains(strKey) Then
                        clsDynamic.arrInitData.Remove(strKey)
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
    ''' Each SetSYS method below only stores a value in the evaluator; it takes effect the next time
    ''' expressions are evaluated.
    ''' </summary>
    Public Sub SetSYSFloorH(ByVal iSetFlooH As Integer)
        clsExp.iSYSFloorH = iSetFlooH
    End Sub

    ''' <summary>
    ''' 设置系统的保护层厚度
    ''' </summary> 
    Public Sub SetSYSBaoHuCeng(ByVal iSYSBaoHuCeng As Integer)
        clsExp.iSYSBHCDeep = iSYSBaoHuCeng
    End Sub
    ''' <summary>
    ''' 设置系统的混凝土编号
    ''' </summary>
    Public Sub SetSYSHuNiTu(ByVal iSYSHuNiTu As Integer)
        clsExp.iSYSHNT = iSYSHuNiTu
    End Sub

    ''' <summary>
    ''' 设置是否需要计算保护层
    ''' </summary>
    Public Sub SetSYSKCoat(ByVal bKCoat As Boolean)
        clsExp.blnKCoat = bKCoat
    End Sub

    ''' <summary>
    ''' 设置是否是钢筋的抗震等级影响锚固长度
    ''' </summary>
    Public Sub SetSYSKDisturb(ByVal bKDisturb As Integer)
        clsExp.blnkDisturb = bKDisturb
    End Sub

    ''' <summary>
    ''' 设置构件的抗震等级
    ''' </summary>
    ''' <param name="beKangZhenGrade"> 1.一级 2.二级 3.三级 4.四级 </param> 
    Public Sub SetSYSKangZhenGrade(ByVal beKangZhenGrade As Byte)
        clsexp.byeComKangZhenGrade = beKangZhenGrade
    End Sub

    Public Sub SetSYSMaoGuGuiFan(ByVal sCurGuiFan As String)
        clsexp.sCurGuiFan = sCurGuiFan
    End Sub


    Private Sub CompDrawBoard_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CompDrawBoard.DoubleClick
        RaiseEvent DouClk_DrawBoard(Me, e)
    End Sub

    ''' <summary>
    ''' Moving over the board hides the help box that hovering over the text box shows.
    ''' </summary>
    Private Sub CompDrawBoard_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CompDrawBoard.MouseMove
        RaiseEvent MouseMove_DrawBoard(Me)

        Me.txtHelp.Visible = False
    End Sub
    ''' <summary>
    ''' Keeps the value list aligned under the text box and toggles it on each click.
    ''' </summary>
    Private Sub txtCompEdit_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtCompEdit.MouseDown
        listBoxCompEdit.Left = txtCompEdit.Left
        listBoxCompEdit.Top = txtCompEdit.Top + txtCompEdit.Height
        listBoxCompEdit.Width = txtCompEdit.Width

        listBoxCompEdit.Visible = Not listBoxCompEdit.Visible


    End Sub

    ''' <summary>
    ''' Copies the chosen value into the text box without committing it; Enter in the text box
    ''' commits.
    ''' </summary>
    Private Sub listBoxCompEdit_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles listBoxCompEdit.DoubleClick
        txtCompEdit.Text = listBoxCompEdit.SelectedItem
        txtCompEdit.Focus()
    End Sub

    Private Sub listBoxCompEdit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles listBoxCompEdit.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtCompEdit.Text = listBoxCompEdit.SelectedItem
            txtCompEdit.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Both section editors relay their prompt text to the shared help label.
    ''' </summary>
    Private Sub SectEditTypeA_DrawPromptTxt(ByVal sender As Object, ByVal sExplian As String) Handles SectEditTypeA.DrawPromptTxt, SectEditTypeB.DrawPromptTxt
        Me.Labhelp.Text = sExplian
    End Sub

    ''' <summary>
    ''' Both section editors start hidden; GetCompLibData shows the one whose section rectangle the
    ''' library holds.
    ''' </summary>
    Private Sub ctlCompEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SectEditTypeA.Visible = False
        Me.SectEditTypeB.Visible = False
    End Sub

    ''' <summary>
    ''' Editor A requests its protective layer depth and concrete number. These are evaluated from
    ''' the section parameters against the current dynamic texts. Errors, for example with no
    ''' section parameters loaded, are swallowed and leave the editor's values unchanged.
    ''' </summary>
    Private Sub SectEditTypeA_SetHookHNTBHC(ByRef sender As Object) Handles SectEditTypeA.SetHookHNTBHC
        Try
            clsExp.arrDynamic = GetDynamicArrayList()
            clsExp.ctlExp = AxScriptControl1

            SectEditTypeA.byeComBaoHuCengDeep = clsExp.CountSteelExpData(clsSectPara.sSectHookBHC)
            SectEditTypeA.byeComHunNiTuNo = clsExp.CountSteelExpData(clsSectPara.sSectHookHNT)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same evaluation for editor B.
    ''' </summary>
    Private Sub SectEditTypeB_SetHookHNTBHC(ByRef sender As Object) Handles SectEditTypeB.SetHookHNTBHC
        Try
            clsExp.arrDynamic = GetDynamicArrayList()
            clsExp.ctlExp = AxScriptControl1

            SectEditTypeB.byeComBaoHuCengDeep = clsExp.CountSteelExpData(clsSectPara.sSectHookBHC)
            SectEditTypeB.byeComHunNiTuNo = clsExp.CountSteelExpData(clsSectPara.sSectHookHNT)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Any section editor change marks the control as having unsaved changes.
    ''' </summary>
    Private Sub SectEditTypeAB_DataChange(ByRef sender As Object) Handles SectEditTypeA.DataChange, SectEditTypeB.DataChange
        blnChang = True
    End Sub

    ''' <summary>
    ''' Focus is given to the board so it receives the mouse wheel events handled below.
    ''' </summary>
    Private Sub CompDrawBoard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CompDrawBoard.Click
        Me.CompDrawBoard.Focus()
    End Sub

    ''' <summary>
    ''' Each wheel notch moves the vertical bar 15 units, down for a negative delta, clamped to
    ''' Minimum and Maximum: at 990 with Maximum 1000 it stops at 1000. Setting Value triggers the
    ''' ValueChanged handler, which repaints and repositions.
    ''' </summary>
    Private Sub CompDrawBoard_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CompDrawBoard.MouseWheel
        Dim lngTmp As Long

        If e.Delta < 0 Then
            lngTmp = VScrollBar1.Value + 15
            If lngTmp <= VScrollBar1.Maximum Then
                VScrollBar1.Value = lngTmp
            Else
                VScrollBar1.Value = VScrollBar1.Maximum
            End If
        Else
            lngTmp = VScrollBar1.Value - 15
            If lngTmp >= VScrollBar1.Minimum Then
                VScrollBar1.Value = lngTmp
            Else
                VScrollBar1.Value = VScrollBar1.Minimum
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the help box to the right of the text box, only when the picked element has help text.
    ''' </summary>
    Private Sub txtCompEdit_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCompEdit.MouseHover

        If txtHelp.Text.Trim.Length > 0 Then
            txtHelp.Left = txtCompEdit.Left + txtCompEdit.Width
            txtHelp.Top = txtCompEdit.Top

            txtHelp.Visible = True
        End If
    End Sub
End Class
