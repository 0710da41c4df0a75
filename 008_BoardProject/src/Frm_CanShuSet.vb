''' <summary>
''' Edits two kinds of named reinforcement parameter sets and the board drawing settings, each kept
''' in its own INI file beside the executable. On load, the two set collections are filled from
''' BuBanJin.INI and ZhiZuoJin.INI, but only while they are still empty; a default set is added when
''' nothing loads. Board.INI is then read into shared cls_Base fields and shown in the controls, and
''' each list box is filled with its first set shown in a property grid. Selecting a name rebuilds
''' the grid, and each grid edit, add or delete updates the shared collection and rewrites that
''' kind's whole file. Every writer must keep the exact field order its reader expects.
''' </summary>
Public Class Frm_CanShuSet
    Inherits System.Windows.Forms.Form

    Dim clsB As New cls_Base

#Region " Windows 窗体设计器生成的代码 "

    Public Sub New()
        MyBase.New()

        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

    End Sub

#End Region

    ''' <summary>
    ''' The order matters. Both collections must hold at least one set before InforBBJPara and
    ''' InforZZJPara select item 0, and Board.INI must be read before SetBoardPara copies its values
    ''' into the controls.
    ''' </summary>
    Private Sub Frm_CanShuSet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetBuBanJinPara()
        GetZhiZhuoJinPara()
        ReadBoardPara()
        SetBoardPara()
        InforBBJPara()
        InforZZJPara()
    End Sub
    Private Function GetBuBanJinPara() As Boolean
        Dim tmpStr As String
        tmpStr = ""

        Dim fs As System.IO.FileStream = Nothing
        Dim sr As System.IO.StreamReader = Nothing
        Dim tmparr() As String

        Dim iCount As Integer
        Dim iTempCount As Integer

        Try
            ' The collection is held outside this form, so the file is parsed only while the
            ' collection is empty. Reopening the form reuses the sets already in memory.
            If arrBuBanJinPara.Count <= 0 Then
                fs = New System.IO.FileStream(System.Windows.Forms.Application.StartupPath & "\BuBanJin.INI", IO.FileMode.Open, IO.FileAccess.Read)
                sr = New System.IO.StreamReader(fs)
                sr.BaseStream.Seek(0, System.IO.SeekOrigin.Begin)
                ' The first line holds the set count. Val turns a non-numeric line into 0, so the
                ' loop is skipped and the default set below is used.
                iCount = Val(sr.ReadLine)

                Dim Newcls As cls_BuBanJinPara
                For iTempCount = 1 To iCount
                    tmpStr = sr.ReadLine
                    ' Fields are split on "|" and taken by position, so this order must match
                    ' WriteBBJFile exactly: 9 fields, with the set name at index 1, then the two
                    ' adjustment lengths, which older files lack. A short line or a missing line
                    ' (ReadLine gives Nothing) throws, and the catch ends the load with the sets
                    ' read so far kept.
                    tmparr = tmpStr.Split("|")

                    Newcls = New cls_BuBanJinPara
                    Newcls.sGJNameFS = tmparr(0)
                    Newcls.sParaName = tmparr(1)
                    Newcls.sZhiZhuoBianDis = tmparr(2)
                    Newcls.sType = tmparr(3)
                    Newcls.bPingJun = tmparr(4)
                    Newcls.sMianJinMaoGu = tmparr(5)
                    Newcls.sDiJinShenRuChang = tmparr(6)
                    Newcls.sLWanZhe = tmparr(7)
                    Newcls.sRWanZhe = tmparr(8)
                    ' A full 11-field line has Length 11 and passes this test. A line with 9 or 10
                    ' fields fails it, and both adjustment lengths stay unset.
                    If tmparr.Length > 10 Then
                        Newcls.sLTiaoZhenLen = tmparr(9)
                        Newcls.sRTiaoZhenLen = tmparr(10)
                    End If
                    arrBuBanJinPara.Add(Newcls.sParaName, Newcls)
                    Newcls = Nothing
                Next
                sr.Close()
                fs.Close()
            End If
        Catch ex As Exception
        Finally
            If Not sr Is Nothing Then sr.Close()
            If Not fs Is Nothing Then fs.Close()
        End Try
        ' This leaves at least one set when the file is missing, empty or fails on its first line.
        ' That matters because InforBBJPara reads list item 0.
        If arrBuBanJinPara.Count <= 0 Then
            Dim Newcls As New cls_BuBanJinPara
            Newcls.sParaName = "bbjcs1"
            arrBuBanJinPara.Add(Newcls.sParaName, Newcls)
        End If
    End Function
    Private Function GetZhiZhuoJinPara() As Boolean
        Dim tmpStr As String
        tmpStr = ""
        Dim fs As System.IO.FileStream = Nothing
        Dim sr As System.IO.StreamReader = Nothing
        Dim tmparr() As String

        Dim iCount As Integer
        Dim iTempCount As Integer

        Try
            ' As with the other kind, the file is parsed only while the shared collection is still
            ' empty.
            If arrZhiZhuoJinPara.Count <= 0 Then
                fs = New System.IO.FileStream(System.Windows.Forms.Application.StartupPath & "\ZhiZuoJin.INI", IO.FileMode.Open, IO.FileAccess.Read)
                sr = New System.IO.StreamReader(fs)
                sr.BaseStream.Seek(0, System.IO.SeekOrigin.Begin)
                ' A non-numeric count line gives 0 through Val, so no line is read and the default
                ' zzjcs1 set is added below.
                iCount = Val(sr.ReadLine)

                Dim Newcls As cls_ZhiZhuoJinPara
                For iTempCount = 1 To iCount
                    tmpStr = sr.ReadLine
                    ' Fields are taken by position to match WriteZZJFile, and all 12 are required.
                    ' A shorter line or a missing line throws, and the catch ends the load with
                    ' the sets read so far kept.
                    tmparr = tmpStr.Split("|")

                    Newcls = New cls_ZhiZhuoJinPara
                    Newcls.sGJNameFS = tmparr(0)
                    Newcls.sParaName = tmparr(1)
                    Newcls.sLWanZhe = tmparr(2)
                    Newcls.sRWanZhe = tmparr(3)
                    Newcls.sZhiZhuoBianDis = tmparr(4)

                    Newcls.sZhiZhuoMaoGu = tmparr(5)
                    Newcls.sFenBuJin = tmparr(6)

                    Newcls.sFenBuDaJieLen = tmparr(7)
                    Newcls.sFenBuJinJSgs = tmparr(8)
                    Newcls.sFenBuJinJSLen = tmparr(9)

                    Newcls.bPingJun = tmparr(10)
                    Newcls.bFenBuWanGou = tmparr(11)
                    arrZhiZhuoJinPara.Add(Newcls.sParaName, Newcls)
                    Newcls = Nothing
                Next
                sr.Close()
                fs.Close()
            End If
        Catch ex As Exception
        Finally
            If Not sr Is Nothing Then sr.Close()
            If Not fs Is Nothing Then fs.Close()
        End Try
        ' A default set named zzjcs1 keeps the list box from ever being empty after loading.
        If arrZhiZhuoJinPara.Count <= 0 Then
            Dim Newcls As cls_ZhiZhuoJinPara

            Newcls = New cls_ZhiZhuoJinPara
            Newcls.sParaName = "zzjcs1"
            arrZhiZhuoJinPara.Add(Newcls.sParaName, Newcls)
        End If
    End Function
    ''' <summary>
    ''' Lists every set name, then selects and shows the first one. Setting SelectedItem also raises
    ''' SelectedIndexChanged, which builds the grid, so the grid is built once by the event and once
    ''' by the explicit call.
    ''' </summary>
    Private Sub InforZZJPara()
        lboxZZJName.Items.Clear()

        Dim tmpItem As Object
        For Each tmpItem In arrZhiZhuoJinPara.Keys
            lboxZZJName.Items.Add(CStr(tmpItem))
        Next
        ' Item 0 exists because GetZhiZhuoJinPara leaves at least one set in the collection.
        lboxZZJName.SelectedItem = lboxZZJName.Items.Item(0)
        SetZZJCFG(lboxZZJName.SelectedItem)
    End Sub
    Private Sub InforBBJPara()
        lboxBBJName.Items.Clear()

        Dim tmpItem As Object
        For Each tmpItem In arrBuBanJinPara.Keys
            lboxBBJName.Items.Add(tmpItem)
        Next
        ' Item 0 is guaranteed by the default set GetBuBanJinPara adds when nothing loads.
        lboxBBJName.SelectedItem = lboxBBJName.Items.Item(0)
        SetBBJCFG(lboxBBJName.SelectedItem)
    End Sub

#Region "布板筋处理函数 "
    ''' <summary>
    ''' Suggests the first free name from bbjcs1 to bbjcs100 and keeps asking until the user enters
    ''' a new, valid name or cancels. With bbjcs1 and bbjcs2 present, the prompt starts at bbjcs3.
    ''' If all 100 exist, the suggestion stays bbjcs100, which is rejected as a duplicate until it
    ''' is edited.
    ''' </summary>
    Private Sub btnAddBBJ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddBBJ.Click
        Dim bRet As Boolean
        Dim strNewPara As String = ""
        Dim intDefPara As Integer
        Dim strDefPara As String
        strDefPara = "bbjcs"

        For intDefPara = 1 To 100
            strNewPara = strDefPara & intDefPara
            bRet = FindBuBanJinPara(strNewPara)
            If bRet = False Then
                Exit For
            End If
        Next
        bRet = False
        While True
            strNewPara = InputBox("请输入参数名称:", "参数", strNewPara, -1, -1)
            ' InputBox returns an empty string on Cancel, so an empty entry leaves the sets
            ' unchanged and nothing is written.
            If strNewPara.Length <= 0 Then
                Exit While
            End If
            If FindBuBanJinPara(strNewPara) = True Then
                MsgBox("参数名称重复!", MsgBoxStyle.Critical)
            ElseIf strNewPara.Contains("|") Then
                MsgBox("参数名称不能包含""|""!", MsgBoxStyle.Critical)
            Else
                Dim Newcls As cls_BuBanJinPara
                Newcls = New cls_BuBanJinPara
                Newcls.sParaName = strNewPara
                arrBuBanJinPara.Add(Newcls.sParaName, Newcls)

                ' Selecting the new name raises SelectedIndexChanged, which shows the new, blank
                ' set in the grid.
                lboxBBJName.Items.Add(strNewPara)
                lboxBBJName.SelectedItem = strNewPara
                bRet = True
                Exit While
            End If
        End While

        If bRet = True Then
            WriteBBJFile()
        End If
    End Sub

    ''' <summary>
    ''' Removes the selected set from both the collection and the list box, then rewrites
    ''' BuBanJin.INI.
    ''' </summary>
    Private Sub btnDelBBJ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelBBJ.Click

        Dim bRet As Boolean
        bRet = False

        ' At least one set must remain, since the list code reads item 0.
        If lboxBBJName.Items.Count <= 1 Then
            MsgBox("不能全部删除！", MsgBoxStyle.Critical, "错误")
        Else
            RomveBuBanJinPara(lboxBBJName.SelectedItem)
            lboxBBJName.Items.Remove(lboxBBJName.SelectedItem)
            ' Reselecting item 0 rebuilds the grid from the first remaining set.
            lboxBBJName.SelectedItem = lboxBBJName.Items.Item(0)
            bRet = True
        End If
        If bRet = True Then
            WriteBBJFile()
        End If
    End Sub

#End Region

#Region "布板筋管理函数 "
    ''' <summary>
    ''' Uses the same layout as WriteBBJFile: a count line, then one line per set with 12
    ''' "|"-separated fields in the order GetZhiZhuoJinPara reads them. A failed write is shown in a
    ''' message box.
    ''' </summary>
    Private Sub WriteZZJFile()
        Try
            Dim tmpStream As New System.IO.FileStream(System.Windows.Forms.Application.StartupPath & "\ZhiZuoJin.INI", IO.FileMode.OpenOrCreate, IO.FileAccess.Write)
            Dim tmpStreamWrite As New System.IO.StreamWriter(tmpStream)
            tmpStreamWrite.BaseStream.Seek(0, IO.SeekOrigin.Begin)
            ' The count line drives the reader's loop, so it must equal the number of set lines
            ' written after it.
            tmpStreamWrite.WriteLine(arrZhiZhuoJinPara.Count)
            Dim arrKey As Object
            Dim cls As cls_ZhiZhuoJinPara
            Dim tmpstr As String
            For Each arrKey In arrZhiZhuoJinPara.Keys
                cls = arrZhiZhuoJinPara(arrKey)

                tmpstr = cls.sGJNameFS & "|"
                tmpstr = tmpstr & cls.sParaName & "|"
                tmpstr = tmpstr & cls.sLWanZhe & "|"
                tmpstr = tmpstr & cls.sRWanZhe & "|"
                tmpstr = tmpstr & cls.sZhiZhuoBianDis & "|"

                tmpstr = tmpstr & cls.sZhiZhuoMaoGu & "|"
                tmpstr = tmpstr & cls.sFenBuJin & "|"

                tmpstr = tmpstr & cls.sFenBuDaJieLen & "|"
                tmpstr = tmpstr & cls.sFenBuJinJSgs & "|"
                tmpstr = tmpstr & cls.sFenBuJinJSLen & "|"

                tmpstr = tmpstr & cls.bPingJun & "|"
                ' The last field has no trailing separator, so Split yields exactly 12 parts on
                ' reload.
                tmpstr = tmpstr & cls.bFenBuWanGou
                tmpStreamWrite.WriteLine(tmpstr)
            Next
            tmpStreamWrite.Close()
            tmpStream.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "错误")
        End Try
    End Sub
    ''' <summary>
    ''' Writes a count line, then one line per set with 11 "|"-separated fields. GetBuBanJinPara
    ''' reads them by position, so the order here is the file format. A failed write is caught and
    ''' shown in a message box.
    ''' </summary>
    Private Sub WriteBBJFile()
        Try
            Dim tmpStream As New System.IO.FileStream(System.Windows.Forms.Application.StartupPath & "\BuBanJin.INI", IO.FileMode.OpenOrCreate, IO.FileAccess.Write)
            Dim tmpStreamWrite As New System.IO.StreamWriter(tmpStream)
            tmpStreamWrite.BaseStream.Seek(0, IO.SeekOrigin.Begin)
            ' The reader loops this many times, so the count must match the set lines that follow.
            tmpStreamWrite.WriteLine(arrBuBanJinPara.Count)
            Dim arrKey As Object
            Dim cls As cls_BuBanJinPara

            Dim tmpstr As String
            For Each arrKey In arrBuBanJinPara.Keys
                cls = arrBuBanJinPara(arrKey)
                tmpstr = cls.sGJNameFS & "|"
                tmpstr = tmpstr & cls.sParaName & "|"
                tmpstr = tmpstr & cls.sZhiZhuoBianDis & "|"
                tmpstr = tmpstr & cls.sType & "|"
                tmpstr = tmpstr & cls.bPingJun & "|"

                tmpstr = tmpstr & cls.sMianJinMaoGu & "|"
                tmpstr = tmpstr & cls.sDiJinShenRuChang & "|"

                tmpstr = tmpstr & cls.sLWanZhe & "|"
                tmpstr = tmpstr & cls.sRWanZhe & "|"
                tmpstr = tmpstr & cls.sLTiaoZhenLen & "|"
                ' With no trailing separator, the line splits into 11 parts, which passes the
                ' reader's Length > 10 test for the adjustment lengths.
                tmpstr = tmpstr & cls.sRTiaoZhenLen
                tmpStreamWrite.WriteLine(tmpstr)
            Next
            tmpStreamWrite.Close()
            tmpStream.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "错误")
        End Try
    End Sub
    ''' <summary>
    ''' Follows the same flow as btnAddBBJ_Click, with suggested names zzjcs1 to zzjcs100.
    ''' ZhiZuoJin.INI is rewritten only after a set is actually added.
    ''' </summary>
    Private Sub btnAddZZJ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddZZJ.Click
        Dim bRet As Boolean
        Dim strNewPara As String = ""
        Dim intDefPara As Integer
        Dim strDefPara As String
        strDefPara = "zzjcs"

        For intDefPara = 1 To 100
            strNewPara = strDefPara & intDefPara
            bRet = FindZhiZhuoJinPara(strNewPara)
            If bRet = False Then
                Exit For
            End If
        Next
        bRet = False
        While True
            strNewPara = InputBox("请输入参数名称:", "参数", strNewPara, -1, -1)
            If strNewPara.Length <= 0 Then
                Exit While
            End If
            If FindZhiZhuoJinPara(strNewPara) = True Then
                MsgBox("参数名称重复!", MsgBoxStyle.Critical)
            ElseIf strNewPara.Contains("|") Then
                MsgBox("参数名称不能包含""|""!", MsgBoxStyle.Critical)
            Else
                Dim Newcls As cls_ZhiZhuoJinPara

                Newcls = New cls_ZhiZhuoJinPara
                Newcls.sParaName = strNewPara
                arrZhiZhuoJinPara.Add(Newcls.sParaName, Newcls)

                lboxZZJName.Items.Add(strNewPara)
                lboxZZJName.SelectedItem = strNewPara
                bRet = True
                Exit While
            End If
        End While

        If bRet = True Then
            WriteZZJFile()
        End If
    End Sub
    ''' <summary>
    ''' Keeps at least one set, then removes the selected one, reselects item 0 to rebuild the grid,
    ''' and rewrites ZhiZuoJin.INI.
    ''' </summary>
    Private Sub btnDelZZJ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelZZJ.Click
        If lboxZZJName.Items.Count <= 1 Then
            MsgBox("不能全部删除！", MsgBoxStyle.Critical, "错误")
        Else
            RomveZhiZhuoJinPara(lboxZZJName.SelectedItem)
            lboxZZJName.Items.Remove(lboxZZJName.SelectedItem)
            lboxZZJName.SelectedItem = lboxZZJName.Items.Item(0)
            WriteZZJFile()
        End If
    End Sub

    ''' <summary>
    ''' A linear scan that compares each key as a string; the add handler uses it to reject
    ''' duplicate names.
    ''' </summary>
    Private Function FindZhiZhuoJinPara(ByVal sName As String) As Boolean
        Dim arrKey As Object
        For Each arrKey In arrZhiZhuoJinPara.Keys
            If CStr(arrKey) = sName Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Removes the first key whose string form equals sName; an absent name changes nothing.
    ''' </summary>
    Private Sub RomveZhiZhuoJinPara(ByVal sName As String)
        Dim arrKey As Object
        For Each arrKey In arrZhiZhuoJinPara.Keys
            If CStr(arrKey) = sName Then
                arrZhiZhuoJinPara.Remove(arrKey)
                ' Exit For right after Remove is needed. Changing the collection while For Each
                ' walks its Keys would make the next step of the loop fail.
                Exit For
            End If
        Next
    End Sub
    Private Function FindBuBanJinPara(ByVal sName As String) As Boolean
        Dim arrKey As Object
        For Each arrKey In arrBuBanJinPara.Keys
            If CStr(arrKey) = sName Then
                Return True
            End If
        Next
        Return False
    End Function
    Private Sub RomveBuBanJinPara(ByVal sName As String)
        Dim arrKey As Object
        For Each arrKey In arrBuBanJinPara.Keys
            If CStr(arrKey) = sName Then
                arrBuBanJinPara.Remove(arrKey)
                Exit For
            End If
        Next
    End Sub
#End Region

#Region "布板筋处理函数 "
    ''' <summary>
    ''' Copies the edited cell in column 1 back into the selected set, then saves. Select Case
    ''' compares e.Row with the row-index fields below, so each field must match the row SetBBJCFG
    ''' writes it to.
    ''' </summary>
    Private Sub cfg_BuBanJin_AfterEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles cfg_BuBanJin.AfterEdit
        Dim tmpbbj As cls_BuBanJinPara
        tmpbbj = GetBuBanJinPara(lboxBBJName.SelectedItem)
        If tmpbbj Is Nothing Then
            Return
        End If
        With Me.cfg_BuBanJin
            Select Case e.Row
                Case NameRow
                    tmpbbj.sGJNameFS = .GetData(NameRow, 1)
                Case ZhiZhuoBianDisRow
                    tmpbbj.sZhiZhuoBianDis = .GetData(ZhiZhuoBianDisRow, 1)
                Case TypeRow
                    tmpbbj.sType = .GetData(TypeRow, 1)
                    ' Changing the type shows or hides the rows that apply only to the other type.
                    SetGJTypeCFG()
                Case LWanZheRow
                    tmpbbj.sLWanZhe = .GetData(LWanZheRow, 1)
                Case RWanZheRow
                    tmpbbj.sRWanZhe = .GetData(RWanZheRow, 1)
                Case MianJinMaoGuRow
                    tmpbbj.sMianJinMaoGu = .GetData(MianJinMaoGuRow, 1)
                Case DiJinShenRuChangRow
                    tmpbbj.sDiJinShenRuChang = .GetData(DiJinShenRuChangRow, 1)
                Case PingJunRow
                    tmpbbj.bPingJun = .GetData(PingJunRow, 1)
                Case LTiaoZhenLenRow
                    tmpbbj.sLTiaoZhenLen = .GetData(LTiaoZhenLenRow, 1)
                Case RTiaoZhenLenRow
                    tmpbbj.sRTiaoZhenLen = .GetData(RTiaoZhenLenRow, 1)
                ' For the header row or any unmapped row, the handler returns without writing the
                ' file.
                Case Else
                    Return
            End Select
        End With
        WriteBBJFile()
    End Sub
    ''' <summary>
    ''' Row layout of the BuBanJin grid: row 0 is the fixed header, rows 1 to 10 hold one property
    ''' each, and TotalRows 11 is the row count. SetBBJCFG, SetGJTypeCFG and cfg_BuBanJin_AfterEdit
    ''' all index by these fields, so changing one moves that property in all three.
    ''' </summary>
    Dim NameRow As Integer = 1
    Dim ZhiZhuoBianDisRow As Integer = 2
    Dim TypeRow As Integer = 3
    Dim LWanZheRow As Integer = 4
    Dim RWanZheRow As Integer = 5
    Dim MianJinMaoGuRow As Integer = 6
    Dim DiJinShenRuChangRow As Integer = 7
    Dim LTiaoZhenLenRow As Integer = 8
    Dim RTiaoZhenLenRow As Integer = 9
    Dim PingJunRow As Integer = 10
    Dim TotalRows As Integer = 11
    ''' <summary>
    ''' Rebuilds the grid from scratch for the named set. Column 0 holds the labels, column 1 holds
    ''' the values and is the only editable column, and column 2 has a description header. An
    ''' unknown name leaves only the header row filled.
    ''' </summary>
    Public Sub SetBBJCFG(ByVal sName As String)
        With Me.cfg_BuBanJin
            .Clear(C1.Win.C1FlexGrid.ClearFlags.All)
            .Rows.Count = TotalRows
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
            Dim tmpbbj As cls_BuBanJinPara
            tmpbbj = GetBuBanJinPara(sName)
            If tmpbbj Is Nothing Then
            Else
                .SetData(NameRow, 0, "钢筋编号")
                .SetData(NameRow, 1, tmpbbj.sGJNameFS)
                ' The leading "|" in each ComboList makes the drop-down editable. The listed
                ' formulas are suggestions, and free text can still be typed.
                .Rows(NameRow).ComboList = "|自动编号|1|2|3|4|5|"

                .SetData(ZhiZhuoBianDisRow, 0, "据支座轴线距离")
                .SetData(ZhiZhuoBianDisRow, 1, tmpbbj.sZhiZhuoBianDis)
                .Rows(ZhiZhuoBianDisRow).ComboList = "|150mm|250mm|保护层距离|钢筋间距/2|"

                .SetData(TypeRow, 0, "钢筋类型")
                .SetData(TypeRow, 1, tmpbbj.sType)
                .Rows(TypeRow).ComboList = "|底筋|面筋|"

                .SetData(LWanZheRow, 0, "左端弯折长")
                .SetData(LWanZheRow, 1, tmpbbj.sLWanZhe)
                .Rows(LWanZheRow).ComboList = "|板厚-2*保护层|板厚-保护层|0|"

                .SetData(RWanZheRow, 0, "右端弯折长")
                .SetData(RWanZheRow, 1, tmpbbj.sRWanZhe)
                .Rows(RWanZheRow).ComboList = "|板厚-2*保护层|板厚-保护层|0|"

                .SetData(MianJinMaoGuRow, 0, "面筋锚固长")
                .SetData(MianJinMaoGuRow, 1, tmpbbj.sMianJinMaoGu)
                .Rows(MianJinMaoGuRow).ComboList = "|La|0.4*La+15*d|支座宽-保护层|支座轴线|支座宽/2|"

                .SetData(DiJinShenRuChangRow, 0, "底筋伸入支座长")
                .SetData(DiJinShenRuChangRow, 1, tmpbbj.sDiJinShenRuChang)
                .Rows(DiJinShenRuChangRow).ComboList = "|Max(支座宽/2,5*d)|Max(支座宽/2,12*d)|la|支座宽/2|支座宽-保护层|支座宽/2+5*d|支座轴线|"

                ' The two adjustment lengths have no ComboList and take plain text.
                .SetData(LTiaoZhenLenRow, 0, "左调整长度")
                .SetData(LTiaoZhenLenRow, 1, tmpbbj.sLTiaoZhenLen)

                .SetData(RTiaoZhenLenRow, 0, "右调整长度")
                .SetData(RTiaoZhenLenRow, 1, tmpbbj.sRTiaoZhenLen)

                ' A Boolean-typed style shows the average-output cell as a check box, so GetData
                ' returns True or False for bPingJun.
                Dim ctr_rng As C1.Win.C1FlexGrid.CellRange = _
                    .GetCellRange(PingJunRow, 1, PingJunRow, 1)
                Dim style As C1.Win.C1FlexGrid.CellStyle = .Styles.Add("Bool")
                style.DataType = Type.GetType("System.Boolean")
                style.ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.CenterCenter
                ctr_rng.Style = style
                .SetData(PingJunRow, 0, "是否输出平均值")
                .SetData(PingJunRow, 1, tmpbbj.bPingJun)
            End If
        End With
        ' Applied last so row visibility matches the stored type of the set just shown.
        SetGJTypeCFG()
    End Sub
    ''' <summary>
    ''' Reads the type from the grid cell, not from the set. For 面筋 (top bar), the bottom-bar
    ''' embedment row is hidden and the bend and anchorage rows are shown; for 底筋 (bottom bar), the
    ''' reverse. Any other value, such as the empty type of a new set, leaves row visibility as it
    ''' is.
    ''' </summary>
    Private Sub SetGJTypeCFG()
        Dim tmpstr As String
        tmpstr = Me.cfg_BuBanJin.GetData(Me.TypeRow, 1)
        If tmpstr = "面筋" Then
            Me.cfg_BuBanJin.Rows(DiJinShenRuChangRow).Visible = False
            Me.cfg_BuBanJin.Rows(LWanZheRow).Visible = True
            Me.cfg_BuBanJin.Rows(RWanZheRow).Visible = True
            Me.cfg_BuBanJin.Rows(MianJinMaoGuRow).Visible = True
        ElseIf tmpstr = "底筋" Then
            Me.cfg_BuBanJin.Rows(LWanZheRow).Visible = False
            Me.cfg_BuBanJin.Rows(RWanZheRow).Visible = False
            Me.cfg_BuBanJin.Rows(MianJinMaoGuRow).Visible = False
            Me.cfg_BuBanJin.Rows(DiJinShenRuChangRow).Visible = True
        End If

    End Sub
    ''' <summary>
    ''' Overload of the loader that looks a set up by name. It returns the set whose key equals
    ''' sName, or Nothing when there is none, which callers treat as nothing to show or save.
    ''' </summary>
    Private Function GetBuBanJinPara(ByVal sName As String) As cls_BuBanJinPara
        Dim arrKey As Object
        For Each arrKey In arrBuBanJinPara.Keys
            If CStr(arrKey) = sName Then
                Return arrBuBanJinPara.Item(arrKey)
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Each selection change rebuilds the whole grid from the stored set.
    ''' </summary>
    Private Sub lboxBBJName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lboxBBJName.SelectedIndexChanged
        SetBBJCFG(lboxBBJName.SelectedItem)
    End Sub
#End Region

#Region "支点筋的相关函数 "
    ''' <summary>
    ''' Row layout of the ZhiZuoJin grid: the header is at row 0, eleven properties are at rows 1 to
    ''' 11, and TotalRowsZ gives 12 rows in all. SetZZJCFG and cfg_ZhiZhuoJin_AfterEdit both rely on
    ''' these indices.
    ''' </summary>
    Dim NameRowZ As Integer = 1
    Dim ZhiZhuoBianDisRowZ As Integer = 2
    Dim LWanZheRowZ As Integer = 3
    Dim RWanZheRowZ As Integer = 4
    Dim ZhiZhuoMaoGuRowZ As Integer = 5
    Dim FenBuJinRowZ As Integer = 6
    Dim FenBuJinJSgsRowZ As Integer = 7
    Dim FenBuJinJSLenRowZ As Integer = 8
    Dim FenBuDaJieLenRowZ As Integer = 9
    Dim PingJunRowZ As Integer = 10
    Dim WanGouRowZ As Integer = 11
    Dim TotalRowsZ As Integer = 12


    ''' <summary>
    ''' Has the same structure as SetBBJCFG for the other set type, with editable ComboLists, but
    ''' without any type-dependent row hiding.
    ''' </summary>
    Public Sub SetZZJCFG(ByVal sName As String)
        With Me.cfg_ZhiZhuoJin
            .Clear(C1.Win.C1FlexGrid.ClearFlags.All)
            .Rows.Count = TotalRowsZ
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
            Dim tmpbbj As cls_ZhiZhuoJinPara
            tmpbbj = GetZhiZhuoJinPara(sName)
            If tmpbbj Is Nothing Then
            Else
                .SetData(NameRowZ, 0, "钢筋编号")
                .SetData(NameRowZ, 1, tmpbbj.sGJNameFS)
                .Rows(NameRowZ).ComboList = "|自动编号|1|2|3|4|5|"

                .SetData(ZhiZhuoBianDisRowZ, 0, "据支座轴线距离")
                .SetData(ZhiZhuoBianDisRowZ, 1, tmpbbj.sZhiZhuoBianDis)
                .Rows(ZhiZhuoBianDisRowZ).ComboList = "|150mm|250mm|保护层距离|钢筋间距/2|"

                .SetData(LWanZheRowZ, 0, "左弯折长度")
                .SetData(LWanZheRowZ, 1, tmpbbj.sLWanZhe)
                .Rows(LWanZheRowZ).ComboList = "|板厚-2*保护层|板厚-保护层|0|"

                .SetData(RWanZheRowZ, 0, "右弯折长度")
                .SetData(RWanZheRowZ, 1, tmpbbj.sRWanZhe)
                .Rows(RWanZheRowZ).ComboList = "|板厚-2*保护层|板厚-保护层|0|"

                .SetData(ZhiZhuoMaoGuRowZ, 0, "单边支座筋锚固长度")
                .SetData(ZhiZhuoMaoGuRowZ, 1, tmpbbj.sZhiZhuoMaoGu)
                .Rows(ZhiZhuoMaoGuRowZ).ComboList = "|La|0.4*La+15*d|支座宽-保护层|支座轴线|支座宽/2|"

                .SetData(FenBuJinRowZ, 0, "分布筋类型")
                .SetData(FenBuJinRowZ, 1, tmpbbj.sFenBuJin)
                .Rows(FenBuJinRowZ).ComboList = "|A6-200|A8-200|A10-200|"

                .SetData(FenBuJinJSgsRowZ, 0, "分布筋的计算根数")
                .SetData(FenBuJinJSgsRowZ, 1, tmpbbj.sFenBuJinJSgs)
                .Rows(FenBuJinJSgsRowZ).ComboList = "|向上取整|向上取整加一|"

                .SetData(FenBuJinJSLenRowZ, 0, "分布筋的长度计算")
                .SetData(FenBuJinJSLenRowZ, 1, tmpbbj.sFenBuJinJSLen)
                .Rows(FenBuJinJSLenRowZ).ComboList = "|和负筋搭接计算|按轴线长度计算|按负筋布置长度计算|"

                .SetData(FenBuDaJieLenRowZ, 0, "分布筋的搭接长度")
                .SetData(FenBuDaJieLenRowZ, 1, tmpbbj.sFenBuDaJieLen)
                .Rows(FenBuDaJieLenRowZ).ComboList = "|根据系统定义|150|200|"

                ' The Boolean style covers column 1 of rows 10 and 11, so both the average flag
                ' and the hook flag show as check boxes.
                Dim ctr_rng As C1.Win.C1FlexGrid.CellRange = _
                    .GetCellRange(PingJunRow, 1, WanGouRowZ, 1)
                Dim style As C1.Win.C1FlexGrid.CellStyle = .Styles.Add("Bool")
                style.DataType = Type.GetType("System.Boolean")
                style.ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.CenterCenter
                ctr_rng.Style = style
                .SetData(WanGouRowZ, 0, "分布筋是否带弯钩")
                .SetData(WanGouRowZ, 1, tmpbbj.bFenBuWanGou)
                .SetData(PingJunRowZ, 0, "是否输出平均值")
                .SetData(PingJunRowZ, 1, tmpbbj.bPingJun)


            End If
        End With
    End Sub
    ''' <summary>
    ''' Name lookup for this set type; it returns Nothing when the name is absent.
    ''' </summary>
    Private Function GetZhiZhuoJinPara(ByVal sName As String) As cls_ZhiZhuoJinPara
        Dim arrKey As Object
        For Each arrKey In arrZhiZhuoJinPara.Keys
            If CStr(arrKey) = sName Then
                Return arrZhiZhuoJinPara.Item(arrKey)
            End If
        Next
        Return Nothing
    End Function
    Private Sub lboxZZJName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lboxZZJName.SelectedIndexChanged
        SetZZJCFG(lboxZZJName.SelectedItem)
    End Sub

    ''' <summary>
    ''' Writes the edited value into the selected set. Case Else returns first, so the file is
    ''' rewritten only for a mapped row.
    ''' </summary>
    Private Sub cfg_ZhiZhuoJin_AfterEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles cfg_ZhiZhuoJin.AfterEdit
        Dim tmpbbj As cls_ZhiZhuoJinPara
        tmpbbj = GetZhiZhuoJinPara(lboxZZJName.SelectedItem)
        If tmpbbj Is Nothing Then
            Return
        End If
        With Me.cfg_ZhiZhuoJin
            Select Case e.Row
                Case NameRowZ
                    tmpbbj.sGJNameFS = .GetData(NameRowZ, 1)
                Case ZhiZhuoBianDisRowZ
                    tmpbbj.sZhiZhuoBianDis = .GetData(ZhiZhuoBianDisRowZ, 1)
                Case LWanZheRowZ
                    tmpbbj.sLWanZhe = .GetData(LWanZheRowZ, 1)
                Case RWanZheRowZ
                    tmpbbj.sRWanZhe = .GetData(RWanZheRowZ, 1)
                Case ZhiZhuoMaoGuRowZ
                    tmpbbj.sZhiZhuoMaoGu = .GetData(ZhiZhuoMaoGuRowZ, 1)
                Case FenBuJinRowZ
                    tmpbbj.sFenBuJin = .GetData(FenBuJinRowZ, 1)
                Case FenBuJinJSgsRowZ
                    tmpbbj.sFenBuJinJSgs = .GetData(FenBuJinJSgsRowZ, 1)
                Case FenBuJinJSLenRowZ
                    tmpbbj.sFenBuJinJSLen = .GetData(FenBuJinJSLenRowZ, 1)
                Case FenBuDaJieLenRowZ
                    tmpbbj.sFenBuDaJieLen = .GetData(FenBuDaJieLenRowZ, 1)
                Case PingJunRowZ
                    tmpbbj.bPingJun = .GetData(PingJunRowZ, 1)
                Case WanGouRowZ
                    tmpbbj.bFenBuWanGou = .GetData(WanGouRowZ, 1)
                Case Else
                    Return
            End Select
            WriteZZJFile()
        End With
    End Sub
#End Region

    ''' <summary>
    ''' Reads 13 lines in a fixed order: label flag, count flag, hollow area and count distance,
    ''' then red, green and blue for the board, line and auxiliary line colors. A missing file or a
    ''' bad line throws and the error is swallowed. Values read before the failure are kept, and the
    ''' rest of cls_Base stays as it was.
    ''' </summary>
    Private Function ReadBoardPara() As Boolean
        Dim tmpStr As String
        tmpStr = ""

        Dim r, g, b As Double
        Dim fs As System.IO.FileStream = Nothing
        Dim sr As System.IO.StreamReader = Nothing
        Try
            tmpStr = ""
            fs = New System.IO.FileStream(System.Windows.Forms.Application.StartupPath & "\Board.INI", IO.FileMode.Open, IO.FileAccess.Read)
            sr = New System.IO.StreamReader(fs)
            sr.BaseStream.Seek(0, System.IO.SeekOrigin.Begin)
            ' CType parses the "True" or "False" text that WriteBoardPara writes for Booleans.
            cls_Base.bShowGangJinLab = CType(sr.ReadLine, Boolean)
            cls_Base.bCountHome = CType(sr.ReadLine, Boolean)
            cls_Base.sgHollowMianJi = Val(sr.ReadLine)
            cls_Base.sgMixCountDis = Val(sr.ReadLine)
            r = Val(sr.ReadLine)
            g = Val(sr.ReadLine)
            b = Val(sr.ReadLine)
            ' The Double components are narrowed to Integer. A component outside 0 to 255 makes
            ' FromArgb throw, which ends the read at this color; the resulting color is fully
            ' opaque.
            cls_Base.clrBoardColor = Color.FromArgb(r, g, b)
            r = Val(sr.ReadLine)
            g = Val(sr.ReadLine)
            b = Val(sr.ReadLine)
            cls_Base.clrLineColor = Color.FromArgb(r, g, b)
            r = Val(sr.ReadLine)
            g = Val(sr.ReadLine)
            b = Val(sr.ReadLine)
            cls_Base.clsAuxLineColor = Color.FromArgb(r, g, b)
            sr.Close()
            fs.Close()
        Catch ex As Exception
        Finally
            If Not sr Is Nothing Then sr.Close()
            If Not fs Is Nothing Then fs.Close()
        End Try
    End Function
    ''' <summary>
    ''' Writes the same 13 lines in the order ReadBoardPara expects. Each color is stored as its R,
    ''' G and B bytes only, so alpha is dropped: Color.Aqua is written as 0, 255 and 255. The cover
    ''' depth is not part of this file.
    ''' </summary>
    Private Function WriteBoardPara() As Boolean
        Try
            Dim fs As New System.IO.FileStream(System.Windows.Forms.Application.StartupPath & "\Board.INI", IO.FileMode.OpenOrCreate, IO.FileAccess.Write)
            Dim sw As New System.IO.StreamWriter(fs)
            sw.BaseStream.Seek(0, IO.SeekOrigin.Begin)
            sw.WriteLine(cls_Base.bShowGangJinLab)
            sw.WriteLine(cls_Base.bCountHome)
            sw.WriteLine(cls_Base.sgHollowMianJi)
            sw.WriteLine(cls_Base.sgMixCountDis)
            sw.WriteLine(cls_Base.clrBoardColor.R)
            sw.WriteLine(cls_Base.clrBoardColor.G)
            sw.WriteLine(cls_Base.clrBoardColor.B)

            sw.WriteLine(cls_Base.clrLineColor.R)
            sw.WriteLine(cls_Base.clrLineColor.G)
            sw.WriteLine(cls_Base.clrLineColor.B)

            sw.WriteLine(cls_Base.clsAuxLineColor.R)
            sw.WriteLine(cls_Base.clsAuxLineColor.G)
            sw.WriteLine(cls_Base.clsAuxLineColor.B)
            sw.Close()
            fs.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "错误")
        End Try
    End Function

    ''' <summary>
    ''' Copies the shared settings into the controls. The support color box shows clsAuxLineColor
    ''' and the axis color box shows clrLineColor; the cover depth comes from cls_Base, not from
    ''' Board.INI.
    ''' </summary>
    Private Sub SetBoardPara()
        Me.ckAutoCountBoard.Checked = cls_Base.bCountHome
        Me.ckShowSteelInfor.Checked = cls_Base.bShowGangJinLab
        Me.cmbMaxGJDis.Text = cls_Base.sgMixCountDis
        Me.cmboxBaoHuCeng.Text = cls_Base.iBaoHuCengDeep
        Me.cmboxHollowMJ.Text = cls_Base.sgHollowMianJi
        Me.picZhiZuoSe.BackColor = cls_Base.clsAuxLineColor
        Me.picZhouXianSe.BackColor = cls_Base.clrLineColor
        Me.picLouBanSe.BackColor = cls_Base.clrBoardColor
    End Sub

    ''' <summary>
    ''' By the time Click fires, the check box has already toggled, so Checked is the new state to
    ''' store.
    ''' </summary>
    Private Sub ckAutoCountBoard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckAutoCountBoard.Click
        cls_Base.bCountHome = Me.ckAutoCountBoard.Checked
        WriteBoardPara()
    End Sub

    Private Sub ckShowSteelInfor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckShowSteelInfor.Click
        cls_Base.bShowGangJinLab = Me.ckShowSteelInfor.Checked
        WriteBoardPara()
    End Sub

    ''' <summary>
    ''' Val keeps the leading number of the text. For example, "12.5mm" gives 12.5, and text with no
    ''' leading number gives 0, which is then saved.
    ''' </summary>
    Private Sub cmbMaxGJDis_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMaxGJDis.Validated
        cls_Base.sgMixCountDis = Val(Me.cmbMaxGJDis.Text)
        WriteBoardPara()
    End Sub

    ''' <summary>
    ''' The cover depth is only set in memory and flagged with byeChange = 1; it is not written to
    ''' Board.INI.
    ''' </summary>
    Private Sub cmboxBaoHuCeng_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmboxBaoHuCeng.Validated
        cls_Base.iBaoHuCengDeep = Val(Me.cmboxBaoHuCeng.Text)
        cls_Base.byeChange = 1
    End Sub

    Private Sub cmboxHollowMJ_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmboxHollowMJ.Validated
        cls_Base.sgHollowMianJi = Val(Me.cmboxHollowMJ.Text)
        WriteBoardPara()
    End Sub

    ''' <summary>
    ''' Cancelling the dialog leaves the color and the file untouched; the other two color boxes
    ''' behave the same way.
    ''' </summary>
    Private Sub picLouBanSe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picLouBanSe.Click
        Dim clr As New ColorDialog

        If clr.ShowDialog = DialogResult.OK Then
            cls_Base.clrBoardColor = clr.Color
            Me.picLouBanSe.BackColor = clr.Color
            WriteBoardPara()
        End If
    End Sub

    Private Sub picZhiZuoSe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picZhiZuoSe.Click
        Dim clr As New ColorDialog

        If clr.ShowDialog = DialogResult.OK Then
            cls_Base.clsAuxLineColor = clr.Color
            Me.picZhiZuoSe.BackColor = clr.Color
            WriteBoardPara()
        End If
    End Sub

    Private Sub picZhouXianSe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picZhouXianSe.Click
        Dim clr As New ColorDialog

        If clr.ShowDialog = DialogResult.OK Then
            cls_Base.clrLineColor = clr.Color
            Me.picZhouXianSe.BackColor = clr.Color
            WriteBoardPara()
        End If
    End Sub


    ''' <summary>
    ''' Restores the default board settings, refreshes the controls and saves them to Board.INI. The
    ''' cover depth is not reset here.
    ''' </summary>
    Private Sub btnDef_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDef.Click
        cls_Base.bCountHome = True
        cls_Base.bShowGangJinLab = False
        cls_Base.sgMixCountDis = 10
        cls_Base.sgHollowMianJi = 0.3
        cls_Base.clsAuxLineColor = Color.Aqua
        cls_Base.clrLineColor = Color.White
        cls_Base.clrBoardColor = Color.SlateGray
        SetBoardPara()
        WriteBoardPara()
    End Sub
End Class
