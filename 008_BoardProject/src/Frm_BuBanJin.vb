' Edits named parameter sets kept in the shared arrBuBanJinPara collection, shows one set at a
' time in the cfg_BuBanJin FlexGrid, and copies the form's choices into a cls_BuBanJin through
' SetBuBanJinData. In mode 1, Load reads BuBanJin.INI into the collection and lists its keys in
' lboxName. Choosing a name there redraws the grid, and each add, delete or cell edit rewrites the
' whole file. In mode 2, the one set in clsPara is shown without the list, the file is never
' written, and OK or Cancel sets rbtn and DialogResult. Callers set iShowMode, and in mode 2 also
' clsPara, before Load runs, because Load branches on them.
Imports System.IO

Partial Public Class Frm_BuBanJin

    Public Sub New()
        MyBase.New()

        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        '在 InitializeComponent() 调用之后添加任何初始化
    End Sub

#Region "定义变量"

    ''' <summary>
    ''' True after OK and False after Cancel, so a caller can read the choice once the mode 2 dialog
    ''' has returned.
    ''' </summary>
    Public rbtn As Boolean = False

    ''' <summary>
    ''' 1 manages the stored sets and 2 edits the single set in clsPara; Load, lbClick and the add,
    ''' delete and write routines check only these two values.
    ''' </summary>
    Public iShowMode As Integer = 1

    ''' <summary>
    ''' Mode 2 reads sParaName from this set during Load, so it has to be assigned before the form
    ''' is shown in that mode.
    ''' </summary>
    Public clsPara As cls_BuBanJinPara

    ''' <summary>
    ''' Grid row indices shared by both SetCFG overloads, GetCFGData and AfterEdit. Row 0 is the
    ''' header, so TotalRows 11 is the header plus ten parameter rows. The row order differs from
    ''' the field order used in the file.
    ''' </summary>
    Private NameRow As Integer = 1
    Private ZhiZhuoBianDisRow As Integer = 2
    Private TypeRow As Integer = 3
    Private LWanZheRow As Integer = 4
    Private RWanZheRow As Integer = 5
    Private MianJinMaoGuRow As Integer = 6
    Private DiJinShenRuChangRow As Integer = 7
    Private LTiaoZhenLenRow As Integer = 8
    Private RTiaoZhenLenRow As Integer = 9
    Private PingJunRow As Integer = 10
    Private TotalRows As Integer = 11

#End Region

#Region "布板筋参数初始化,读取,写入文件函数"
    ''' <summary>
    ''' Sets up one of two layouts. Mode 2 shows a single-item list, opens the grid and leaves room
    ''' for OK and Cancel. Mode 1 loads the sets, enables the range and layout groups and starts
    ''' with the grid collapsed.
    ''' </summary>
    Private Sub Frm_BuBanJin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If iShowMode = 2 Then
            lboxName.Items.Clear()
            lboxName.Items.Add(clsPara.sParaName)

            grpType.Enabled = False
            grpFW.Enabled = False
            btnOK.Visible = True
            btnCancel.Visible = True
            lbParaName.Text = clsPara.sParaName
            If lboxName.Items.Contains(clsPara.sParaName) Then
                lboxName.SelectedItem = clsPara.sParaName
            End If

            labXX.Text = "<<<详细设置"
            cfg_BuBanJin.Show()
            ' The height includes the grid and the button row because the OK and Cancel buttons
            ' are visible in this mode.
            Me.Height = labXX.Location.Y + labXX.Height + cfg_BuBanJin.Height + btnOK.Height + 30

            ' Uses the object overload, so the grid shows clsPara itself and not a set looked up
            ' by name.
            SetCFG(clsPara)

            btnAdd.Enabled = False
            btnDel.Enabled = False
            panelName.Visible = False
            lbbubancs.Visible = False
            lbParaName.Visible = False

        ElseIf iShowMode = 1 Then
            '读取布板筋参数
            GetBuBanJinPara()

            ' Must run after GetBuBanJinPara, because the list is filled from the collection keys
            ' and then selects item 0, which needs at least one key.
            InfolbPara()

            grpType.Enabled = True
            grpFW.Enabled = True
            btnOK.Visible = False
            btnCancel.Visible = False

            labXX.Text = "详细设置>>>"
            cfg_BuBanJin.Hide()
            Me.Height = labXX.Location.Y + labXX.Height + 22


            ' Redraws the grid for the selected set, although the selection made in InfolbPara has
            ' already raised SelectedValueChanged.
            InitCFG()

            btnAdd.Enabled = True
            btnDel.Enabled = True
            panelName.Visible = True
            lbbubancs.Visible = True
            lbParaName.Visible = True

        End If
    End Sub
    '布板筋
    Private Function GetBuBanJinPara() As Boolean
        ' Loads the INI only while arrBuBanJinPara is empty, so later calls keep the in-memory
        ' sets. File layout: the first line holds the record count, then one "|"-separated line
        ' per set with nine fields and the two adjustment lengths, which older files lack. A new
        ' empty file gives a count of 0. Any read or parse error is swallowed, and sets added
        ' before the error stay loaded.
        Try
            Dim barPara As cls_BuBanJinPara
            If arrBuBanJinPara.Count <= 0 Then
                Dim sBuff As String = ""

                Dim aFileStream As New System.IO.FileStream(Application.StartupPath & "\" & "BuBanJin.INI", _
                                                            FileMode.OpenOrCreate, System.IO.FileAccess.Read)
                Using aStreamReader As New System.IO.StreamReader(aFileStream)
                aStreamReader.BaseStream.Seek(0, SeekOrigin.Begin)
                ' Val gives 0 for an empty or non-numeric first line, so a new empty file skips
                ' the loop.
                Dim num As Integer = CInt(Val(aStreamReader.ReadLine))
                For n As Integer = 1 To num
                    sBuff = aStreamReader.ReadLine
                    ' A line with fewer than nine fields makes the indexing below throw, and the
                    ' Catch then ends loading at that line.
                    Dim vBBJArray As String() = sBuff.Split("|"c)
                    barPara = New cls_BuBanJinPara
                    barPara.sGJNameFS = vBBJArray(0)
                    barPara.sParaName = vBBJArray(1)
                    barPara.sZhiZhuoBianDis = vBBJArray(2)
                    barPara.sType = vBBJArray(3)
                    barPara.bPingJun = CBool(vBBJArray(4))
                    barPara.sMianJinMaoGu = vBBJArray(5)
                    barPara.sDiJinShenRuChang = vBBJArray(6)
                    barPara.sLWanZhe = vBBJArray(7)
                    barPara.sRWanZhe = vBBJArray(8)
                    ' Needs at least eleven fields, meaning indices 9 and 10 exist. Shorter lines
                    ' keep the default adjustment lengths.
                    If vBBJArray.Length > 10 Then
                        barPara.sLTiaoZhenLen = vBBJArray(9)
                        barPara.sRTiaoZhenLen = vBBJArray(10)
                    End If
                    ' The set name is the collection key, so FindBuBanJinPara and GetBuBanJinPara
                    ' find sets by this field.
                    arrBuBanJinPara.Add(barPara.sParaName, barPara)
                    barPara = Nothing
                Next
                aStreamReader.Close()
                End Using
            End If
        Catch ex As Exception
        End Try
        ' Guarantees one set when the file gave none, using the trimmed label text as its name, so
        ' InfolbPara always has an Items(0) to select.
        If arrBuBanJinPara.Count <= 0 Then
            Dim barPara As New cls_BuBanJinPara
            barPara.sParaName = lbParaName.Text.Trim
            arrBuBanJinPara.Add(barPara.sParaName, barPara)
        End If
    End Function

    ''' <summary>
    ''' Mode 2 never touches the file. Records are written in the same field order GetBuBanJinPara
    ''' reads them: numbering, name, support distance, type, average flag, top-bar anchorage,
    ''' bottom-bar extension, left bend, right bend, left and right adjustment lengths.
    ''' </summary>
    Private Sub WriteFile()
        If iShowMode = 2 Then
            Exit Sub
        End If
        Try
            ' Write access with OpenOrCreate creates the file on first save, and the seek below
            ' starts writing at the beginning.
            Dim aFileStream As New System.IO.FileStream(Application.StartupPath & "\" & "BuBanJin.INI", _
                                                        FileMode.OpenOrCreate, System.IO.FileAccess.Write)
            Using aStreamWriter As New System.IO.StreamWriter(aFileStream)
            aStreamWriter.BaseStream.Seek(0, SeekOrigin.Begin)
            ' GetBuBanJinPara reads this count to know how many record lines follow.
            aStreamWriter.WriteLine(arrBuBanJinPara.Count)
            ' Records come out in the collection's key enumeration order, and that order also
            ' fixes the list order on the next load.
            For Each pKey As Object In arrBuBanJinPara.Keys
                Dim barPara As cls_BuBanJinPara = CType(arrBuBanJinPara(pKey), cls_BuBanJinPara)
                Dim sText As String = barPara.sGJNameFS & "|"
                sText = sText & barPara.sParaName & "|"
                sText = sText & barPara.sZhiZhuoBianDis & "|"
                sText = sText & barPara.sType & "|"
                ' CStr of a Boolean gives True or False, which CBool turns back into the flag on
                ' load.
                sText = sText & CStr(barPara.bPingJun) & "|"
                sText = sText & barPara.sMianJinMaoGu & "|"
                sText = sText & barPara.sDiJinShenRuChang & "|"
                sText = sText & barPara.sLWanZhe & "|"
                sText = sText & barPara.sRWanZhe & "|"
                sText = sText & barPara.sLTiaoZhenLen & "|"
                sText = sText & barPara.sRTiaoZhenLen
                aStreamWriter.WriteLine(sText)

            Next
            aStreamWriter.Close()
            End Using
            aFileStream.Close()
        Catch ex As Exception
            ' Write errors are reported to the user, while load errors are silently ignored.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "错误")
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the list from the collection keys. Selecting the first item raises
    ''' SelectedValueChanged, which fills the grid and lbParaName.
    ''' </summary>
    Private Sub InfolbPara()
        lboxName.Items.Clear()
        For Each pKey As Object In arrBuBanJinPara.Keys
            lboxName.Items.Add(pKey)
        Next
        lboxName.SelectedItem = lboxName.Items(0)
    End Sub

    ''' <summary>
    ''' In mode 1 the close is cancelled and the form is hidden, so the same instance keeps its list
    ''' and grid for the next showing. In mode 2 the form closes normally.
    ''' </summary>
    Private Sub Frm_BuBanJin_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If iShowMode = 1 Then
            e.Cancel = True
            Me.Hide()
        End If

    End Sub

#End Region

#Region "获取/设置布板筋信息"
    ''' <summary>
    ''' cmbGJ text is grade letter, diameter, "-", spacing. For example, "B18-200" gives iJMDis 200,
    ''' iGrade 2 and sngDia 18. Text without "-" keeps the spacing. Mode 1 takes the parameters
    ''' from the set named in lbParaName. Mode 2 reads the grid straight into clsBBJ's own set and
    ''' reruns GetGJNameCode only when the numbering text changed.
    ''' </summary>
    Public Sub SetBuBanJinData(ByRef clsBBJ As cls_BuBanJin)
        If iShowMode = 1 Then
            With cfg_BuBanJin
                clsBBJ.iBuZhiFanWei = GetBuZhiFanWei()
                clsBBJ.iBuZhiFangShi = GetBuZhiFangShi()
                If cmbGJ.Text.Split("-"c).Length > 1 Then clsBBJ.iJMDis = CInt(Val(cmbGJ.Text.Split("-"c)(1)))
                clsBBJ.iGrade = GetGangJinGrade(cmbGJ.Text)
                clsBBJ.sngDia = GetGangJinDiameter(cmbGJ.Text)
                ' lbParaName follows the list selection through SelectedValueChanged. If no set
                ' has that name, clsBBJ keeps its current parameters but its code is still
                ' regenerated below.
                Dim clsBBJPara As cls_BuBanJinPara = GetBuBanJinPara(lbParaName.Text)
                If Not clsBBJPara Is Nothing Then clsBBJPara.CopyPara(clsBBJ.clsBuBanJinPara)
                clsBBJ.GetGJNameCode()
            End With
        ElseIf iShowMode = 2 Then
            With cfg_BuBanJin
                clsBBJ.iBuZhiFanWei = GetBuZhiFanWei()
                clsBBJ.iBuZhiFangShi = GetBuZhiFangShi()
                If cmbGJ.Text.Split("-"c).Length > 1 Then clsBBJ.iJMDis = CInt(Val(cmbGJ.Text.Split("-"c)(1)))
                clsBBJ.iGrade = GetGangJinGrade(cmbGJ.Text)
                clsBBJ.sngDia = GetGangJinDiameter(cmbGJ.Text)
                ' Keeps the old numbering text so the code is rebuilt only when the grid changed
                ' it.
                Dim s As String = clsBBJ.clsBuBanJinPara.sGJNameFS
                GetCFGData(clsBBJ.clsBuBanJinPara)
                If s <> clsBBJ.clsBuBanJinPara.sGJNameFS Then
                    clsBBJ.GetGJNameCode()
                End If
            End With
        End If
    End Sub
    '获取钢筋等级
    Public Function GetGangJinGrade(ByVal strGJ As String) As Integer
        ' Reads the grade from the first character. "18-200" starts with a digit and gives 0. An
        ' empty string gives an empty first character, which is not numeric, and falls to
        ' GetGradeInteger as grade 1.
        Dim Str As String = Mid$(strGJ, 1, 1)
        If IsNumeric(Str) Then
            Return 0
        End If
        Return GetGradeInteger(Str)
    End Function
    Public Function GetGradeInteger(ByVal sGrade As String) As Integer
        ' Any letter other than A to D, and an empty string, maps to 1, the same as A.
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
    '获取钢筋直径
    Public Function GetGangJinDiameter(ByVal strGJ As String) As Single
        strGJ = strGJ.Trim()
        ' InStr is 1-based. For "B18-200", i is 4 and Mid$(s, 2, 2) gives "18". Without a dash,
        ' "B18" takes everything after the first character, which is also "18".
        Dim i As Integer = InStr(strGJ, "-", CompareMethod.Text)
        Dim strDia As String
        If i > 0 Then
            strDia = Mid$(strGJ, 2, i - 2)
            ' A non-numeric diameter, such as "BX-200", gives 0 and does not throw.
            If Not IsNumeric(strDia) Then
                Return 0
            End If
            Return CSng(strDia)
        Else
            strDia = Mid$(strGJ, 2, strGJ.Length - 1)
            If Not IsNumeric(strDia) Then
                Return 0
            End If
            Return CSng(strDia)
        End If
    End Function

    '布置边界
    Public Sub SetBuZhiFanWei(ByVal iFW As Integer)
        ' Values outside 0 to 2 check rbtFW0, and GetBuZhiFanWei maps that back to 0, so an
        ' unknown range becomes 0 after the round trip.
        If iFW = 0 Then
            rbtFW0.Checked = True
        ElseIf iFW = 1 Then
            rbtFW1.Checked = True
        ElseIf iFW = 2 Then
            rbtFW2.Checked = True
        Else
            rbtFW0.Checked = True
        End If
    End Sub
    Public Function GetBuZhiFanWei() As Integer
        If rbtFW0.Checked Then
            Return 0
        ElseIf rbtFW1.Checked Then
            Return 1
        ElseIf rbtFW2.Checked Then
            Return 2
        Else
            Return 0
        End If
    End Function
    '布置方式
    Public Sub SetBuZhiFangShi(ByVal iFS As Integer)
        ' Codes 0 to 5 map to rbt0 to rbt5, and anything else selects rbt0. GetBuZhiFangShi
        ' applies the reverse mapping.
        If iFS = 0 Then
            rbt0.Checked = True
        ElseIf iFS = 1 Then
            rbt1.Checked = True
        ElseIf iFS = 2 Then
            rbt2.Checked = True
        ElseIf iFS = 3 Then
            rbt3.Checked = True
        ElseIf iFS = 4 Then
            rbt4.Checked = True
        ElseIf iFS = 5 Then
            rbt5.Checked = True
        Else
            rbt0.Checked = True
        End If
    End Sub
    Public Function GetBuZhiFangShi() As Integer
        If rbt0.Checked Then
            Return 0
        ElseIf rbt1.Checked Then
            Return 1
        ElseIf rbt2.Checked Then
            Return 2
        ElseIf rbt3.Checked Then
            Return 3
        ElseIf rbt4.Checked Then
            Return 4
        ElseIf rbt5.Checked Then
            Return 5
        Else
            Return 0
        End If
    End Function
#End Region

#Region "获取布板筋参数,为布置设置/获取/添加/删除参数"
    ''' <summary>
    ''' Linear scan comparing each key as a string. It returns Nothing when no key matches, and
    ''' every caller checks for that.
    ''' </summary>
    Private Function GetBuBanJinPara(ByVal sName As String) As cls_BuBanJinPara
        For Each pKey As Object In arrBuBanJinPara.Keys
            If CStr(pKey) = sName Then
                Return CType(arrBuBanJinPara(pKey), cls_BuBanJinPara)
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Rebuilds the grid from scratch: Clear with All removes the old cells, and only column 1 can
    ''' be edited. If the name is not found, only the header row is filled.
    ''' </summary>
    Public Sub SetCFG(ByVal sName As String)
        Dim clsPara As cls_BuBanJinPara
        With cfg_BuBanJin
            .Clear(C1.Win.C1FlexGrid.ClearFlags.All)
            .Rows.Count = TotalRows : .Rows.Fixed = 1 : .Cols.Count = 3
            .Cols(0).AllowEditing = False
            .Cols(1).AllowEditing = True
            .Cols(2).AllowEditing = False
            .Cols(0).Width = 100 : .Cols(1).Width = 100 : .Cols(2).Width = 200
            .SetData(0, 0, "属性") : .SetData(0, 1, "值") : .SetData(0, 2, "说明")
            clsPara = GetBuBanJinPara(sName)
            If Not clsPara Is Nothing Then

                .SetData(NameRow, 0, "钢筋编号") : .SetData(NameRow, 1, clsPara.sGJNameFS)
                ' A ComboList that starts with a pipe lets the cell take typed text as well as the
                ' listed choices.
                .Rows(NameRow).ComboList = "|自动编号|1|2|3|4|5|"
                .SetData(ZhiZhuoBianDisRow, 0, "据支座轴线距离") : .SetData(ZhiZhuoBianDisRow, 1, clsPara.sZhiZhuoBianDis)
                .Rows(ZhiZhuoBianDisRow).ComboList = "|150mm|250mm|保护层距离|钢筋间距/2|"
                .SetData(TypeRow, 0, "钢筋类型") : .SetData(TypeRow, 1, clsPara.sType)
                .Rows(TypeRow).ComboList = "|底筋|面筋|"
                .SetData(LWanZheRow, 0, "左端弯折长") : .SetData(LWanZheRow, 1, clsPara.sLWanZhe)
                .Rows(LWanZheRow).ComboList = "|板厚-2*保护层|板厚-保护层|0|" '0,板厚-2*保护层,板厚-保护层
                .SetData(RWanZheRow, 0, "右端弯折长") : .SetData(RWanZheRow, 1, clsPara.sRWanZhe)
                .Rows(RWanZheRow).ComboList = "|板厚-2*保护层|板厚-保护层|0|" '0,板厚-2*保护层,板厚-保护层
                .SetData(MianJinMaoGuRow, 0, "面筋锚固长") : .SetData(MianJinMaoGuRow, 1, clsPara.sMianJinMaoGu)
                .Rows(MianJinMaoGuRow).ComboList = "|La|0.4*La+15*d|支座宽-保护层|支座轴线|支座宽/2|"
                .SetData(DiJinShenRuChangRow, 0, "底筋伸入支座长") : .SetData(DiJinShenRuChangRow, 1, clsPara.sDiJinShenRuChang)
                .Rows(DiJinShenRuChangRow).ComboList = "|Max(支座宽/2,5*d)|Max(支座宽/2,12*d)|la|支座宽/2|支座宽-保护层|支座宽/2+5*d|支座轴线|"
                ' The two adjustment rows have no ComboList, so they take free text only.
                .SetData(LTiaoZhenLenRow, 0, "左调整长度") : .SetData(LTiaoZhenLenRow, 1, clsPara.sLTiaoZhenLen)
                .SetData(RTiaoZhenLenRow, 0, "右调整长度") : .SetData(RTiaoZhenLenRow, 1, clsPara.sRTiaoZhenLen)
                Dim cRange As C1.Win.C1FlexGrid.CellRange = .GetCellRange(PingJunRow, 1, PingJunRow, 1)
                ' A Boolean data type on the style makes the average cell show and edit a check
                ' box, centred by the image alignment.
                Dim cStyle As C1.Win.C1FlexGrid.CellStyle = .Styles.Add("Bool")
                cStyle.DataType = System.Type.GetType("System.Boolean")
                cStyle.ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.CenterCenter
                cRange.Style = cStyle
                .SetData(PingJunRow, 0, "是否输出平均值") : .SetData(PingJunRow, 1, clsPara.bPingJun)
            End If
        End With
        ' Applies row visibility for the type just written into TypeRow.
        SetGJTypeCFG()
    End Sub

    ''' <summary>
    ''' The parameter is ByRef, so passing Nothing gives the caller a new set. All ten rows are
    ''' read, hidden ones included. A blank cell gives an empty string, and a blank check box gives
    ''' False through CBool.
    ''' </summary>
    Private Sub GetCFGData(ByRef clsPara As cls_BuBanJinPara)
        If clsPara Is Nothing Then
            clsPara = New cls_BuBanJinPara
        End If
        With cfg_BuBanJin
            clsPara.sGJNameFS = CStr(.GetData(NameRow, 1))
            clsPara.sZhiZhuoBianDis = CStr(.GetData(ZhiZhuoBianDisRow, 1))
            clsPara.sType = CStr(.GetData(TypeRow, 1))
            clsPara.sLWanZhe = CStr(.GetData(LWanZheRow, 1))
            clsPara.sRWanZhe = CStr(.GetData(RWanZheRow, 1))
            clsPara.sMianJinMaoGu = CStr(.GetData(MianJinMaoGuRow, 1))
            clsPara.sDiJinShenRuChang = CStr(.GetData(DiJinShenRuChangRow, 1))
            clsPara.bPingJun = CBool(.GetData(PingJunRow, 1))
            clsPara.sLTiaoZhenLen = CStr(.GetData(LTiaoZhenLenRow, 1))
            clsPara.sRTiaoZhenLen = CStr(.GetData(RTiaoZhenLenRow, 1))
        End With
    End Sub

    ''' <summary>
    ''' Same layout as the name overload, but it draws the given object directly. Mode 2 Load uses
    ''' it so the grid is not tied to a collection lookup.
    ''' </summary>
    Public Sub SetCFG(ByVal clsPara As cls_BuBanJinPara)
        With cfg_BuBanJin
            .Clear(C1.Win.C1FlexGrid.ClearFlags.All)
            .Rows.Count = TotalRows : .Rows.Fixed = 1 : .Cols.Count = 3
            .Cols(0).AllowEditing = False
            .Cols(1).AllowEditing = True
            .Cols(2).AllowEditing = False
            .Cols(0).Width = 100 : .Cols(1).Width = 100 : .Cols(2).Width = 200
            .SetData(0, 0, "属性") : .SetData(0, 1, "值") : .SetData(0, 2, "说明")
            If Not clsPara Is Nothing Then
                .SetData(NameRow, 0, "钢筋编号") : .SetData(NameRow, 1, clsPara.sGJNameFS)
                .Rows(NameRow).ComboList = "|自动编号|1|2|3|4|5|"
                .SetData(ZhiZhuoBianDisRow, 0, "据支座轴线距离") : .SetData(ZhiZhuoBianDisRow, 1, clsPara.sZhiZhuoBianDis)
                .Rows(ZhiZhuoBianDisRow).ComboList = "|150mm|250mm|保护层距离|钢筋间距/2|"
                .SetData(TypeRow, 0, "钢筋类型") : .SetData(TypeRow, 1, clsPara.sType)
                .Rows(TypeRow).ComboList = "|底筋|面筋|"
                .SetData(LWanZheRow, 0, "左端弯折长") : .SetData(LWanZheRow, 1, clsPara.sLWanZhe)
                .Rows(LWanZheRow).ComboList = "|板厚-2*保护层|板厚-保护层|0|" '0,板厚-2*保护层,板厚-保护层
                .SetData(RWanZheRow, 0, "右端弯折长") : .SetData(RWanZheRow, 1, clsPara.sRWanZhe)
                .Rows(RWanZheRow).ComboList = "|板厚-2*保护层|板厚-保护层|0|" '0,板厚-2*保护层,板厚-保护层
                .SetData(MianJinMaoGuRow, 0, "面筋锚固长") : .SetData(MianJinMaoGuRow, 1, clsPara.sMianJinMaoGu)
                .Rows(MianJinMaoGuRow).ComboList = "|La|0.4*La+15*d|支座宽-保护层|支座轴线|支座宽/2|"
                .SetData(DiJinShenRuChangRow, 0, "底筋伸入支座长") : .SetData(DiJinShenRuChangRow, 1, clsPara.sDiJinShenRuChang)
                .Rows(DiJinShenRuChangRow).ComboList = "|Max(支座宽/2,5*d)|Max(支座宽/2,12*d)|la|支座宽/2|支座宽-保护层|支座宽/2+5*d|支座轴线|"
                .SetData(LTiaoZhenLenRow, 0, "左调整长度") : .SetData(LTiaoZhenLenRow, 1, clsPara.sLTiaoZhenLen)
                .SetData(RTiaoZhenLenRow, 0, "右调整长度") : .SetData(RTiaoZhenLenRow, 1, clsPara.sRTiaoZhenLen)
                Dim cRange As C1.Win.C1FlexGrid.CellRange = .GetCellRange(PingJunRow, 1, PingJunRow, 1)
                Dim cStyle As C1.Win.C1FlexGrid.CellStyle = .Styles.Add("Bool")
                cStyle.DataType = System.Type.GetType("System.Boolean")
                cStyle.ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.CenterCenter
                cRange.Style = cStyle
                .SetData(PingJunRow, 0, "是否输出平均值") : .SetData(PingJunRow, 1, clsPara.bPingJun)
            End If
        End With
        SetGJTypeCFG()
    End Sub


    ''' <summary>
    ''' The list holds key strings, so the selected item picks the set by name.
    ''' </summary>
    Private Sub InitCFG()
        SetCFG(lboxName.SelectedItem)
    End Sub

    ''' <summary>
    ''' A type of 面筋 shows the bend and anchorage rows and hides the bottom-bar extension row, and
    ''' 底筋 does the reverse. Any other type text, including blank, leaves visibility as it was.
    ''' </summary>
    Private Sub SetGJTypeCFG()
        Dim str As String = CStr(cfg_BuBanJin.GetData(TypeRow, 1))
        If str = "面筋" Then
            cfg_BuBanJin.Rows(DiJinShenRuChangRow).Visible = False
            cfg_BuBanJin.Rows(LWanZheRow).Visible = True
            cfg_BuBanJin.Rows(RWanZheRow).Visible = True
            cfg_BuBanJin.Rows(MianJinMaoGuRow).Visible = True
        ElseIf str = "底筋" Then
            cfg_BuBanJin.Rows(LWanZheRow).Visible = False
            cfg_BuBanJin.Rows(RWanZheRow).Visible = False
            cfg_BuBanJin.Rows(MianJinMaoGuRow).Visible = False
            cfg_BuBanJin.Rows(DiJinShenRuChangRow).Visible = True
        End If
    End Sub

#End Region

#Region "详细设置参数事件"

    Private Sub labXX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles labXX.Click
        lbClick()
    End Sub

    ''' <summary>
    ''' Toggles the grid and resizes the form. In mode 2 the expanded height also leaves room for
    ''' the OK and Cancel buttons.
    ''' </summary>
    Private Sub lbClick()
        If iShowMode = 1 Then
            If cfg_BuBanJin.Visible Then
                labXX.Text = "详细设置>>>"
                cfg_BuBanJin.Hide()
                Me.Height = labXX.Location.Y + labXX.Height + 22
            Else
                labXX.Text = "<<<详细设置"
                cfg_BuBanJin.Show()
                Me.Height = labXX.Location.Y + labXX.Height + 22 + cfg_BuBanJin.Height
            End If
        ElseIf iShowMode = 2 Then
            If cfg_BuBanJin.Visible Then
                labXX.Text = "详细设置>>>"
                cfg_BuBanJin.Hide()
                Me.Height = labXX.Location.Y + labXX.Height + 22
            Else
                labXX.Text = "<<<详细设置"
                cfg_BuBanJin.Show()
                Me.Height = labXX.Location.Y + labXX.Height + cfg_BuBanJin.Height + btnOK.Height + 30
            End If
        End If

    End Sub

#End Region

#Region "添加/删除布板筋参数"

    ''' <summary>
    ''' Also runs when InfolbPara, btnAdd or btnDel changes the selection, which keeps the grid and
    ''' lbParaName in step with the list.
    ''' </summary>
    Private Sub lboxName_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lboxName.SelectedValueChanged
        SetCFG(lboxName.SelectedItem)
        lbParaName.Text = CStr(lboxName.SelectedItem)
    End Sub
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        If iShowMode = 2 Then
            Exit Sub
        End If
        ' Suggests the first unused name from bbjcs1 to bbjcs100. If all of them are taken,
        ' bbjcs100 is offered and rejected as a duplicate.
        Dim sTa As String = "bbjcs"
        Dim sFF As String = ""
        For i As Integer = 1 To 100
            sFF = sTa & CStr(i)
            If Not FindBuBanJinPara(sFF) Then
                Exit For
            End If
        Next
        Dim blnAdd As Boolean = False
        While True
            ' InputBox returns an empty string on Cancel, which ends the loop without adding
            ' anything. A duplicate name or a name containing "|" shows a message and prompts
            ' again, because "|" is the field separator in the file.
            sFF = InputBox("请输入参数名称:", "参数", sFF)
            If sFF.Length > 0 Then
                If FindBuBanJinPara(sFF) Then
                    MsgBox("参数名称重复!", MsgBoxStyle.Critical, "")
                ElseIf sFF.Contains("|") Then
                    MsgBox("参数名称不能包含""|""!", MsgBoxStyle.Critical, "")
                Else
                    Dim barPara As New cls_BuBanJinPara
                    barPara.sParaName = sFF
                    ' The new set starts with default field values. Selecting it in the list
                    ' raises SelectedValueChanged, which shows it in the grid.
                    arrBuBanJinPara.Add(barPara.sParaName, barPara)
                    lboxName.Items.Add(sFF)
                    lboxName.SelectedItem = sFF
                    blnAdd = True
                    Exit While
                End If
            Else
                Exit While
            End If
        End While
        If blnAdd Then
            WriteFile()
        End If
    End Sub

    Private Sub btnDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDel.Click
        If iShowMode = 2 Then
            Exit Sub
        End If
        Dim blnDel As Boolean = False
        ' The last set cannot be removed, which keeps the list non-empty for the Items(0)
        ' selection.
        If lboxName.Items.Count <= 1 Then
            MsgBox("不能全部删除！", MsgBoxStyle.Critical, "错误")
        Else
            ' The set is removed from the collection while SelectedItem still names it, before the
            ' list removal changes the selection.
            RomveBuBanJinPara(CStr(lboxName.SelectedItem))
            lboxName.Items.Remove(lboxName.SelectedItem)
            lboxName.SelectedItem = lboxName.Items(0)
            blnDel = True
        End If

        If blnDel Then
            WriteFile()
        End If

    End Sub

    Private Function FindBuBanJinPara(ByVal sName As String) As Boolean
        For Each pKey As Object In arrBuBanJinPara.Keys
            If CStr(pKey) = sName Then
                Return True
            End If
        Next
        Return False
    End Function

    Private Sub RomveBuBanJinPara(ByVal sName As String)

        ' Leaves the loop right after Remove, so enumeration does not continue over the changed
        ' collection.
        For Each pKey As Object In arrBuBanJinPara.Keys
            If CStr(pKey) = sName Then
                arrBuBanJinPara.Remove(pKey)
                Exit For
            End If
        Next
    End Sub
#End Region

#Region "布板筋FlexGrid事件"

    ''' <summary>
    ''' Copies only the edited row back into the set named by the current list item. In mode 2 that
    ''' name is clsPara.sParaName, so edits reach a collection set only if one has that name, and
    ''' WriteFile returns without writing.
    ''' </summary>
    Private Sub cfg_BuBanJin_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles cfg_BuBanJin.AfterEdit
        Dim clsPara As cls_BuBanJinPara = GetBuBanJinPara(CStr(lboxName.SelectedItem))
        If clsPara Is Nothing Then
            Exit Sub
        End If
        With cfg_BuBanJin
            Select Case e.Row
                Case NameRow
                    clsPara.sGJNameFS = CStr(.GetData(NameRow, 1))
                Case ZhiZhuoBianDisRow
                    clsPara.sZhiZhuoBianDis = CStr(.GetData(ZhiZhuoBianDisRow, 1))
                Case TypeRow
                    clsPara.sType = CStr(.GetData(TypeRow, 1))
                    ' A type change re-runs visibility so the rows for the other bar type hide at
                    ' once.
                    SetGJTypeCFG()
                Case LWanZheRow
                    clsPara.sLWanZhe = CStr(.GetData(LWanZheRow, 1))
                Case RWanZheRow
                    clsPara.sRWanZhe = CStr(.GetData(RWanZheRow, 1))
                Case MianJinMaoGuRow
                    clsPara.sMianJinMaoGu = CStr(.GetData(MianJinMaoGuRow, 1))
                Case DiJinShenRuChangRow
                    clsPara.sDiJinShenRuChang = CStr(.GetData(DiJinShenRuChangRow, 1))
                Case PingJunRow
                    clsPara.bPingJun = CBool(.GetData(PingJunRow, 1))
                Case LTiaoZhenLenRow
                    clsPara.sLTiaoZhenLen = CStr(.GetData(LTiaoZhenLenRow, 1))
                Case RTiaoZhenLenRow
                    clsPara.sRTiaoZhenLen = CStr(.GetData(RTiaoZhenLenRow, 1))
                ' Rows that match no field, such as the header, exit here without saving.
                Case Else
                    Exit Sub
            End Select
        End With
        ' In mode 1 each accepted edit rewrites the whole file.
        WriteFile()
    End Sub

#End Region

#Region "布板筋.依上次选择"
    ''' <summary>
    ''' Setting DialogResult closes a form shown as a dialog, and the Closing handler cancels only
    ''' in mode 1.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        rbtn = True
        Me.DialogResult = DialogResult.OK
    End Sub

    '依上次选择
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        ' rbtn goes back to False so a caller does not read an earlier OK.
        rbtn = False
        Me.DialogResult = DialogResult.Cancel
    End Sub
#End Region


End Class
