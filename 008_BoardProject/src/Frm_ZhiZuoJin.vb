' Lets the user choose or edit named parameter sets and copies the form's values into a
' cls_ZhiZuoJin through SetZhiZhuoJinData. In mode 1, the sets are held in the shared
' Mdu_Data.arrZhiZhuoJinPara collection. They are loaded from ZhiZuoJin.INI in the startup folder,
' listed by name in lboxName and shown in the cfg_ZhiZhuoJin grid, and adding, deleting or editing
' a cell rewrites the file. In mode 2, one set passed in clsPara is shown, the file is never
' written, and OK or Cancel ends the dialog. iShowMode must be set before the form first loads,
' and in mode 2 clsPara must be set too.
Imports System.IO
Imports C1.Win.C1FlexGrid
Public Class Frm_ZhiZuoJin

    Public Sub New()
        MyBase.New()

        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Set True only by btnOK_Click and False by btnCancel_Click, so after a mode 2 dialog it tells
    ''' the caller whether OK was pressed; it starts False.
    ''' </summary>
    Public rbtn As Boolean = False
    Private Sub Frm_ZhiZuoJin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Mode 2 shows a single set: the list holds only its name, the direction group, add and
        ' delete are disabled, and the grid opens expanded with the OK and Cancel buttons.
        If Me.iShowMode = 2 Then
            '绑定二次编辑的控件
            Me.lboxName.Items.Clear()
            Me.lboxName.Items.Add(Me.clsPara.sParaName)
            Me.grpFW.Enabled = False

            Me.btnOK.Visible = True
            Me.btnCancel.Visible = True
            Me.lbParaName.Text = Me.clsPara.sParaName
            If Me.lboxName.Items.Contains(Me.clsPara.sParaName) Then

                ' Setting SelectedItem raises lboxName_SelectedValueChanged, which rebuilds the
                ' grid from a stored set of that name, so SetCFG(clsPara) must run last for the
                ' passed object's own values to be shown.
                Me.lboxName.SelectedItem = Me.clsPara.sParaName
            End If
            Me.labXX.Text = "<<<详细设置"
            Me.cfg_ZhiZhuoJin.Show()
            ' Expanded height in mode 2 is the label bottom plus the grid and OK button heights
            ' and a 30 pixel margin, the same sum lbClick uses when it reopens the grid in this
            ' mode.
            Me.Height = Me.labXX.Location.Y + Me.labXX.Height + Me.cfg_ZhiZhuoJin.Height + Me.btnOK.Height + 30
            Me.btnAdd.Enabled = False
            Me.btnDel.Enabled = False
            Me.panelname.Visible = False
            Me.lbbubancs.Visible = False
            Me.lbParaName.Visible = False
            ' Fills the grid from the object itself, not from the shared collection.
            Call Me.SetCFG(Me.clsPara)
        ElseIf Me.iShowMode = 1 Then '一次处理的状态
            '取得支座筋的参数
            Call Me.GetZhiZhuoJinPara()
            ' Needs at least one stored set, which GetZhiZhuoJinPara guarantees. Selecting the
            ' first name here already builds the grid through the SelectedValueChanged handler.
            Call Me.InfolbPara()
            Me.grpFW.Enabled = True
            Me.btnOK.Visible = False
            Me.btnCancel.Visible = False
            Me.labXX.Text = "详细设置>>>"
            ' Starts collapsed; label bottom plus 22 pixels is the collapsed height that lbClick
            ' also uses.
            Me.cfg_ZhiZhuoJin.Hide()
            '显示方式确定
            Me.Height = Me.labXX.Location.Y + Me.labXX.Height + 22
            ' Builds the grid again for the selected name, giving the same result the selection
            ' handler produced.
            Call Me.InitCFG()
            Me.btnAdd.Enabled = True
            Me.btnDel.Enabled = True
            Me.panelname.Visible = True
            Me.lbbubancs.Visible = True
            Me.lbParaName.Visible = True
        End If

    End Sub
    '显示方式，1-在输入命令中显示，2-编辑集合中的参数
    Public iShowMode As Integer = 1
    ''' <summary>
    ''' The set edited in mode 2; Load reads its sParaName at once, so it must be assigned before
    ''' the form is first shown in that mode. Mode 1 code never reads this field.
    ''' </summary>
    Public clsPara As cls_ZhiZhuoJinPara
    Private Sub Frm_ZhiZuoJin_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Closing is cancelled and the form only hidden, so the same instance and its grid survive
        ' between uses (a modal close goes on). Load runs only on first show, so a later change of
        ' iShowMode on this instance is not reapplied by Frm_ZhiZuoJin_Load.
        e.Cancel = Not Me.Modal
        Me.Hide()


    End Sub
    ''' <summary>
    ''' Reads the file only when the shared collection is empty, so while it holds entries later
    ''' loads of the form reuse them. The file has a count line followed by that many lines of
    ''' twelve "|"-separated fields, in the order WriteFile writes them. Any read or parse error is
    ''' swallowed, keeping the sets added before it.
    ''' </summary>
    Private Function GetZhiZhuoJinPara() As Boolean
        Try
            If Mdu_Data.arrZhiZhuoJinPara.Count <= 0 Then
                Dim clsPara As cls_ZhiZhuoJinPara
                Dim str() As String
                Dim i As Integer, iCount As Integer
                Dim sTmp As String = ""
                Dim FileS As FileStream = New FileStream(Application.StartupPath + "\ZhiZuoJin.INI", FileMode.OpenOrCreate, FileAccess.Read)
                Dim textFile As StreamReader = New StreamReader(FileS)
                Try
                textFile.BaseStream.Seek(0, SeekOrigin.Begin)
                ' Only as many lines as this count are read and lines after them are ignored; a
                ' first line that does not start with a number gives 0 through Val, so nothing is
                ' loaded.
                iCount = Val(textFile.ReadLine())
                For i = 1 To iCount
                    sTmp = textFile.ReadLine()
                    ' Fields 0 to 11 fill sGJNameFS, sParaName, sLWanZhe and so on through
                    ' bFenBuWanGou. A line with fewer than twelve fields throws at the missing
                    ' index, and a count larger than the lines present throws when ReadLine
                    ' returns Nothing. Either way the load ends with the earlier sets kept.
                    str = sTmp.Split("|")
                    clsPara = New cls_ZhiZhuoJinPara
                    clsPara.sGJNameFS = str(0)
                    clsPara.sParaName = str(1)
                    clsPara.sLWanZhe = str(2)
                    clsPara.sRWanZhe = str(3)
                    clsPara.sZhiZhuoBianDis = str(4)
                    clsPara.sZhiZhuoMaoGu = str(5)
                    clsPara.sFenBuJin = str(6)
                    clsPara.sFenBuDaJieLen = str(7)
                    clsPara.sFenBuJinJSgs = str(8)
                    clsPara.sFenBuJinJSLen = str(9)
                    ' The flags are parsed with CBool from the "True"/"False" text that CStr
                    ' wrote.
                    clsPara.bPingJun = CBool(str(10))
                    clsPara.bFenBuWanGou = CBool(str(11))
                    ' The set's name is its key, which every lookup by name in this form relies
                    ' on.
                    Mdu_Data.arrZhiZhuoJinPara.Add(clsPara.sParaName, clsPara)
                    clsPara = Nothing
                Next
                Finally
                    textFile.Close()
                End Try
            End If

        Catch ex As Exception

        End Try

        ' Guarantees at least one set, named from the current text of lbParaName, so InfolbPara
        ' can select the first item; this also runs when loading failed.
        If Mdu_Data.arrZhiZhuoJinPara.Count <= 0 Then
            Dim clsPara As cls_ZhiZhuoJinPara
            clsPara = New cls_ZhiZhuoJinPara
            clsPara.sParaName = Me.lbParaName.Text.Trim
            Mdu_Data.arrZhiZhuoJinPara.Add(clsPara.sParaName, clsPara)
        End If

    End Function
    ''' <summary>
    ''' Rewrites the whole file from the collection: the count first, then one line per set in the
    ''' order Keys enumerates them. It returns at once in mode 2, so only mode 1 changes are saved.
    ''' </summary>
    Private Sub WriteFile()
        Dim key As Object
        Dim fs As FileStream
        Dim srIO As StreamWriter
        Dim clsTmp As cls_ZhiZhuoJinPara
        Dim sTmp As String
        If Me.iShowMode = 2 Then
            Exit Sub
        End If
        Try
            fs = New FileStream(Application.StartupPath + "\ZhiZuoJin.INI", FileMode.OpenOrCreate, FileAccess.Write)
            srIO = New StreamWriter(fs)
            srIO.BaseStream.Seek(0, SeekOrigin.Begin)   '这里的0 SeekOrigin.Begin 指从文件首开始写数据 
            srIO.WriteLine(Mdu_Data.arrZhiZhuoJinPara.Count)

            ' The field order must match the read indices in GetZhiZhuoJinPara; the numbered
            ' comments below are 1-based positions, while the reader's str() indices are 0-based.
            For Each key In Mdu_Data.arrZhiZhuoJinPara.Keys
                clsTmp = Mdu_Data.arrZhiZhuoJinPara(key)
                sTmp = clsTmp.sGJNameFS & "|"              '1
                sTmp = sTmp & clsTmp.sParaName & "|"       '2
                sTmp = sTmp & clsTmp.sLWanZhe & "|"        '3
                sTmp = sTmp & clsTmp.sRWanZhe & "|"        '4
                sTmp = sTmp & clsTmp.sZhiZhuoBianDis & "|" '5
                sTmp = sTmp & clsTmp.sZhiZhuoMaoGu & "|"   '6
                sTmp = sTmp & clsTmp.sFenBuJin & "|"       '7
                sTmp = sTmp & clsTmp.sFenBuDaJieLen & "|"  '8
                sTmp = sTmp & clsTmp.sFenBuJinJSgs & "|"   '9
                sTmp = sTmp & clsTmp.sFenBuJinJSLen & "|"  '10
                ' Written as CStr text so that CBool can parse it back when the file is read.
                sTmp = sTmp & CStr(clsTmp.bPingJun) & "|"  '11
                sTmp = sTmp & CStr(clsTmp.bFenBuWanGou)    '12
                srIO.WriteLine(sTmp)
            Next
            srIO.Close()
            fs.Close()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "错误")


        End Try


    End Sub
    ''' <summary>
    ''' Lists every stored set name and selects the first. Items(0) needs a non-empty collection,
    ''' which the default set from GetZhiZhuoJinPara and the delete guard in btnDel_Click keep true.
    ''' </summary>
    Private Sub InfolbPara()
        Dim key As Object
        Me.lboxName.Items.Clear()
        For Each key In Mdu_Data.arrZhiZhuoJinPara.Keys
            Me.lboxName.Items.Add(CStr(key))
        Next
        Me.lboxName.SelectedItem = Me.lboxName.Items(0)

    End Sub
    '设置支座筋施工方向
    Public Sub SetBuZhiFanWei(ByVal iFW As Integer)

        ' 0 checks rbZZ, 1 rbLT and 2 rbHX; any other value falls back to rbZZ, matching
        ' GetBuZhiFanWei.
        If iFW = 0 Then
            Me.rbZZ.Checked = True
        ElseIf iFW = 1 Then
            Me.rbLT.Checked = True
        ElseIf iFW = 2 Then
            Me.rbHX.Checked = True
        Else
            Me.rbZZ.Checked = True
        End If
    End Sub
    '取得布置范围
    Public Function GetBuZhiFanWei() As Integer
        ' Inverse of SetBuZhiFanWei; when no button is checked the result is 0, the same as rbZZ.
        If Me.rbZZ.Checked = True Then
            Return 0
        ElseIf Me.rbLT.Checked = True Then
            Return 1
        ElseIf Me.rbHX.Checked = True Then
            Return 2
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Both modes read the direction, the left and right lengths and the cmbGJ bar text. Mode 1
    ''' then applies the set named in lbParaName, and mode 2 reads the grid straight into
    ''' clsZZJ.clsZhiZhuoJinPara. Val turns text into numbers, so "1500" gives 1500 and empty or
    ''' non-numeric text gives 0.
    ''' </summary>
    Public Sub SetZhiZhuoJinData(ByRef clsZZJ As cls_ZhiZuoJin)
        Dim clsTmp As cls_ZhiZhuoJinPara
        Dim sName As String
        If Me.iShowMode = 1 Then
            With Me.cfg_ZhiZhuoJin
                clsZZJ.iBuZhiFanWei = Me.GetBuZhiFanWei
                clsZZJ.iLeftLenght = Val(Me.txtLeftLen.Text)
                clsZZJ.iRigthLenght = Val(Me.txtRightLen.Text)
                ' cmbGJ text needs a "-". For example, "A10-200" gives iJMDis 200, grade 1 and
                ' diameter 10. Text without "-" keeps iJMDis.
                If Me.cmbGJ.Text.Contains("-") Then clsZZJ.iJMDis = Val((Me.cmbGJ.Text.Split("-"))(1))
                clsZZJ.iGrade = Me.GetGangJinGrade(Me.cmbGJ.Text)
                clsZZJ.sngDia = Me.GetGangJinDiameter(Me.cmbGJ.Text)
                '参数
                clsTmp = GetZhiZhuoJinPara(Me.lbParaName.Text)
                If Not clsTmp Is Nothing Then
                    clsTmp.CopyPara(clsZZJ.clsZhiZhuoJinPara)
                End If
                ' Refreshed on every call in mode 1, whereas mode 2 refreshes it only when
                ' sGJNameFS changed.
                clsZZJ.GetGJNameCode()
            End With
        ElseIf Me.iShowMode = 2 Then
            clsZZJ.iBuZhiFanWei = Me.GetBuZhiFanWei
            clsZZJ.iLeftLenght = Val(Me.txtLeftLen.Text)
            clsZZJ.iRigthLenght = Val(Me.txtRightLen.Text)
            If Me.cmbGJ.Text.Contains("-") Then clsZZJ.iJMDis = Val((Me.cmbGJ.Text.Split("-"))(1))
            clsZZJ.iGrade = Me.GetGangJinGrade(Me.cmbGJ.Text)
            clsZZJ.sngDia = Me.GetGangJinDiameter(Me.cmbGJ.Text)

            ' The old bar name is kept so GetGJNameCode runs only when the grid gave a different
            ' sGJNameFS.
            sName = clsZZJ.clsZhiZhuoJinPara.sGJNameFS
            Call Me.GetCFGData(clsZZJ.clsZhiZhuoJinPara)

            If sName <> clsZZJ.clsZhiZhuoJinPara.sGJNameFS Then
                clsZZJ.GetGJNameCode()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Linear search comparing each key's text; it returns Nothing when no set has that name, and
    ''' every caller checks for Nothing before use.
    ''' </summary>
    Private Function GetZhiZhuoJinPara(ByVal sName As String) As cls_ZhiZhuoJinPara

        Dim key As Object
        For Each key In Mdu_Data.arrZhiZhuoJinPara.Keys
            If CStr(key) = sName Then
                Return Mdu_Data.arrZhiZhuoJinPara(key)
            End If
        Next
        Return Nothing

    End Function
    '绑定属性
    Public Sub SetCFG(ByVal sName As String)
        ' Local that hides the clsPara field; this overload looks the set up in the shared
        ' collection by name.
        Dim clsPara As cls_ZhiZhuoJinPara
        With Me.cfg_ZhiZhuoJin
            .Clear()
            ' Row 0 is the fixed header, and rows 1 to 11 hold one property each at the row fields
            ' declared at the end of the class; only column 1, the value, can be edited.
            .Rows.Count = Me.TotalRows
            .Rows.Fixed = 1
            .Cols.Count = 3
            .Cols(0).AllowEditing = False
            .Cols(1).AllowEditing = True
            .Cols(2).AllowEditing = False

            .Cols(0).Width = 100
            .Cols(1).Width = 100
            .Cols(2).Width = 200
            .SetData(0, 0, "属性")
            .SetData(0, 1, "值")
            .SetData(0, 2, "说明")
            '取得钢筋参数

            clsPara = Me.GetZhiZhuoJinPara(sName)

            ' When no set has this name, the grid keeps only its headers and empty rows.
            If Not clsPara Is Nothing Then
                .SetData(Me.NameRow, 0, "钢筋编号")
                .SetData(Me.NameRow, 1, clsPara.sGJNameFS)
                .Rows(Me.NameRow).ComboList = "|自动编号|1|2|3|4|5|"
                '
                .SetData(Me.ZhiZhuoBianDisRow, 0, "据支座轴线距离")
                .SetData(Me.ZhiZhuoBianDisRow, 1, clsPara.sZhiZhuoBianDis)
                .Rows(Me.ZhiZhuoBianDisRow).ComboList = "|150mm|250mm|保护层距离|钢筋间距/2|"
                '
                .SetData(Me.LWanZheRow, 0, "左弯折长度")
                .SetData(Me.LWanZheRow, 1, clsPara.sLWanZhe)
                .Rows(Me.LWanZheRow).ComboList = "|板厚-2*保护层|板厚-保护层|0|"
                '
                .SetData(Me.RWanZheRow, 0, "右弯折长度")
                .SetData(Me.RWanZheRow, 1, clsPara.sRWanZhe)
                .Rows(Me.RWanZheRow).ComboList = "|板厚-2*保护层|板厚-保护层|0|"
                '
                .SetData(Me.ZhiZhuoMaoGuRow, 0, "单边支座筋锚固长度")
                .SetData(Me.ZhiZhuoMaoGuRow, 1, clsPara.sZhiZhuoMaoGu)
                .Rows(Me.ZhiZhuoMaoGuRow).ComboList = "|La|0.4*La+15*d|支座宽-保护层|支座轴线|支座宽/2|"

                '添加部署负筋信息
                '分布筋类型
                .SetData(Me.FenBuJinRow, 0, "分布筋类型")
                .SetData(Me.FenBuJinRow, 1, clsPara.sFenBuJin)
                .Rows(Me.FenBuJinRow).ComboList = "|A6-200|A8-200|A10-200|"


                .SetData(Me.FenBuJinJSgsRow, 0, "分布筋的计算根数")
                .SetData(Me.FenBuJinJSgsRow, 1, clsPara.sFenBuJinJSgs)
                .Rows(Me.FenBuJinJSgsRow).ComboList = "|向上取整|向上取整加一|"

                .SetData(Me.FenBuJinJSLenRow, 0, "分布筋的长度计算")
                .SetData(Me.FenBuJinJSLenRow, 1, clsPara.sFenBuJinJSLen)
                .Rows(Me.FenBuJinJSLenRow).ComboList = "|和负筋搭接计算|按轴线长度计算|按负筋布置长度计算|"

                .SetData(Me.FenBuDaJieLenRow, 0, "分布筋的搭接长度")
                .SetData(Me.FenBuDaJieLenRow, 1, clsPara.sFenBuDaJieLen)
                .Rows(Me.FenBuDaJieLenRow).ComboList = "|根据系统定义|150|200|"


                '是否平均
                Dim cl As CellRange
                Dim st As CellStyle
                ' The Boolean style covers column 1 from PingJunRow to WanGouRow, rows 10 and 11,
                ' so both flags are held as Boolean values. GetCFGData and
                ' cfg_ZhiZhuoJin_AfterEdit assign these values straight to bPingJun and
                ' bFenBuWanGou.
                cl = .GetCellRange(Me.PingJunRow, 1, Me.WanGouRow, 1)
                st = .Styles.Add("Bool")
                Dim BoolExp As Type
                BoolExp = Type.GetType("System.Boolean")
                st.DataType = BoolExp
                st.ImageAlign = ImageAlignEnum.CenterCenter
                cl.Style = st


                '分布筋是否带弯钩
                .SetData(Me.WanGouRow, 0, "分布筋是否带弯钩")
                .SetData(Me.WanGouRow, 1, clsPara.bFenBuWanGou)
                '是否输出平均值
                .SetData(Me.PingJunRow, 0, "是否输出平均值")
                .SetData(Me.PingJunRow, 1, clsPara.bPingJun)
            End If

        End With

    End Sub
    '绑定属性
    Public Sub SetCFG(ByVal clsPara As cls_ZhiZhuoJinPara)
        ' Builds the same layout from the object passed, without a lookup. It must stay row for
        ' row identical to the name overload, because GetCFGData and cfg_ZhiZhuoJin_AfterEdit read
        ' by the same row fields.
        With Me.cfg_ZhiZhuoJin
            .Clear()
            .Rows.Count = Me.TotalRows
            .Rows.Fixed = 1
            .Cols.Count = 3
            .Cols(0).AllowEditing = False
            .Cols(1).AllowEditing = True
            .Cols(2).AllowEditing = False

            .Cols(0).Width = 100
            .Cols(1).Width = 100
            .Cols(2).Width = 200
            .SetData(0, 0, "属性")
            .SetData(0, 1, "值")
            .SetData(0, 2, "说明")

            ' A Nothing argument leaves only the headers and empty rows.
            If Not clsPara Is Nothing Then
                .SetData(Me.NameRow, 0, "钢筋编号")
                .SetData(Me.NameRow, 1, clsPara.sGJNameFS)
                .Rows(Me.NameRow).ComboList = "|自动编号|1|2|3|4|5|"
                '
                .SetData(Me.ZhiZhuoBianDisRow, 0, "据支座轴线距离")
                .SetData(Me.ZhiZhuoBianDisRow, 1, clsPara.sZhiZhuoBianDis)
                .Rows(Me.ZhiZhuoBianDisRow).ComboList = "|150mm|250mm|保护层距离|钢筋间距/2|"
                '
                .SetData(Me.LWanZheRow, 0, "左弯折长度")
                .SetData(Me.LWanZheRow, 1, clsPara.sLWanZhe)
                .Rows(Me.LWanZheRow).ComboList = "|板厚-2*保护层|板厚-保护层|0|"
                '
                .SetData(Me.RWanZheRow, 0, "右弯折长度")
                .SetData(Me.RWanZheRow, 1, clsPara.sRWanZhe)
                .Rows(Me.RWanZheRow).ComboList = "|板厚-2*保护层|板厚-保护层|0|"
                '
                .SetData(Me.ZhiZhuoMaoGuRow, 0, "单边支座筋锚固长度")
                .SetData(Me.ZhiZhuoMaoGuRow, 1, clsPara.sZhiZhuoMaoGu)
                .Rows(Me.ZhiZhuoMaoGuRow).ComboList = "|La|0.4*La+15*d|支座宽-保护层|支座轴线|支座宽/2|"

                '添加部署负筋信息
                '分布筋类型
                .SetData(Me.FenBuJinRow, 0, "分布筋类型")
                .SetData(Me.FenBuJinRow, 1, clsPara.sFenBuJin)
                .Rows(Me.FenBuJinRow).ComboList = "|A6-200|A8-200|A10-200|"


                .SetData(Me.FenBuJinJSgsRow, 0, "分布筋的计算根数")
                .SetData(Me.FenBuJinJSgsRow, 1, clsPara.sFenBuJinJSgs)
                .Rows(Me.FenBuJinJSgsRow).ComboList = "|向上取整|向上取整加一|"

                .SetData(Me.FenBuJinJSLenRow, 0, "分布筋的长度计算")
                .SetData(Me.FenBuJinJSLenRow, 1, clsPara.sFenBuJinJSLen)
                .Rows(Me.FenBuJinJSLenRow).ComboList = "|和负筋搭接计算|按轴线长度计算|按负筋布置长度计算|"

                .SetData(Me.FenBuDaJieLenRow, 0, "分布筋的搭接长度")
                .SetData(Me.FenBuDaJieLenRow, 1, clsPara.sFenBuDaJieLen)
                .Rows(Me.FenBuDaJieLenRow).ComboList = "|根据系统定义|150|200|"


                '是否平均
                Dim cl As CellRange
                Dim st As CellStyle
                cl = .GetCellRange(Me.PingJunRow, 1, Me.WanGouRow, 1)
                st = .Styles.Add("Bool")
                Dim BoolExp As Type
                BoolExp = Type.GetType("System.Boolean")
                st.DataType = BoolExp
                st.ImageAlign = ImageAlignEnum.CenterCenter
                cl.Style = st


                '分布筋是否带弯钩
                .SetData(Me.WanGouRow, 0, "分布筋是否带弯钩")
                .SetData(Me.WanGouRow, 1, clsPara.bFenBuWanGou)
                '是否输出平均值
                .SetData(Me.PingJunRow, 0, "是否输出平均值")
                .SetData(Me.PingJunRow, 1, clsPara.bPingJun)
            End If

        End With

    End Sub
    '初始化cfg
    Private Sub InitCFG()
        ' The list items are the set names, so the set is looked up by the selected name.
        Call Me.SetCFG(Me.lboxName.SelectedItem)
    End Sub
    '取得钢筋等级
    Public Function GetGangJinGrade(ByVal strGJ As String) As Integer
        Dim strTmp As String
        ' Only the first character counts: a digit gives grade 0 and anything else goes to
        ' GetGradeInteger, so "A10-200" gives 1 and "10-200" gives 0.
        strTmp = Microsoft.VisualBasic.Mid(strGJ, 1, 1)
        If IsNumeric(strTmp) = True Then
            Return 0
        End If
        Return Me.GetGradeInteger(strTmp)

    End Function
    ' 根据数字字符创建等级
    Public Function GetGradeInteger(ByVal sGrade As String) As Integer
        ' A to D in either case map to 1 to 4, and any other character gives 1.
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
    '取得钢筋直径
    Public Function GetGangJinDiameter(ByVal strGJ As String) As Single
        Dim strTmp As String
        Dim intMid As Integer
        strGJ = strGJ.Trim()
        ' Takes the characters after the first one, up to the first "-" when there is one. For
        ' "A10-200", InStr gives 4 and Mid(strGJ, 2, 2) is "10"; for "A12", Mid(strGJ, 2, 2) is
        ' "12". A slice that is not numeric gives 0.
        intMid = InStr(strGJ, "-", CompareMethod.Text)
        If intMid > 0 Then
            strTmp = Mid(strGJ, 2, intMid - 2)
            If IsNumeric(strTmp) = True Then
                Return CSng(strTmp)
            Else
                Return 0
            End If
        Else
            strTmp = Mid(strGJ, 2, strGJ.Length - 1)
            If IsNumeric(strTmp) = True Then
                Return CSng(strTmp)
            Else
                Return 0
            End If
        End If

    End Function


    Private Sub labXX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles labXX.Click
        Me.lbClick()
    End Sub
    ''' <summary>
    ''' Toggles the grid and resizes the form. The collapsed height is the label bottom plus 22 in
    ''' both modes. The expanded height adds the grid height, and in mode 2 it also adds the OK
    ''' button height and uses a 30 pixel margin instead of 22.
    ''' </summary>
    Private Sub lbClick()
        If Me.iShowMode = 1 Then
            If Me.cfg_ZhiZhuoJin.Visible = True Then
                '隐藏
                Me.labXX.Text = "详细设置>>>"
                Me.cfg_ZhiZhuoJin.Hide()
                Me.Height = Me.labXX.Location.Y + Me.labXX.Height + 22
            Else
                '显示
                Me.labXX.Text = "<<<详细设置"
                Me.cfg_ZhiZhuoJin.Show()
                Me.Height = Me.labXX.Location.Y + Me.labXX.Height + 22 + Me.cfg_ZhiZhuoJin.Height
            End If

        ElseIf Me.iShowMode = 2 Then
            If Me.cfg_ZhiZhuoJin.Visible = True Then
                '隐藏
                Me.labXX.Text = "详细设置>>>"
                Me.cfg_ZhiZhuoJin.Hide()
                Me.Height = Me.labXX.Location.Y + Me.labXX.Height + 22
            Else
                '显示
                Me.labXX.Text = "<<<详细设置"
                Me.cfg_ZhiZhuoJin.Show()
                Me.Height = Me.labXX.Location.Y + Me.labXX.Height + Me.cfg_ZhiZhuoJin.Height + Me.btnOK.Height + 30
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps the grid and lbParaName in step with the selected name; lbParaName is what
    ''' SetZhiZhuoJinData uses in mode 1 to pick the set.
    ''' </summary>
    Private Sub lboxName_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lboxName.SelectedValueChanged
        Call Me.SetCFG(Me.lboxName.SelectedItem)
        Me.lbParaName.Text = CStr(Me.lboxName.SelectedItem)
    End Sub

    ''' <summary>
    ''' Adds a set with the class's default values under a name the user confirms, then saves the
    ''' file; mode 2 cannot add.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim strPre As String, strTmp As String
        Dim i As Integer
        Dim bAdd As Boolean
        Dim clsPara As cls_ZhiZhuoJinPara
        If Me.iShowMode = 2 Then
            Exit Sub
        End If
        strPre = "zzjcs"
        strTmp = ""
        i = 1
        ' Offers the first unused name from zzjcs1 to zzjcs100; if all 100 exist, zzjcs100 is
        ' offered and rejected as a duplicate.
        For i = 1 To 100
            strTmp = strPre & CStr(i)
            If Me.FindZhiZhuoJinPara(strTmp) = False Then
                Exit For
            End If
        Next
        bAdd = False
        Do While True
            ' Repeats until the result is empty, which is what InputBox returns on Cancel, or a
            ' name is accepted; a rejected name is offered again as the default.
            strTmp = InputBox("请输入参数名称:", "参数", strTmp)
            If strTmp.Length <= 0 Then
                Exit Do
            ElseIf Me.FindZhiZhuoJinPara(strTmp) = True Then
                MsgBox("参数名称重复!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "")
            ElseIf strTmp.Contains("|") Then
                MsgBox("参数名称不能包含""|""!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "")
            Else
                clsPara = New cls_ZhiZhuoJinPara
                clsPara.sParaName = strTmp
                Mdu_Data.arrZhiZhuoJinPara.Add(clsPara.sParaName, clsPara)
                Me.lboxName.Items.Add(strTmp)
                ' Selecting the new name rebuilds the grid for it through the selection handler.
                Me.lboxName.SelectedItem = strTmp
                bAdd = True
                Exit Do
            End If
        Loop
        If bAdd = True Then
            Call Me.WriteFile()
        End If
    End Sub

    Private Sub btnDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDel.Click
        If Me.iShowMode = 2 Then
            Exit Sub
        End If
        ' At least one set must remain, because InfolbPara and the selection below use Items(0).
        If Me.lboxName.Items.Count <= 1 Then
            MsgBox("不能全部删除！", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "错误")
            Exit Sub
        End If
        ' Removes the set from the collection first, while SelectedItem still names it.
        Call Me.RomveZhiZhuoJinPara(Me.lboxName.SelectedItem)
        Me.lboxName.Items.Remove(Me.lboxName.SelectedItem)
        ' Selecting the first remaining name refreshes the grid and lbParaName before the file is
        ' rewritten.
        Me.lboxName.SelectedItem = Me.lboxName.Items(0)
        Call Me.WriteFile()
    End Sub
    '寻找参数
    Private Function FindZhiZhuoJinPara(ByVal sName As String) As Boolean
        Dim key As Object
        For Each key In Mdu_Data.arrZhiZhuoJinPara.Keys
            If CStr(key) = sName Then
                Return True
            End If
        Next
        Return False
    End Function
    Private Sub RomveZhiZhuoJinPara(ByVal sName As String)
        Dim key As Object
        For Each key In Mdu_Data.arrZhiZhuoJinPara.Keys
            If CStr(key) = sName Then
                ' The loop ends right after Remove, so the enumeration of Keys does not go on over
                ' a collection that has just changed; only the first matching key is removed.
                Mdu_Data.arrZhiZhuoJinPara.Remove(key)
                Exit For
            End If
        Next

    End Sub
    '读取Cfg的数据
    Private Sub GetCFGData(ByRef clsPara As cls_ZhiZhuoJinPara)
        ' Passed ByRef, so a set created here for a Nothing argument reaches the caller. The
        ' method copies all eleven property rows and leaves sParaName as it is.
        If clsPara Is Nothing Then
            clsPara = New cls_ZhiZhuoJinPara()
        End If
        With Me.cfg_ZhiZhuoJin
            clsPara.sGJNameFS = .GetData(Me.NameRow, 1)
            clsPara.sZhiZhuoBianDis = .GetData(Me.ZhiZhuoBianDisRow, 1)
            clsPara.sLWanZhe = .GetData(Me.LWanZheRow, 1)
            clsPara.sRWanZhe = .GetData(Me.RWanZheRow, 1)
            clsPara.sZhiZhuoMaoGu = .GetData(Me.ZhiZhuoMaoGuRow, 1)

            clsPara.sFenBuJin = .GetData(Me.FenBuJinRow, 1)
            clsPara.sFenBuJinJSgs = .GetData(Me.FenBuJinJSgsRow, 1)
            clsPara.sFenBuJinJSLen = .GetData(Me.FenBuJinJSLenRow, 1)
            clsPara.sFenBuDaJieLen = .GetData(Me.FenBuDaJieLenRow, 1)

            clsPara.bPingJun = .GetData(Me.PingJunRow, 1)
            clsPara.bFenBuWanGou = .GetData(Me.WanGouRow, 1)
        End With

    End Sub

    ''' <summary>
    ''' Writes only the edited row's value into the selected stored set and then saves, so mode 1
    ''' edits persist at once; other rows exit without saving. In mode 2, a stored set with the same
    ''' name, if any, changes in memory only, because WriteFile returns early.
    ''' </summary>
    Private Sub cfg_ZhiZhuoJin_AfterEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles cfg_ZhiZhuoJin.AfterEdit
        Dim clsPara As cls_ZhiZhuoJinPara
        clsPara = Me.GetZhiZhuoJinPara(Me.lboxName.SelectedItem)
        If clsPara Is Nothing Then
            Exit Sub
        End If
        With Me.cfg_ZhiZhuoJin
            Select Case e.Row
                Case Me.NameRow
                    clsPara.sGJNameFS = .GetData(Me.NameRow, 1)
                Case Me.ZhiZhuoBianDisRow
                    clsPara.sZhiZhuoBianDis = .GetData(Me.ZhiZhuoBianDisRow, 1)
                Case Me.LWanZheRow
                    clsPara.sLWanZhe = .GetData(Me.LWanZheRow, 1)
                Case Me.RWanZheRow
                    clsPara.sRWanZhe = .GetData(Me.RWanZheRow, 1)
                Case Me.ZhiZhuoMaoGuRow
                    clsPara.sZhiZhuoMaoGu = .GetData(Me.ZhiZhuoMaoGuRow, 1)
                Case Me.FenBuJinRow
                    clsPara.sFenBuJin = .GetData(Me.FenBuJinRow, 1)
                Case Me.FenBuJinJSgsRow
                    clsPara.sFenBuJinJSgs = .GetData(Me.FenBuJinJSgsRow, 1)
                Case Me.FenBuJinJSLenRow
                    clsPara.sFenBuJinJSLen = .GetData(Me.FenBuJinJSLenRow, 1)
                Case Me.FenBuDaJieLenRow
                    clsPara.sFenBuDaJieLen = .GetData(Me.FenBuDaJieLenRow, 1)
                Case Me.PingJunRow
                    clsPara.bPingJun = .GetData(Me.PingJunRow, 1)
                Case Me.WanGouRow
                    clsPara.bFenBuWanGou = .GetData(Me.WanGouRow, 1)
                Case Else
                    Exit Sub
            End Select

        End With
        Call Me.WriteFile()
    End Sub

    ''' <summary>
    ''' Setting DialogResult closes the modal dialog, and rbtn records the same outcome for callers
    ''' that read it.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.rbtn = True
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.rbtn = False
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub


    ''' <summary>
    ''' Grid row of each property, shared by both SetCFG overloads, GetCFGData and
    ''' cfg_ZhiZhuoJin_AfterEdit; row 0 is the header.
    ''' </summary>
    Private NameRow As Integer = 1
    Private ZhiZhuoBianDisRow As Integer = 2
    Private LWanZheRow As Integer = 3
    Private RWanZheRow As Integer = 4
    Private ZhiZhuoMaoGuRow As Integer = 5

    Private FenBuJinRow As Integer = 6

    Private FenBuJinJSgsRow As Integer = 7
    Private FenBuJinJSLenRow As Integer = 8
    Private FenBuDaJieLenRow As Integer = 9

    ''' <summary>
    ''' Must stay next to WanGouRow, because SetCFG styles the range between these two rows as
    ''' Boolean.
    ''' </summary>
    Private PingJunRow As Integer = 10
    Private WanGouRow As Integer = 11
    ''' <summary>
    ''' The header plus eleven property rows; it must grow when a property row is added.
    ''' </summary>
    Private TotalRows As Integer = 12
End Class
