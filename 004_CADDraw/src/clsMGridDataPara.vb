' Lays out two four-column C1FlexGrid editors, one for a wall parameter object and one for a
' stirrup parameter object, and keeps each grid in step with its object. The Set...Head methods
' clear a grid, size it, set column widths, alignment and editing rights, and write the header row
' and row labels. The Init... methods call them, then copy the object's expression strings into
' column 2. After a cell edit, each ..._AfterEdit method reads the current cell, upper-cases it,
' and passes it to a private check function that writes it into the object field chosen by row
' number. The two sets of row constants overlap in value, so each set applies only to its own
' grid.
Option Strict Off
Option Explicit On
Imports CompEditControl.clsSectCoutPara
Imports CompEditControl.clsWallCoutPara

''' <summary>
''' Each constant is a grid row number in the wall grid (rows 1 to 16, with row 0 as the header).
''' </summary>
Public Class clsMGridDataPara
    ''' <summary>
    ''' Each value is used three ways: as the SetData row index in SetMGridHead, in InitMGrid, and
    ''' as a Select Case key in blnCheckParaData. Any renumbering must still fit inside the 17 rows
    ''' set by SetMGridHead.
    ''' </summary>
    Public Const iWallDeepParaRow = 1
    Public Const iTongLenParaRow = 2
    Public Const iHideColumParaRow = 3
    Public Const iHideBeamParaRow = 4
    Public Const iHideBeamYParaRow = 5
    Public Const iLaJinFanWeiParaRow = 6
    Public Const iLaJinShuiPParaRow = 7
    Public Const iLaJinShuiZParaRow = 8
    Public Const iShuZhiJinExp = 9
    Public Const iShuZhiJinFanWeiExp = 10
    Public Const iShuiPingJinExp = 11
    Public Const iShuiPingJinFanWeiExp = 12
    Public Const iHollowHeightExp = 13
    Public Const iHollowWidthExp = 14
    Public Const iHollowXExp = 15
    Public Const iHollowYExp = 16

    ''' <summary>
    ''' These rows belong to the stirrup grid (rows 1 to 5).
    ''' </summary>
    Public Const iHookJMFanWeiExp = 1
    ''' <summary>
    ''' Values 1 to 5 repeat wall-grid values, so a row number alone does not tell which grid it
    ''' came from. SetSectHookCFGHead sizes its grid to 6 rows to hold these.
    ''' </summary>
    Public Const iHookFanWeiExp = 2
    Public Const iBaoHuCengDeep = 3
    Public Const iHunNiTuNo = 4
    Public Const iAppendHookNum = 5

    ''' <summary>
    ''' Resets the stirrup grid: Clear wipes earlier content, then 6 rows give the header plus rows
    ''' 1 to 5. Only column 2 is made editable, so values are typed there while names in column 1
    ''' and notes in column 3 stay fixed.
    ''' </summary>
    Public Sub SetSectHookCFGHead(ByRef cfg_SectPara As C1.Win.C1FlexGrid.C1FlexGrid)
        cfg_SectPara.Clear()
        cfg_SectPara.Rows.Count = 6
        cfg_SectPara.Cols.Count = 4
        cfg_SectPara.Cols(0).Width = 20
        cfg_SectPara.Cols(1).Width = 150
        cfg_SectPara.Cols(2).Width = 350
        cfg_SectPara.Cols(3).Width = 700
        cfg_SectPara.Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
        cfg_SectPara.Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
        cfg_SectPara.Cols(3).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter

        cfg_SectPara.Cols(1).AllowEditing = False
        cfg_SectPara.Cols(2).AllowEditing = True
        cfg_SectPara.Cols(3).AllowEditing = False

        cfg_SectPara.SetData(0, 0, "序号")
        cfg_SectPara.SetData(0, 1, "名称")
        cfg_SectPara.SetData(0, 2, "值")
        cfg_SectPara.SetData(0, 3, "说明")

        cfg_SectPara.SetData(iHookJMFanWeiExp, 1, "箍筋加密范围公式")
        cfg_SectPara.SetData(iHookFanWeiExp, 1, "箍筋非加密范围公式")
        cfg_SectPara.SetData(iHookJMFanWeiExp, 3, "对于多个加密区间可用 ';' 号分开")
        cfg_SectPara.SetData(iHookFanWeiExp, 3, "对于多个非加密区间可用 ';' 号分开")
        cfg_SectPara.SetData(iBaoHuCengDeep, 1, "保护层厚度变量")
        cfg_SectPara.SetData(iHunNiTuNo, 1, "混凝土标号变量")
        cfg_SectPara.SetData(iAppendHookNum, 1, "增加箍筋数变量")
        cfg_SectPara.SetData(iAppendHookNum, 3, "在加密与非加密区间外另需增加的箍筋数变量 对于多个变量可用'+'号连接")
    End Sub

    ''' <summary>
    ''' Always rebuilds the layout first, so a Nothing parameter object still leaves a labelled grid
    ''' with an empty value column. Otherwise, column 2 of each row gets the matching field of the
    ''' object.
    ''' </summary>
    Public Sub InitSectHookCFG(ByRef clsHookPara As CompEditControl.clsSectCoutPara, ByRef cfg_SectPara As C1.Win.C1FlexGrid.C1FlexGrid)
        SetSectHookCFGHead(cfg_SectPara)
        If clsHookPara Is Nothing Then Exit Sub
        cfg_SectPara.SetData(iHookJMFanWeiExp, 2, clsHookPara.sSectHookJMFanWeiExp)
        cfg_SectPara.SetData(iHookFanWeiExp, 2, clsHookPara.sSectHookFanWeiExp)
        cfg_SectPara.SetData(iBaoHuCengDeep, 2, clsHookPara.sSectHookBHC)
        cfg_SectPara.SetData(iHunNiTuNo, 2, clsHookPara.sSectHookHNT)
        cfg_SectPara.SetData(iAppendHookNum, 2, clsHookPara.sAppendHookNum)
    End Sub

    ''' <summary>
    ''' Reads the cell at the grid's current Row and Col, so it must run while the edited cell is
    ''' still current. A Nothing from GetData becomes an empty string before ToUpper is called. With
    ''' Option Strict Off, the Object that GetData returns is converted to String at run time.
    ''' </summary>
    Public Sub cfg_SectHookPara_AfterEdit(ByRef clsSectHookPara As CompEditControl.clsSectCoutPara, ByVal cfg_SectPara As C1.Win.C1FlexGrid.C1FlexGrid)
        Dim sData As String

        sData = cfg_SectPara.GetData(cfg_SectPara.Row, cfg_SectPara.Col)
        If sData Is Nothing Then sData = ""
        sData = sData.ToUpper()
        ' Because sData is passed ByVal, the trim inside the check affects only the stored field.
        ' The cell is rewritten with the upper-cased text as read, e.g. " abc " is stored as "ABC"
        ' but shown as " ABC ".
        If blnCheckHookParaData(clsSectHookPara, cfg_SectPara.Row, sData) Then
            cfg_SectPara.SetData(cfg_SectPara.Row, cfg_SectPara.Col, sData)
        End If
    End Sub

    ''' <summary>
    ''' Writes the trimmed, upper-cased text into the field bound to row and returns True. Any other
    ''' row, such as header row 0, changes nothing and returns False, so the caller leaves the cell
    ''' as typed. The text itself is not checked; any string is accepted.
    ''' </summary>
    Private Function blnCheckHookParaData(ByRef clsSectHookPara As CompEditControl.clsSectCoutPara, ByVal row As Integer, ByVal sData As String) As Boolean
        ' 处理函数 栏位输入后进行有效性检查
        sData = sData.Trim()
        sData = sData.ToUpper()
        Select Case row
            Case iHookJMFanWeiExp
                clsSectHookPara.sSectHookJMFanWeiExp = sData
            Case iHookFanWeiExp
                clsSectHookPara.sSectHookFanWeiExp = sData
            Case iBaoHuCengDeep
                clsSectHookPara.sSectHookBHC = sData
            Case iHunNiTuNo
                clsSectHookPara.sSectHookHNT = sData
            Case iAppendHookNum
                clsSectHookPara.sAppendHookNum = sData
            Case Else
                Return False
        End Select
        Return True
    End Function

    ''' <summary>
    ''' Same layout as the stirrup grid but with 17 rows: the header plus rows 1 to 16. Rows 2, 10
    ''' and 12 also get a note in column 3.
    ''' </summary>
    Public Sub SetMGridHead(ByRef cfg_SectPara As C1.Win.C1FlexGrid.C1FlexGrid)
        cfg_SectPara.Clear()
        cfg_SectPara.Rows.Count = 17
        cfg_SectPara.Cols.Count = 4
        cfg_SectPara.Cols(0).Width = 20
        cfg_SectPara.Cols(1).Width = 150
        cfg_SectPara.Cols(2).Width = 350
        cfg_SectPara.Cols(3).Width = 700
        cfg_SectPara.Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
        cfg_SectPara.Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
        cfg_SectPara.Cols(3).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter

        cfg_SectPara.Cols(1).AllowEditing = False
        cfg_SectPara.Cols(2).AllowEditing = True
        cfg_SectPara.Cols(3).AllowEditing = False

        cfg_SectPara.SetData(0, 0, "序号")
        cfg_SectPara.SetData(0, 1, "名称")
        cfg_SectPara.SetData(0, 2, "值")
        cfg_SectPara.SetData(0, 3, "说明")

        cfg_SectPara.SetData(iWallDeepParaRow, 1, "墙厚度公式")
        cfg_SectPara.SetData(iTongLenParaRow, 1, "墙宽度公式")
        cfg_SectPara.SetData(iTongLenParaRow, 3, "注意:不包括两边的支座宽度")

        cfg_SectPara.SetData(iHideColumParaRow, 1, "暗柱宽度合公式")
        cfg_SectPara.SetData(iHideBeamParaRow, 1, "暗梁高度合公式")
        cfg_SectPara.SetData(iHideBeamYParaRow, 1, "暗梁到下边板距离公式")
        cfg_SectPara.SetData(iLaJinFanWeiParaRow, 1, "拉筋变量字符串")
        cfg_SectPara.SetData(iLaJinShuiPParaRow, 1, "拉筋水平间距公式")
        cfg_SectPara.SetData(iLaJinShuiZParaRow, 1, "拉筋竖直间距公式")
        cfg_SectPara.SetData(iShuZhiJinExp, 1, "竖直筋变量字符串")
        cfg_SectPara.SetData(iShuZhiJinFanWeiExp, 1, "竖直通长筋布置范围公式")
        cfg_SectPara.SetData(iShuZhiJinFanWeiExp, 3, "对于多个布置范围用;隔开")
        cfg_SectPara.SetData(iShuiPingJinExp, 1, "水平筋变量字符串")
        cfg_SectPara.SetData(iShuiPingJinFanWeiExp, 1, "水平通长筋布置范围公式")
        cfg_SectPara.SetData(iShuiPingJinFanWeiExp, 3, "对于多个布置范围用;隔开")
        cfg_SectPara.SetData(iHollowHeightExp, 1, "洞口高公式")
        cfg_SectPara.SetData(iHollowWidthExp, 1, "洞口宽公式")
        cfg_SectPara.SetData(iHollowXExp, 1, "洞口到左边支座距离公式")
        cfg_SectPara.SetData(iHollowYExp, 1, "洞口到下边板距离公式")

    End Sub

    ''' <summary>
    ''' Rebuilds the layout, then, if an object is given, copies its sixteen expression strings into
    ''' column 2 by row constant. Calling it again discards any cell text not yet stored, because
    ''' SetMGridHead clears the grid.
    ''' </summary>
    Public Sub InitMGrid(ByRef clsWallPara As CompEditControl.clsWallCoutPara, ByRef cfg_SectPara As C1.Win.C1FlexGrid.C1FlexGrid)
        SetMGridHead(cfg_SectPara)
        If clsWallPara Is Nothing Then Exit Sub
        cfg_SectPara.SetData(iWallDeepParaRow, 2, clsWallPara.sWallDeepExp)
        cfg_SectPara.SetData(iTongLenParaRow, 2, clsWallPara.sTongLenExp)
        cfg_SectPara.SetData(iHideColumParaRow, 2, clsWallPara.sHideColumExp)
        cfg_SectPara.SetData(iHideBeamParaRow, 2, clsWallPara.sHideBeamExp)
        cfg_SectPara.SetData(iHideBeamYParaRow, 2, clsWallPara.sHideBeamYExp)
        cfg_SectPara.SetData(iLaJinFanWeiParaRow, 2, clsWallPara.sLaJinFanWeiExp)
        cfg_SectPara.SetData(iLaJinShuiPParaRow, 2, clsWallPara.sLaJinShuiPExp)
        cfg_SectPara.SetData(iLaJinShuiZParaRow, 2, clsWallPara.sLaJinShuiZExp)
        cfg_SectPara.SetData(iShuZhiJinExp, 2, clsWallPara.sShuZhiJinExp)
        cfg_SectPara.SetData(iShuZhiJinFanWeiExp, 2, clsWallPara.sShuZhiFanWeiExp)
        cfg_SectPara.SetData(iShuiPingJinExp, 2, clsWallPara.sShuiPingJinExp)
        cfg_SectPara.SetData(iShuiPingJinFanWeiExp, 2, clsWallPara.sShuiPingFanWeiExp)
        cfg_SectPara.SetData(iHollowHeightExp, 2, clsWallPara.sHollowHeightExp)
        cfg_SectPara.SetData(iHollowWidthExp, 2, clsWallPara.sHollowWidthExp)
        cfg_SectPara.SetData(iHollowXExp, 2, clsWallPara.sHollowXExp)
        cfg_SectPara.SetData(iHollowYExp, 2, clsWallPara.sHollowYExp)
    End Sub

    ''' <summary>
    ''' Wall-grid counterpart of cfg_SectHookPara_AfterEdit. It uses the same current-cell read,
    ''' Nothing-to-empty step and upper-casing.
    ''' </summary>
    Public Sub cfg_SectPara_AfterEdit(ByRef clsWallPara As CompEditControl.clsWallCoutPara, ByVal cfg_SectPara As C1.Win.C1FlexGrid.C1FlexGrid)
        Dim sData As String

        sData = cfg_SectPara.GetData(cfg_SectPara.Row, cfg_SectPara.Col)
        If sData Is Nothing Then sData = ""
        sData = sData.ToUpper()
        ' For example, typing " x+1 " in row 9 stores "X+1" in sShuZhiJinExp and sets the cell to
        ' " X+1 ". On a row outside 1 to 16 the check returns False and the cell keeps its typed
        ' text.
        If blnCheckParaData(clsWallPara, cfg_SectPara.Row, sData) Then
            cfg_SectPara.SetData(cfg_SectPara.Row, cfg_SectPara.Col, sData)
        End If
    End Sub

    ''' <summary>
    ''' The case order differs from row order, but each of rows 1 to 16 maps to exactly one field,
    ''' so the order has no effect. Adding a row needs a constant, a label in SetMGridHead, a copy
    ''' in InitMGrid, a case here and a higher Rows.Count.
    ''' </summary>
    Private Function blnCheckParaData(ByRef clsWallPara As CompEditControl.clsWallCoutPara, ByVal row As Integer, ByVal sData As String) As Boolean
        ' 处理函数 栏位输入后进行有效性检查
        sData = sData.Trim()
        sData = sData.ToUpper()
        Select Case row
            Case iWallDeepParaRow
                clsWallPara.sWallDeepExp = sData
            Case iTongLenParaRow
                clsWallPara.sTongLenExp = sData
            Case iHideBeamYParaRow
                clsWallPara.sHideBeamYExp = sData
            Case iHideColumParaRow
                clsWallPara.sHideColumExp = sData
            Case iHideBeamParaRow
                clsWallPara.sHideBeamExp = sData
            Case iLaJinFanWeiParaRow
                clsWallPara.sLaJinFanWeiExp = sData
            Case iLaJinShuiPParaRow
                clsWallPara.sLaJinShuiPExp = sData
            Case iLaJinShuiZParaRow
                clsWallPara.sLaJinShuiZExp = sData
            Case iShuZhiJinExp
                clsWallPara.sShuZhiJinExp = sData
            Case iShuZhiJinFanWeiExp
                clsWallPara.sShuZhiFanWeiExp = sData
            Case iShuiPingJinFanWeiExp
                clsWallPara.sShuiPingFanWeiExp = sData
            Case iShuiPingJinExp
                clsWallPara.sShuiPingJinExp = sData
            Case iHollowHeightExp
                clsWallPara.sHollowHeightExp = sData
            Case iHollowWidthExp
                clsWallPara.sHollowWidthExp = sData
            Case iHollowXExp
                clsWallPara.sHollowXExp = sData
            Case iHollowYExp
                clsWallPara.sHollowYExp = sData
            Case Else
                Return False
        End Select
        Return True
    End Function


End Class
