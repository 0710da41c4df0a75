' Lays out a two-row header on an MSHFlexGrid of reinforcing-bar data, fills one row per bar from
' a ctlCompEdit's expression list, and places pooled SteelControl editors over the shape-code
' cells of the visible rows. SetMGridText runs the steps in a fixed order. It hides the grid, then
' SetMGridHead resets it to three rows and 26 columns, then SetMGridSteelText writes rows from row
' 2 down and keeps a blank last row. Last, MoveSteelControlToMGrid maps control keys 2 through 21
' onto the rows starting at TopRow. Each mapped control is reloaded from the grid's cell text, so
' the grade and type text written by the string helpers must parse back through their integer
' counterparts.
Option Strict Off
Option Explicit On
Public Class clsMGridSteel 

    '钢筋数据控件列宽
    Public UnitH As Integer = 400
    ''' <summary>
    ''' Base unit for the column widths below. They are passed to set_ColWidth, whose MSHFlexGrid
    ''' unit is twips, so a multiplier of 2 gives 520 twips.
    ''' </summary>
    Public UnitW As Integer = 260

    Public SeqNumColW As Integer = UnitW '序号列
    Public SteelValNameColW As Integer = UnitW * 2 '绑定变量列
    Public SteelTypeColW As Integer = UnitW * 3 '钢筋类型列
    Public SteelPosColW As Integer = UnitW * 4 '钢筋位置列
    Public SteelCodeColW As Integer = UnitW * 8  '形状代码
    Public SteelNumColW As Integer = UnitW * 2  '钢筋根数
    Public SteelGradeColW As Integer = UnitW * 2 '钢筋型号
    Public SteelDiaColW As Integer = UnitW * 2 '钢筋直径
    ''' <summary>
    ''' The L1 to L9 widths are 0, so these nine columns hold the side lengths in the grid but take
    ''' no visible width.
    ''' </summary>
    Public L1ColW As Integer = UnitW * 0 'L1
    Public L2ColW As Integer = UnitW * 0 'L2
    Public L3ColW As Integer = UnitW * 0 'L3
    Public L4ColW As Integer = UnitW * 0 'L4
    Public L5ColW As Integer = UnitW * 0 'L5
    Public L6ColW As Integer = UnitW * 0 'L6
    Public L7ColW As Integer = UnitW * 0 'L7
    Public L8ColW As Integer = UnitW * 0 'L8
    Public L9ColW As Integer = UnitW * 0 'L9
    Public ConnectNumColW As Integer = UnitW * 4 '搭接根数
    Public ConnectLenColW As Integer = UnitW * 4 '搭接长度
    Public ConnectTypeColW As Integer = UnitW * 4 '搭接类型
    ''' <summary>
    ''' The multiplier here is the L9Col column index, 15, so the width is 260 * 15 = 3900;
    ''' AeoExpressColW below gets the same value.
    ''' </summary>
    Public GeoExpressColW As Integer = UnitW * L9Col '几何公式
    Public AeoExpressColW As Integer = UnitW * L9Col '下料公式
    Public GeoLengColW As Integer = UnitW * 4 '几何长度
    Public AeoLengColW As Integer = UnitW * 4 '下料长度
    Public GeoWeightColW As Integer = UnitW * 4 '几何重量
    Public AeoWeightColW As Integer = UnitW * 4 '下料重量
    ''' <summary>
    ''' Derived from UnitW, not UnitH: 260 * 3 = 780. SetMGridSteelText sets this height on every
    ''' data row.
    ''' </summary>
    Public CurRowH As Integer = UnitW * 3 '行高

    '固定列宽高
    Public Const MGridRowFixed As Integer = 2 '固定行数
    ''' <summary>
    ''' Row 0 and row 1 carry the two header lines, so the first data row is row 2.
    ''' MoveSteelControlToMGrid and MoveSteelControlToRow use this constant both as the first
    ''' control key and as the offset from a key to a grid row.
    ''' </summary>
    Public Const MGridColFixed As Integer = 1 '固定列数
    ' 列号变量说明
    Public Const SeqNumCol As Integer = 0 '序号
    Public Const SteelValNameCol As Integer = 1 '绑定变量列
    Public Const SteelTypeCol As Integer = 2 '钢筋类型列
    Public Const SteelCodeCol As Integer = 3 '形状代码列
    Public Const SteelNumCol As Integer = 4 '钢筋个数列
    Public Const SteelGradeCol As Integer = 5 '钢筋等级列
    Public Const SteelDiaCol As Integer = 6 '钢筋直径列
    Public Const L1Col As Integer = 7 'L1列号
    Public Const L2Col As Integer = 8 'L2列号
    Public Const L3Col As Integer = 9 'L3列号
    Public Const L4Col As Integer = 10 'L4列号
    Public Const L5Col As Integer = 11 'L5列号
    Public Const L6Col As Integer = 12 'L6列号
    Public Const L7Col As Integer = 13 'L7列号
    Public Const L8Col As Integer = 14 'L8列号
    Public Const L9Col As Integer = 15 'L9列号
    Public Const SteelPosCol As Integer = 16 '钢筋位置
    Public Const ConnectNumCol As Integer = 17 '搭接根数
    Public Const ConnectLenCol As Integer = 18 '搭接长度
    Public Const ConnectTypeCol As Integer = 19 '搭接类型
    Public Const GeoLengCol As Integer = 20 '几何长度列号
    Public Const AeoLengCol As Integer = 21 '下料长度列号
    Public Const GeoWeightCol As Integer = 22 '几何重量
    Public Const AeoWeightCol As Integer = 23   '下料重量
    Public Const GeoExpressCol As Integer = 24 '几何公式
    Public Const AeoExpressCol As Integer = 25 '下料公式

    '钢筋数据控件个数
    Private ictlSteelNum As Integer = AeoLengCol

    'AxMSHFlexGrid 设置表头内容
    Public Sub SetMGridText(ByRef ctlComp As CompEditControl.ctlCompEdit, ByRef MGrid As AxMSHierarchicalFlexGridLib.AxMSHFlexGrid, ByRef arrSteelControl As Hashtable)
        ' Order matters: the header reset fixes Rows at 3 before the data pass, and the data pass
        ' must finish before controls are mapped to rows. Any exception is swallowed and skips the
        ' steps after it, including Show.
        Try
            MGrid.Hide()
            SetMGridHead(MGrid)
            SetMGridSteelText(ctlComp, MGrid)
            MoveSteelControlToMGrid(MGrid, arrSteelControl)
            MGrid.Show()
        Catch ex As Exception
        End Try

    End Sub

    Public Sub SetMGridHead(ByRef MGrid As AxMSHierarchicalFlexGridLib.AxMSHFlexGrid)
        Try
            ' Clear empties every cell's text. Setting Rows to 3 next drops any earlier data rows,
            ' leaving exactly one data row (row 2) for SetMGridSteelText to start on.
            MGrid.Clear()
            MGrid.Rows = 3 '设置行数
            ' Control-to-row mapping subtracts this same constant.
            MGrid.FixedRows = MGridRowFixed '设置固定行
            MGrid.FixedCols = MGridColFixed '设置固定列
            MGrid.Cols = 26 '设置列数

            ' Every header label is split over the two fixed rows: the first part goes in row 0
            ' and the second in row 1.
            MGrid.set_ColWidth(SeqNumCol, SeqNumColW) '序号
            MGrid.set_TextMatrix(0, SeqNumCol, "序")
            MGrid.set_TextMatrix(1, SeqNumCol, "号")

            MGrid.set_ColWidth(SteelValNameCol, SteelValNameColW) '绑定变量
            MGrid.set_TextMatrix(0, SteelValNameCol, "变量")
            MGrid.set_TextMatrix(1, SteelValNameCol, "名称")

            MGrid.set_ColWidth(SteelTypeCol, SteelTypeColW)
            MGrid.set_TextMatrix(0, SteelTypeCol, "钢筋")
            MGrid.set_TextMatrix(1, SteelTypeCol, "类型")
            ' Blanks row 2 in each column so the grid's only data row starts empty.
            MGrid.set_TextMatrix(2, SteelTypeCol, "")

            MGrid.set_ColWidth(SteelCodeCol, SteelCodeColW)
            MGrid.set_TextMatrix(0, SteelCodeCol, "钢筋")
            MGrid.set_TextMatrix(1, SteelCodeCol, "图形")
            MGrid.set_TextMatrix(2, SteelCodeCol, "")

            MGrid.set_ColWidth(SteelNumCol, SteelNumColW)
            MGrid.set_TextMatrix(0, SteelNumCol, "钢筋")
            MGrid.set_TextMatrix(1, SteelNumCol, "根数")
            MGrid.set_TextMatrix(2, SteelNumCol, "")

            MGrid.set_ColWidth(SteelGradeCol, SteelGradeColW)
            MGrid.set_TextMatrix(0, SteelGradeCol, "钢筋")
            MGrid.set_TextMatrix(1, SteelGradeCol, "等级")
            MGrid.set_TextMatrix(2, SteelGradeCol, "")

            MGrid.set_ColWidth(SteelDiaCol, SteelDiaColW)
            MGrid.set_TextMatrix(0, SteelDiaCol, "钢筋")
            MGrid.set_TextMatrix(1, SteelDiaCol, "直径")
            MGrid.set_TextMatrix(2, SteelDiaCol, "")

            MGrid.set_ColWidth(L1Col, L1ColW)
            MGrid.set_TextMatrix(0, L1Col, "L1")
            MGrid.set_TextMatrix(1, L1Col, "")
            MGrid.set_TextMatrix(2, L1Col, "")

            MGrid.set_ColWidth(L2Col, L2ColW)
            MGrid.set_TextMatrix(0, L2Col, "L2")
            MGrid.set_TextMatrix(1, L2Col, "")
            MGrid.set_TextMatrix(2, L2Col, "")

            MGrid.set_ColWidth(L3Col, L3ColW)
            MGrid.set_TextMatrix(0, L3Col, "L3")
            MGrid.set_TextMatrix(1, L3Col, "")
            MGrid.set_TextMatrix(2, L3Col, "")

            MGrid.set_ColWidth(L4Col, L4ColW)
            MGrid.set_TextMatrix(0, L4Col, "L4")
            MGrid.set_TextMatrix(1, L4Col, "")
            MGrid.set_TextMatrix(2, L4Col, "")

            MGrid.set_ColWidth(L5Col, L5ColW)
            MGrid.set_TextMatrix(0, L5Col, "L5")
            MGrid.set_TextMatrix(1, L5Col, "")
            MGrid.set_TextMatrix(2, L5Col, "")

            MGrid.set_ColWidth(L6Col, L6ColW)
            MGrid.set_TextMatrix(0, L6Col, "L6")
            MGrid.set_TextMatrix(1, L6Col, "")
            MGrid.set_TextMatrix(2, L6Col, "")

            MGrid.set_ColWidth(L7Col, L7ColW)
            MGrid.set_TextMatrix(0, L7Col, "L7")
            MGrid.set_TextMatrix(1, L7Col, "")
            MGrid.set_TextMatrix(2, L7Col, "")

            MGrid.set_ColWidth(L8Col, L8ColW)
            MGrid.set_TextMatrix(0, L8Col, "L8")
            MGrid.set_TextMatrix(1, L8Col, "")
            MGrid.set_TextMatrix(2, L8Col, "")

            MGrid.set_ColWidth(L9Col, L9ColW)
            MGrid.set_TextMatrix(0, L9Col, "L9")
            MGrid.set_TextMatrix(1, L9Col, "")
            MGrid.set_TextMatrix(2, L9Col, "")

            MGrid.set_ColWidth(ConnectNumCol, ConnectNumColW)
            MGrid.set_TextMatrix(0, ConnectNumCol, "搭接")
            MGrid.set_TextMatrix(1, ConnectNumCol, "个数")
            MGrid.set_TextMatrix(2, ConnectNumCol, "")

            MGrid.set_ColWidth(ConnectLenCol, ConnectLenColW)
            ' Header cells with units, such as this "(MM)" and the "(KG)" below, put the unit text
            ' in row 1.
            MGrid.set_TextMatrix(0, ConnectLenCol, "搭接长度")
            MGrid.set_TextMatrix(1, ConnectLenCol, "(MM)")
            MGrid.set_TextMatrix(2, ConnectLenCol, "")

            MGrid.set_ColWidth(ConnectTypeCol, ConnectTypeColW)
            MGrid.set_TextMatrix(0, ConnectTypeCol, "搭接类型")
            MGrid.set_TextMatrix(1, ConnectTypeCol, "")
            MGrid.set_TextMatrix(2, ConnectTypeCol, "")

            MGrid.set_ColWidth(GeoExpressCol, GeoExpressColW)
            MGrid.set_TextMatrix(0, GeoExpressCol, "几何")
            MGrid.set_TextMatrix(1, GeoExpressCol, "公式")
            MGrid.set_TextMatrix(2, GeoExpressCol, "")

            MGrid.set_ColWidth(AeoExpressCol, AeoExpressColW)
            MGrid.set_TextMatrix(0, AeoExpressCol, "下料")
            MGrid.set_TextMatrix(1, AeoExpressCol, "公式")
            MGrid.set_TextMatrix(2, AeoExpressCol, "")


            MGrid.set_ColWidth(GeoLengCol, GeoLengColW)
            MGrid.set_TextMatrix(0, GeoLengCol, "几何长度")
            MGrid.set_TextMatrix(1, GeoLengCol, "(MM)")
            MGrid.set_TextMatrix(2, GeoLengCol, "")

            MGrid.set_ColWidth(AeoLengCol, AeoLengColW)
            MGrid.set_TextMatrix(0, AeoLengCol, "下料长度")
            MGrid.set_TextMatrix(1, AeoLengCol, "(MM)")
            MGrid.set_TextMatrix(2, AeoLengCol, "")

            MGrid.set_ColWidth(GeoWeightCol, GeoWeightColW)
            MGrid.set_TextMatrix(0, GeoWeightCol, "几何重量")
            MGrid.set_TextMatrix(1, GeoWeightCol, "(KG)")
            MGrid.set_TextMatrix(2, GeoWeightCol, "")

            MGrid.set_ColWidth(AeoWeightCol, AeoWeightColW)
            MGrid.set_TextMatrix(0, AeoWeightCol, "下料重量")
            MGrid.set_TextMatrix(1, AeoWeightCol, "(KG)")
            MGrid.set_TextMatrix(2, AeoWeightCol, "")

            MGrid.set_ColWidth(SteelPosCol, SteelPosColW)
            MGrid.set_TextMatrix(0, SteelPosCol, "钢筋")
            MGrid.set_TextMatrix(1, SteelPosCol, "位置")
            MGrid.set_TextMatrix(2, SteelPosCol, "")

        Catch ex As Exception
        End Try

    End Sub

    '''填充钢筋数据到MGrid
    Private Sub SetMGridSteelText(ByRef ctlComp As CompEditControl.ctlCompEdit, ByRef MGrid As AxMSHierarchicalFlexGridLib.AxMSHFlexGrid)
        ' The New instances are replaced by the loop's Item reads; they only matter if the outer
        ' list is empty.
        Dim CurSteelExpData As New CompEditControl.clsSteelExpData
        Dim CurSteelData As New CompEditControl.clsSteelData
        Dim iCurSteelNum As Integer = 0
        Dim m As Object
        Dim n As Object
        Dim lCurGridRow As Long
        Dim UnMatrix As Exception
        Try
            ' After SetMGridHead, Rows is 3, so writing starts at row 2, the blank row left by the
            ' header reset.
            lCurGridRow = MGrid.Rows - 1 '取得当前行数
            ' Walks every expression entry and every bar inside it. Each bar gets one row,
            ' numbered 1, 2, 3 in order across all entries, and each row repeats its entry's
            ' variable name.
            For m = 0 To ctlComp.arrSteelExpData.Count - 1
                CurSteelExpData = ctlComp.arrSteelExpData.Item(m)
                For n = 0 To CurSteelExpData.arrSteelData.Count - 1
                    CurSteelData = CurSteelExpData.arrSteelData.Item(n)
                    iCurSteelNum += 1 '累加钢筋个数
                    '序号
                    MGrid.set_TextMatrix(lCurGridRow, SeqNumCol, iCurSteelNum)
                    '绑定变量
                    MGrid.set_TextMatrix(lCurGridRow, SteelValNameCol, CurSteelExpData.sSteelValName)
                    '钢筋类型
                    MGrid.set_TextMatrix((lCurGridRow), SteelTypeCol, sGetSteelTypeStr(CurSteelData.iSteelType))
                    '形状代码
                    MGrid.set_TextMatrix(lCurGridRow, SteelCodeCol, CurSteelData.sSteelCode)
                    '钢筋根数
                    MGrid.set_TextMatrix(lCurGridRow, SteelNumCol, CurSteelData.iSteelNum)
                    '钢筋等级
                    MGrid.set_TextMatrix(lCurGridRow, SteelGradeCol, sGetSteelGradeStr(CurSteelData.iSteelGrade))
                    '钢筋直径
                    MGrid.set_TextMatrix(lCurGridRow, SteelDiaCol, CurSteelData.sngSteelDia)
                    '钢筋位置
                    MGrid.set_TextMatrix(lCurGridRow, SteelPosCol, CurSteelData.sSteelName)
                    '各边长值
                    MGrid.set_TextMatrix(lCurGridRow, L1Col, CurSteelData.lngL1)
                    MGrid.set_TextMatrix(lCurGridRow, L2Col, CurSteelData.lngL2)
                    MGrid.set_TextMatrix(lCurGridRow, L3Col, CurSteelData.lngL3)
                    MGrid.set_TextMatrix(lCurGridRow, L4Col, CurSteelData.lngL4)
                    MGrid.set_TextMatrix(lCurGridRow, L5Col, CurSteelData.lngL5)
                    MGrid.set_TextMatrix(lCurGridRow, L6Col, CurSteelData.lngL6)
                    MGrid.set_TextMatrix(lCurGridRow, L7Col, CurSteelData.lngL7)
                    MGrid.set_TextMatrix(lCurGridRow, L8Col, CurSteelData.lngL8)
                    MGrid.set_TextMatrix(lCurGridRow, L9Col, CurSteelData.lngL9)
                    '搭接根数
                    MGrid.set_TextMatrix(lCurGridRow, ConnectNumCol, CurSteelData.iConnectNum)
                    '搭接长度
                    MGrid.set_TextMatrix(lCurGridRow, ConnectLenCol, CurSteelData.lConnectLen)
                    '搭接类型
                    MGrid.set_TextMatrix(lCurGridRow, ConnectTypeCol, "绑扎搭接")
                    '几何长度
                    MGrid.set_TextMatrix(lCurGridRow, GeoLengCol, CurSteelData.lGeoLeng)
                    '下料长度
                    MGrid.set_TextMatrix(lCurGridRow, AeoLengCol, CurSteelData.lAeoLeng)
                    '几何重量
                    MGrid.set_TextMatrix(lCurGridRow, GeoWeightCol, CurSteelData.sngGeoWeight)
                    '下料重量
                    MGrid.set_TextMatrix(lCurGridRow, AeoWeightCol, CurSteelData.sngAeoWeight)
                    '几何公式
                    MGrid.set_TextMatrix(lCurGridRow, GeoExpressCol, CurSteelData.sGeoExpress)
                    '下料公式
                    MGrid.set_TextMatrix(lCurGridRow, AeoExpressCol, CurSteelData.sAeoExpress)
                    '设置行高
                    MGrid.set_RowHeight(lCurGridRow, CurRowH)

                    MGrid.set_TextMatrix(lCurGridRow, SeqNumCol, iCurSteelNum)
                    ' Keeps one blank row below the last bar. Trace for two bars with Rows = 3:
                    ' the first bar fills row 2, the row index becomes 3, and AddItem makes Rows
                    ' 4. The second bar fills row 3, and AddItem makes Rows 5. The result is data
                    ' in rows 2 and 3 and a blank row 4. With no bars, Rows stays 3.
                    lCurGridRow = lCurGridRow + 1 '行数累加
                    '添加一空行
                    If lCurGridRow >= MGrid.Rows Then
                        ' AddItem appends a row whose first cell holds the passed number as text.
                        ' The next line blanks that sequence cell so the new row shows empty.
                        MGrid.AddItem(MGrid.Rows + 1)
                        MGrid.set_TextMatrix(lCurGridRow, SeqNumCol, "")
                    End If
                Next
            Next
        Catch UnMatrix
        End Try

    End Sub

    ''' <summary>
    ''' 将钢筋信息数据控件移动到MGrid上
    ''' </summary>
    ''' <param name="MGridSteel"></param>
    ''' <param name="arrSteelControl"></param>
    ''' <remarks></remarks>
    Public Sub MoveSteelControlToMGrid(ByVal MGridSteel As AxMSHierarchicalFlexGridLib.AxMSHFlexGrid, ByRef arrSteelControl As Hashtable)
        ' The grid is taken ByVal, but it is still the same control instance that the caller
        ' passed.
        Dim i As Integer
        Dim UnShow As Exception
        Dim imGridSteelTopRow As Integer        '钢筋表格的TopRow
        Dim imGridSteelShowRowNum As Integer '表格行数及可显示行数
        Try
            ' Despite its name, this holds the number of rows from TopRow to the end. With Rows =
            ' 5 and TopRow = 2 it is 3, so only keys 2 and 3 pass the first test below. Those keys
            ' reach the two data rows, and the trailing blank row 4 (key 4) is left without a
            ' control.
            imGridSteelTopRow = MGridSteel.Rows - MGridSteel.TopRow   '钢筋表格的TopRow
            imGridSteelShowRowNum = GetMGridShowRowNum(MGridSteel)    '表格行数及可显示行数
            ' Every control in the pool is hidden first, so controls whose rows scrolled out of
            ' view or no longer exist stay hidden. A missing key yields Nothing, which throws on
            ' Visible and ends the loop through the catch.
            For i = MGridRowFixed To ictlSteelNum '将钢筋数据控件移动到合适的位置
                CType(arrSteelControl.Item(i), SteelProject.SteelControl).Visible = False '隐藏所有的钢筋数据控件
                ' A control is placed only when its row exists from TopRow onward, lies within the
                ' visible row count plus one, and the shape-code column is not scrolled off to the
                ' left (LeftCol at or before column 3).
                If i <= imGridSteelTopRow And i <= imGridSteelShowRowNum + 1 And MGridSteel.LeftCol <= SteelCodeCol Then
                    '如果当前行所对应控件行在钢筋表格已显示行行数内，则将其移动到Mgrid上
                    MoveSteelControlToRow(i, MGridSteel, arrSteelControl)
                End If
            Next
        Catch UnShow
        End Try
    End Sub


    ''' <summary>
    ''' 将钢筋表格中的钢筋信息解析到对应的钢筋信息控件中,并根据钢筋表格情况移动该控件到合适位置上
    ''' </summary>
    ''' <param name="Row">钢筋表格的行数</param>
    ''' <remarks></remarks>
    Private Function MoveSteelControlToRow(ByVal row As Integer, ByVal MGridSteel As AxMSHierarchicalFlexGridLib.AxMSHFlexGrid, ByRef arrSteelControl As Hashtable) As Boolean
        Dim lngCurRow As Integer    '钢筋表格中的当前行
        Dim UnSetSteel As Exception
        Try
            ' Maps a pool key to a grid row. With TopRow = 4, key 2 gives row 4 and key 5 gives
            ' row 7, so the pool follows vertical scrolling.
            lngCurRow = MGridSteel.TopRow + row - MGridRowFixed '得到当前行数
            ' If the row's data cannot be loaded, the control is left cleared and hidden and is
            ' not moved.
            If Not SetSteelControlData(CType(arrSteelControl.Item(row), SteelProject.SteelControl), lngCurRow, MGridSteel) Then '将钢筋数据设置到对应的钢筋数据控件中
                Return False
            End If
            ' The control is always placed over the shape-code cell of its row.
            MoveObject(CType(arrSteelControl.Item(row), SteelProject.SteelControl), lngCurRow, SteelCodeCol, MGridSteel)
            Return True
        Catch UnSetSteel
            Return False
        End Try
    End Function

    ''' <summary>
    ''' 将钢筋数据设置到钢筋数据控件中
    ''' </summary>
    ''' <param name="SteelControl">钢筋控件</param>
    ''' <param name="lRow">钢筋表格中的行数</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SetSteelControlData(ByRef SteelControl As SteelProject.SteelControl, ByVal lRow As Long, ByRef MGridSteel As AxMSHierarchicalFlexGridLib.AxMSHFlexGrid) As Boolean
        Dim bytType As Byte
        Dim sCode As String
        Dim iGrade As Integer
        Dim singDia As Single
        Dim iNum As Integer
        Dim l1 As Long
        Dim l2 As Long
        Dim l3 As Long
        Dim l4 As Long
        Dim l5 As Long
        Dim l6 As Long
        Dim l7 As Long
        Dim l8 As Long
        Dim l9 As Long
        Dim ex As Exception
        Try
            ' Clearing and hiding before any reads means a row that fails below leaves the control
            ' empty and hidden rather than showing stale data.
            SteelControl.Clear()
            SteelControl.Hide()
            '钢筋形状代码
            sCode = MGridSteel.get_TextMatrix(lRow, SteelCodeCol)
            '钢筋等级
            iGrade = iGetSteelGradeInt(MGridSteel.get_TextMatrix(lRow, SteelGradeCol))
            '钢筋根数
            iNum = MGridSteel.get_TextMatrix(lRow, SteelNumCol)
            '钢筋直径
            singDia = MGridSteel.get_TextMatrix(lRow, SteelDiaCol)
            '钢筋类型
            bytType = iGetSteelTypeInt(MGridSteel.get_TextMatrix((lRow), SteelTypeCol))
            '各边长度
            l1 = MGridSteel.get_TextMatrix(lRow, L1Col)
            l2 = MGridSteel.get_TextMatrix(lRow, L2Col)
            l3 = MGridSteel.get_TextMatrix(lRow, L3Col)
            l4 = MGridSteel.get_TextMatrix(lRow, L4Col)
            l5 = MGridSteel.get_TextMatrix(lRow, L5Col)
            l6 = MGridSteel.get_TextMatrix(lRow, L6Col)
            l7 = MGridSteel.get_TextMatrix(lRow, L7Col)
            l8 = MGridSteel.get_TextMatrix(lRow, L8Col)
            l9 = MGridSteel.get_TextMatrix(lRow, L9Col)
            '若钢筋代码为无效则返回假
            If SteelControl.blnCheckSteelCode(sCode) = False Then
                Return False
            End If
            '对可改但有默认值的量进行默认量赋值
            If Not IsNumeric(iGrade) Then '若钢筋等级为非数字量，则配置为默认钢筋，B型
                ' The IsNumeric tests here act on values already converted to numeric types.
                iGrade = 2 '设置为B型
            End If
            If Not IsNumeric(singDia) Then '若钢筋直径为非数字量，则配置为默认钢筋，20mm
                singDia = 20 '设置为20mm
            End If
            If Not IsNumeric(bytType) Then
                bytType = 1    '默认钢筋类型为主筋
            End If
            '赋值
            With SteelControl.CSteel
                ' Loads code, count, grade and diameter through SetSteelInfoData with the standard
                ' picture type, then sets the type byte and the nine side lengths by key "L1" to
                ' "L9".
                .SetSteelInfoData(sCode, SteelProject.eSteel.eStandardSteel, iNum, iGrade, singDia)
                .byeType = bytType '钢筋类型
                .lLs.Item("L1") = l1
                .lLs.Item("L2") = l2
                .lLs.Item("L3") = l3
                .lLs.Item("L4") = l4
                .lLs.Item("L5") = l5
                .lLs.Item("L6") = l6
                .lLs.Item("L7") = l7
                .lLs.Item("L8") = l8
                .lLs.Item("L9") = l9
            End With
            ' Refresh only runs after all values are set; the control stays hidden until
            ' MoveObject shows it.
            SteelControl.Refresh() '刷新控件
            Return True
        Catch ex
            Return False
        End Try
    End Function


    ''' <summary>
    ''' 取得钢筋信息表格中可见行行数
    ''' </summary>
    ''' <param name="MGrid">钢筋表格 </param>
    ''' <returns>返回可见行行数</returns>
    ''' <remarks></remarks>
    Public Function GetMGridShowRowNum(ByRef MGrid As AxMSHierarchicalFlexGridLib.AxMSHFlexGrid) As Integer
        Dim FixedHeight As Integer '固定行的高度
        Dim i As Integer '行序号
        Dim row As Integer
        Dim ShowHeight As Integer '可显示的高度
        Dim ShowRowNum As Integer '能够显示的行数
        Dim freeheight As Integer '底部空白的高度
        FixedHeight = 0
        ' Adds up the heights of the fixed header rows so they can be taken off the available
        ' height.
        For row = 0 To MGrid.FixedRows - 1
            FixedHeight = FixedHeight + MGrid.get_RowHeight(row)
        Next
        i = MGrid.TopRow
        ShowRowNum = 0
        ' The control's Height is multiplied by 15 to compare it against row heights in twips.
        ' freeheight is never assigned and stays 0 here.
        ShowHeight = (MGrid.Height) * 15 - FixedHeight - freeheight
        ' Counts rows from TopRow while the remaining height is strictly greater than the next
        ' row's height, so a partly visible last row is not counted. Example: 4500 available,
        ' minus 480 of header, leaves 4020. With 780-high rows this counts 5 and ends with 120
        ' left. The loop also stops at the last grid row.
        While ShowHeight > MGrid.get_RowHeight(i)
            ShowHeight = ShowHeight - MGrid.get_RowHeight(i)
            ShowRowNum = ShowRowNum + 1
            i = i + 1
            If i >= MGrid.Rows Then
                Exit While
            End If
        End While
        GetMGridShowRowNum = ShowRowNum
    End Function

    ''' <summary>
    ''' 根据int的钢筋等级得到字符的等级
    ''' </summary>
    ''' <param name="iGrade">钢筋等级：1:A; 2:B; 3:C; 4:D; </param>
    ''' <remarks></remarks>
    Private Function sGetSteelGradeStr(ByVal iGrade As Integer) As String
        ' Grades 1 to 4 map to "A" to "D". Anything else falls through to "A".
        Select Case iGrade
            Case 1
                Return "A"
            Case 2
                Return "B"
            Case 3
                Return "C"
            Case 4
                Return "D"
        End Select
        Return "A"
    End Function

    ''' <summary>
    ''' 根据将钢筋等级字符转换成Int型等级
    ''' </summary>
    ''' <param name="sType">钢筋类型：A; B; C; D;</param>
    ''' <returns> 1:A; 2:B; 3:C; 4:D;</returns>
    ''' <remarks></remarks>
    Public Function iGetSteelGradeInt(ByVal sType As String) As Integer
        ' Trimmed and upper-cased, so " b" gives 2. Unknown text, including a blank cell, gives 2
        ' ("B"). The default here differs from sGetSteelGradeStr's fallback of "A".
        Select Case sType.ToUpper.Trim
            Case "A"
                Return 1
            Case "B"
                Return 2
            Case "C"
                Return 3
            Case "D"
                Return 4
        End Select
        Return 2
    End Function

    ''' <summary>
    ''' 根据钢筋类型代码得到钢筋类型字符串
    ''' </summary>
    ''' <param name="byeType">钢筋类型代码 0:箍筋 1:主筋 2:拉筋 3:吊筋</param>
    ''' <returns>字符串类型</returns>
    ''' <remarks></remarks>
    Public Function sGetSteelTypeStr(ByVal byeType As Byte) As String
        ' Codes 0 to 3 map to the four type names. Any other code falls through to the code-1
        ' name, which iGetSteelTypeInt maps back to 1, so codes 0 to 3 round-trip unchanged.
        Select Case byeType
            Case 0 '箍筋
                Return "箍筋"
            Case 1 '主筋
                Return "主筋"
            Case 2 '拉筋
                Return "拉筋"
            Case 3 '吊筋
                Return "吊筋"
        End Select
        Return "主筋"
    End Function


    ''' <summary>
    ''' 将钢筋类型字符串转化为钢筋类型枚举
    ''' </summary>
    ''' <param name="sType">钢筋类型字符串</param>
    ''' <returns>钢筋类型代码 0:箍筋 1:主筋 2:拉筋 3:吊筋</returns>
    ''' <remarks></remarks>
    Public Function iGetSteelTypeInt(ByVal sType As String) As Integer
        ' Only trims, with no case folding. Text that matches none of the four names gives 1, the
        ' same default sGetSteelTypeStr uses for unknown codes.
        Select Case sType.Trim
            Case "箍筋"
                Return 0
            Case "主筋"
                Return 1
            Case "拉筋"
                Return 2
            Case "吊筋"
                Return 3
        End Select
        Return 1
    End Function


    '对对象的移动处理
    Public Sub MoveObject(ByRef obj As Object, ByVal lrow As Long, ByVal lcol As Long, ByRef MGrid As AxMSHierarchicalFlexGridLib.AxMSHFlexGrid)
        Dim k As Integer
        Dim c As Integer
        '判定对谁进行处理
        k = IIf(obj.GetType() Is GetType(TextBox), SteelPosCol, L9Col)
        c = SteelPosCol
        ' Cell positions from get_ColPos and get_RowPos are divided by 14.8 and offset by the
        ' grid's own Left and Top, so the control lands over the given cell in the grid's parent.
        obj.Left = MGrid.Left + MGrid.get_ColPos(lcol) / 14.8 '控件左边调整
        obj.Top = MGrid.Top + MGrid.get_RowPos(lrow) / 14.8   '控件上边调整
        ' Width and height are cell size divided by k and c. For the shape-code cell, 2080 / 15
        ' gives about 139 wide, and a 780-high row / 16 gives about 49 high.
        obj.Width = MGrid.get_ColWidth(lcol) / k    '控件宽度调整
        obj.Height = MGrid.get_RowHeight(lrow) / c   '控件高度调整
        ' Takes CellBackColor, the back colour of the grid's current cell, not necessarily the
        ' cell the control is moved to.
        obj.BackColor = MGrid.CellBackColor

        MGrid.Visible = True
        ' Each moved control takes focus in turn. When MoveSteelControlToMGrid finishes, the
        ' highest-keyed control it placed keeps the focus.
        obj.Show()
        obj.Focus()
    End Sub

End Class

Namespace Global.SteelProject
    ''' <summary>
    ''' Picture type of a SteelControl's bar (SetSteelInfoData's bytStelPicType): the standard
    ''' picture, which the other callers pass as 2.
    ''' </summary>
    Public Enum eSteel As Byte
        ''' <summary>
        ''' SetSteelControlData passes this value as the picture type for every bar it loads from
        ''' the grid.
        ''' </summary>
        eStandardSteel = 2
    End Enum
End Namespace
