' Builds a four-column C1FlexGrid as a property sheet for one rebar formula record (clsSteelExp),
' fills it from that record, and writes single-cell edits back into it. SetMGridHead lays out the
' empty sheet; InitMGrid calls it first and then copies the record's fields into the value column
' and refreshes the SteelControl preview. cfg_SteelExp_AfterEdit reads the edited cell and looks
' up the record for the list box's selected index in the Hashtable. blnCheckExpressData then
' validates the value and stores it, and AfterEdit appends a blank record when the last entry is
' edited. The row-number fields are the shared map between grid rows and record fields.
Option Strict Off
Option Explicit On

Public Class clsMGridExp

    '构件钢筋信息 柔性表格的行号
    Public iSteelCodeRow As Integer = 1
    Public iSteelNameRow As Integer = 2
    Public iSteelTypeRow As Integer = 3
    Public iSteelGradeRow As Integer = 4   '钢筋等级
    Public iSteelDiaRow As Integer = 5     '钢筋直径
    Public iSteelJRow As Integer = 6       '钢筋加密
    Public iSteelJ1Row As Integer = 7      '钢筋非加密
    Public iSteelTotalExpRow As Integer = 8    '根数公式
    Public iSteelGroupExpRow As Integer = 9    '每组根数公式
    Public iL1ExpRow As Integer = 10       'l1钢筋长度公式
    Public iL2ExpRow As Integer = 11       'l2钢筋长度公式
    Public iL3ExpRow As Integer = 12       'l3钢筋长度公式
    Public iL4ExpRow As Integer = 13       'l4钢筋长度公式
    Public iL5ExpRow As Integer = 14       'l5钢筋长度公式
    Public iL6ExpRow As Integer = 15       'l6钢筋长度公式
    Public iL7ExpRow As Integer = 16       'l7钢筋长度公式
    Public iL8ExpRow As Integer = 17       'l8钢筋长度公式
    Public iL9ExpRow As Integer = 18       'l9钢筋长度公式
    ''' <summary>
    ''' The nine length-difference rows follow directly after the nine length-formula rows.
    ''' </summary>
    Public iL1dxRow As Integer = 19           'l1钢筋长度差公式
    Public iL2dxRow As Integer = 20           'l2钢筋长度差公式
    Public iL3dxRow As Integer = 21           'l3钢筋长度差公式
    Public iL4dxRow As Integer = 22           'l4钢筋长度差公式
    Public iL5dxRow As Integer = 23           'l5钢筋长度差公式
    Public iL6dxRow As Integer = 24           'l6钢筋长度差公式
    Public iL7dxRow As Integer = 25           'l7钢筋长度差公式
    Public iL8dxRow As Integer = 26           'l8钢筋长度差公式
    Public iL9dxRow As Integer = 27           'l9钢筋长度差公式

    '设置钢筋信息表格的头标题
    Public Sub SetMGridHead(ByRef cfg_SteelExp As C1.Win.C1FlexGrid.C1FlexGrid, ByVal iCompType As String)
        Dim i As Integer

        Dim CellS1 As C1.Win.C1FlexGrid.CellStyle
        Dim cr1 As C1.Win.C1FlexGrid.CellRange

        Dim CellS2 As C1.Win.C1FlexGrid.CellStyle
        Dim cr2 As C1.Win.C1FlexGrid.CellRange

        cfg_SteelExp.Clear()
        cfg_SteelExp.Rows.Count = iL9dxRow + 1
        cfg_SteelExp.Cols.Count = 4

        cfg_SteelExp.Cols(0).Width = 20
        cfg_SteelExp.Cols(1).Width = 100
        cfg_SteelExp.Cols(2).Width = 250
        cfg_SteelExp.Cols(3).Width = 400
        cfg_SteelExp.Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
        cfg_SteelExp.Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
        cfg_SteelExp.Cols(3).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter

        cfg_SteelExp.Cols(1).AllowEditing = False
        cfg_SteelExp.Cols(2).AllowEditing = True
        cfg_SteelExp.Cols(3).AllowEditing = False
        '设置标题栏名字
        cfg_SteelExp.SetData(0, 0, "序号")
        cfg_SteelExp.SetData(0, 1, "属性")
        cfg_SteelExp.SetData(0, 2, "值")
        cfg_SteelExp.SetData(0, 3, "说明")
        cfg_SteelExp.SetData(iSteelCodeRow, 1, "钢筋编号")
        cfg_SteelExp.SetData(iSteelNameRow, 1, "钢筋位置")
        cfg_SteelExp.SetData(iSteelNameRow, 3, "输入钢筋位置 如:底筋,顶筋(对墙截面水平筋位置必须选择下拉列表数据)")
        ' Only the value cell of the position row gets this style. Component type 108 gets a
        ' drop-down of three horizontal-bar placements; every other type gets an empty list, so
        ' the cell takes free text.
        cr1 = cfg_SteelExp.GetCellRange(iSteelNameRow, 2, iSteelNameRow, 2)
        CellS1 = cfg_SteelExp.Styles.Add("String")
        cr1.Style = CellS1
        If CDbl(iCompType) = 108 Then
            cr1.Style.ComboList = "|水平筋  通长布置=0|水平筋  洞口左布置=1|水平筋  洞口右布置=2|"
        Else
            cr1.Style.ComboList = ""
        End If

        cfg_SteelExp.SetData(iSteelTypeRow, 1, "钢筋类型")
        ' The type cell's list names the four bar types. Because the list starts with a pipe,
        ' typing is also allowed, which is why blnCheckExpressData accepts numeric codes as well
        ' as names.
        cr2 = cfg_SteelExp.GetCellRange(iSteelTypeRow, 2, iSteelTypeRow, 2)
        CellS2 = cfg_SteelExp.Styles.Add("String1")
        cr2.Style = CellS2
        cr2.Style.ComboList = "|箍筋|主筋|拉筋|吊筋"

        cfg_SteelExp.SetData(iSteelGradeRow, 1, "钢筋等级")
        cfg_SteelExp.SetData(iSteelDiaRow, 1, "钢筋直径")
        cfg_SteelExp.SetData(iSteelJRow, 1, "钢筋加密间距")
        cfg_SteelExp.SetData(iSteelJ1Row, 1, "钢筋非加密间距")
        cfg_SteelExp.SetData(iSteelTotalExpRow, 1, "总根数公式")
        cfg_SteelExp.SetData(iSteelGroupExpRow, 1, "每组根数公式")
        cfg_SteelExp.SetData(iL1ExpRow, 1, "L1长度公式")
        cfg_SteelExp.SetData(iL2ExpRow, 1, "L2长度公式")
        cfg_SteelExp.SetData(iL3ExpRow, 1, "L3长度公式")
        cfg_SteelExp.SetData(iL4ExpRow, 1, "L4长度公式")
        cfg_SteelExp.SetData(iL5ExpRow, 1, "L5长度公式")
        cfg_SteelExp.SetData(iL6ExpRow, 1, "L6长度公式")
        cfg_SteelExp.SetData(iL7ExpRow, 1, "L7长度公式")
        cfg_SteelExp.SetData(iL8ExpRow, 1, "L8长度公式")
        cfg_SteelExp.SetData(iL9ExpRow, 1, "L9长度公式")

        cfg_SteelExp.SetData(iL1dxRow, 1, "L1长度差公式")
        cfg_SteelExp.SetData(iL2dxRow, 1, "L2长度差公式")
        cfg_SteelExp.SetData(iL3dxRow, 1, "L3长度差公式")
        cfg_SteelExp.SetData(iL4dxRow, 1, "L4长度差公式")
        cfg_SteelExp.SetData(iL5dxRow, 1, "L5长度差公式")
        cfg_SteelExp.SetData(iL6dxRow, 1, "L6长度差公式")
        cfg_SteelExp.SetData(iL7dxRow, 1, "L7长度差公式")
        cfg_SteelExp.SetData(iL8dxRow, 1, "L8长度差公式")
        cfg_SteelExp.SetData(iL9dxRow, 1, "L9长度差公式")

        '初始化钢筋序号
        For i = 1 To iL9dxRow
            cfg_SteelExp.SetData(i, 0, i)
        Next i
    End Sub

    '将构件钢筋赋值到柔性表格
    Public Sub InitMGrid(ByRef cfg_SteelExp As C1.Win.C1FlexGrid.C1FlexGrid, _
                         ByRef clsSteel As CompEditControl.clsSteelExp, _
                         ByRef ctlSteel As SteelProject.SteelControl, ByVal iCurCompType As Integer)

        ' The sheet is rebuilt before the null check, so a Nothing record still leaves a labelled,
        ' empty grid.
        SetMGridHead(cfg_SteelExp, CStr(iCurCompType))

        If clsSteel Is Nothing Then
            Exit Sub
        End If

        cfg_SteelExp.SetData(iSteelCodeRow, 2, clsSteel.sSteelCode)
        cfg_SteelExp.SetData(iSteelNameRow, 2, clsSteel.sSteelName)
        cfg_SteelExp.SetData(iSteelGradeRow, 2, clsSteel.sSteelGrade)
        cfg_SteelExp.SetData(iSteelDiaRow, 2, clsSteel.sSteelDia)
        cfg_SteelExp.SetData(iSteelJRow, 2, clsSteel.sSteelJ)
        cfg_SteelExp.SetData(iSteelJ1Row, 2, clsSteel.sSteelJ1)
        ' The record keeps the type as an integer code; the grid shows its name, for example 2
        ' shows as 拉筋.
        cfg_SteelExp.SetData(iSteelTypeRow, 2, sGetSteelTypeStr(clsSteel.iSteelType))
        cfg_SteelExp.SetData(iSteelTotalExpRow, 2, clsSteel.sSteelTotalExp)
        cfg_SteelExp.SetData(iSteelGroupExpRow, 2, clsSteel.sSteelGroupExp)
        cfg_SteelExp.SetData(iL1ExpRow, 2, clsSteel.sL1Exp)
        cfg_SteelExp.SetData(iL2ExpRow, 2, clsSteel.sL2Exp)
        cfg_SteelExp.SetData(iL3ExpRow, 2, clsSteel.sL3Exp)
        cfg_SteelExp.SetData(iL4ExpRow, 2, clsSteel.sL4Exp)
        cfg_SteelExp.SetData(iL5ExpRow, 2, clsSteel.sL5Exp)
        cfg_SteelExp.SetData(iL6ExpRow, 2, clsSteel.sL6Exp)
        cfg_SteelExp.SetData(iL7ExpRow, 2, clsSteel.sL7Exp)
        cfg_SteelExp.SetData(iL8ExpRow, 2, clsSteel.sL8Exp)
        cfg_SteelExp.SetData(iL9ExpRow, 2, clsSteel.sL9Exp)

        cfg_SteelExp.SetData(iL1dxRow, 2, clsSteel.sL1dx)
        cfg_SteelExp.SetData(iL2dxRow, 2, clsSteel.sL2dx)
        cfg_SteelExp.SetData(iL3dxRow, 2, clsSteel.sL3dx)
        cfg_SteelExp.SetData(iL4dxRow, 2, clsSteel.sL4dx)
        cfg_SteelExp.SetData(iL5dxRow, 2, clsSteel.sL5dx)
        cfg_SteelExp.SetData(iL6dxRow, 2, clsSteel.sL6dx)
        cfg_SteelExp.SetData(iL7dxRow, 2, clsSteel.sL7dx)
        cfg_SteelExp.SetData(iL8dxRow, 2, clsSteel.sL8dx)
        cfg_SteelExp.SetData(iL9dxRow, 2, clsSteel.sL9dx)

        ' The preview is cleared every time. It is only drawn when the steel library's CLTInfos
        ' contains this bar code, with fixed arguments 1, 1, 1, 20, and it is refreshed either
        ' way.
        ctlSteel.Clear()
        If SteelProject.CForebearClass.CSteelLib.CLTInfos.Contains(clsSteel.sSteelCode) Then
            ctlSteel.CSteel.SetSteelInfoData(clsSteel.sSteelCode, 1, 1, 1, 20)
        End If
        ctlSteel.Refresh()
    End Sub

    Private Function blnCheckExpressData(ByRef ctlSteel As SteelProject.SteelControl, _
                                         ByVal cfg_Exp As C1.Win.C1FlexGrid.C1FlexGrid, _
                                         ByRef clsExp As CompEditControl.clsSteelExp, _
                                         ByRef ctlList As System.Windows.Forms.ListBox, ByVal sData As String) As Boolean
        ' Returns False to reject the edit. The row being edited comes from the grid's current
        ' Row, so the caller must call this while that row is still current.
        Dim iRow As Integer = cfg_Exp.Row
        Dim sCode As String
        Dim i As Integer

        ' For any row other than the code row, the bar code already in the grid must pass
        ' blnCheckSteelCode. No other field can be saved while the code is invalid.
        If iRow <> iSteelCodeRow Then
            sCode = CStr(cfg_Exp.GetData(iSteelCodeRow, 2))
            If Not ctlSteel.blnCheckSteelCode(sCode.Trim) Then
                Return False
            End If
        End If

        Select Case iRow
            Case iSteelCodeRow
                ' The code is checked untrimmed but stored trimmed. The list box entry at the
                ' selected index is renamed so the list mirrors the record.
                If ctlSteel.blnCheckSteelCode(sData) Then
                    clsExp.sSteelCode = sData.Trim
                    ctlList.Items(ctlList.SelectedIndex) = sData  '更新钢筋编号
                Else
                    Return False
                End If
            Case iSteelTypeRow
                ' Numeric input must round to 0 to 3. "1.5" passes IsNumeric, CInt rounds it to 2,
                ' and it is accepted. "5" is rejected without a message.
                If IsNumeric(sData) Then
                    i = CInt(sData)
                    If i = 0 Or i = 1 Or i = 2 Or i = 3 Then
                        clsExp.iSteelType = i
                    Else
                        Return False
                    End If
                ElseIf sData = "箍筋" Or sData = "主筋" Or sData = "拉筋" Or sData = "吊筋" Then
                    clsExp.iSteelType = iGetSteelTypeInt(sData)
                Else
                    MsgBox("钢筋类型输入错误", vbCritical, "错误")
                    Return False
                End If
            ' All remaining rows store the trimmed text without validation, so formulas are kept
            ' exactly as typed, minus surrounding spaces.
            Case iSteelGradeRow
                clsExp.sSteelGrade = sData.Trim
            Case iSteelDiaRow
                clsExp.sSteelDia = sData.Trim
            Case iSteelJRow
                clsExp.sSteelJ = sData.Trim
            Case iSteelJ1Row
                clsExp.sSteelJ1 = sData.Trim
            Case iSteelTotalExpRow
                clsExp.sSteelTotalExp = sData.Trim
            Case iSteelGroupExpRow
                clsExp.sSteelGroupExp = sData.Trim
            Case iL1ExpRow
                clsExp.sL1Exp = sData.Trim
            Case iL2ExpRow
                clsExp.sL2Exp = sData.Trim
            Case iL3ExpRow
                clsExp.sL3Exp = sData.Trim
            Case iL4ExpRow
                clsExp.sL4Exp = sData.Trim
            Case iL5ExpRow
                clsExp.sL5Exp = sData.Trim
            Case iL6ExpRow
                clsExp.sL6Exp = sData.Trim
            Case iL7ExpRow
                clsExp.sL7Exp = sData.Trim
            Case iL8ExpRow
                clsExp.sL8Exp = sData.Trim
            Case iL9ExpRow
                clsExp.sL9Exp = sData.Trim
            Case iL1dxRow
                clsExp.sL1dx = sData.Trim
            Case iL2dxRow
                clsExp.sL2dx = sData.Trim
            Case iL3dxRow
                clsExp.sL3dx = sData.Trim
            Case iL4dxRow
                clsExp.sL4dx = sData.Trim
            Case iL5dxRow
                clsExp.sL5dx = sData.Trim
            Case iL6dxRow
                clsExp.sL6dx = sData.Trim
            Case iL7dxRow
                clsExp.sL7dx = sData.Trim
            Case iL8dxRow
                clsExp.sL8dx = sData.Trim
            Case iL9dxRow
                clsExp.sL9dx = sData.Trim
            Case iSteelNameRow
                clsExp.sSteelName = sData.Trim
        End Select

        ' Reached only when no check failed, which tells AfterEdit to redisplay the value and
        ' possibly add a record.
        Return True
    End Function

    '钢筋信息表格编辑后代码
    Public Sub cfg_SteelExp_AfterEdit(ByRef arrSteel As System.Collections.Hashtable, _
                                      ByRef ctllist As System.Windows.Forms.ListBox, _
                                      ByRef cfg_SteelExp As C1.Win.C1FlexGrid.C1FlexGrid, ByRef ctlSteel As SteelProject.SteelControl)

        Dim clsExp As CompEditControl.clsSteelExp
        Dim newExp As CompEditControl.clsSteelExp
        Dim vdata As String
        Dim iID As Integer

        vdata = CStr(cfg_SteelExp.GetData(cfg_SteelExp.Row, cfg_SteelExp.Col))
        ' An empty cell gives Nothing; it is turned into an empty string so ToUpper and the Trim
        ' calls downstream do not fail.
        If vdata Is Nothing Then vdata = ""
        ' Because the cell is later rewritten with this value, both the stored record and the
        ' display end up upper-case.
        vdata = vdata.ToUpper     '字母转换成大写

        ' Keys are the integer indexes added below. A missing key yields Nothing and the edit is
        ' ignored.
        clsExp = CType(arrSteel(ctllist.SelectedIndex), CompEditControl.clsSteelExp)
        If clsExp Is Nothing Then Exit Sub

        '检查数据有效性
        If blnCheckExpressData(ctlSteel, cfg_SteelExp, clsExp, ctllist, vdata) Then

            ' Editing the last entry appends a placeholder whose ID, Hashtable key and list
            ' position all equal the old Count. With keys 0 to 2, editing index 2 adds key 3 and
            ' list item 3 named 新钢筋, so a blank entry always trails the list.
            If ctllist.SelectedIndex >= arrSteel.Count - 1 Then  '新添加了钢筋
                newExp = New CompEditControl.clsSteelExp
                iID = arrSteel.Count
                newExp.ID = iID
                newExp.sSteelCode = "新钢筋"
                arrSteel.Add(iID, newExp)
                ctllist.Items.Insert(iID, newExp.sSteelCode)  '添加新钢筋编号
            End If
            '显示修改
            If cfg_SteelExp.Row <> iSteelTypeRow Then
                cfg_SteelExp.SetData(cfg_SteelExp.Row, cfg_SteelExp.Col, vdata)
            Else
                cfg_SteelExp.SetData(cfg_SteelExp.Row, cfg_SteelExp.Col, sGetSteelTypeStr(Val(clsExp.iSteelType)))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Codes outside 0 to 3 fall back to 主筋, the same as code 1.
    ''' </summary>
    Public Function sGetSteelTypeStr(ByVal byeType As Byte) As String
        Select Case byeType
            Case 0
                Return "箍筋"
            Case 1
                Return "主筋"
            Case 2
                Return "拉筋"
            Case 3
                Return "吊筋"
            Case Else
                Return "主筋"
        End Select
    End Function

    ''' <summary>
    ''' The input is trimmed first. Unknown names return 1, matching sGetSteelTypeStr's fallback, so
    ''' the two functions round-trip the four known types.
    ''' </summary>
    Public Function iGetSteelTypeInt(ByVal sType As String) As Integer
        sType = sType.Trim
        Select Case sType
            Case "箍筋"
                Return 0
            Case "主筋"
                Return 1
            Case "拉筋"
                Return 2
            Case "吊筋"
                Return 3
            Case Else
                Return 1
        End Select
    End Function
End Class
