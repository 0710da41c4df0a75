' Sets up a C1FlexGrid for three kinds of span tables and fills it from span lists. Each Set
' method saves the grid's current cell and rebuilds the layout through the matching Infor method,
' which clears everything. It then sorts the list in place, writes one row per item with the
' item's number in the row's UserData, appends one blank row for new input, and restores the saved
' cell. All three layouts share the same column indices, so the value is always in column 1 and
' the count in column 2.
Option Strict Off
Option Explicit On


''' <summary>
''' Holds no state: every method works only on the grid passed in, so one instance can serve several
''' grids.
''' </summary>
<Serializable()> Public Class cls_FGridZhouSpan
    '列的定义
    Public Const NoCol As Integer = 0
    Public Const SpanWCol As Integer = 1
    Public Const SpanNumCol As Integer = 2

    ''' <summary>
    ''' Cols.Count is set from this, so it must match the number of column index constants above.
    ''' </summary>
    Public Const TotalColNum As Integer = 3
    Public Const UnitColW As Integer = 20
    Public Const RowH As Integer = 20

    Public Sub New()
    End Sub

    Public Sub InforCFG(ByRef cfg As C1.Win.C1FlexGrid.C1FlexGrid)
        '1-直线轴距设置
        With cfg
            ' Painting is suspended while the grid is cleared and rebuilt, then turned back on at
            ' the end so the control repaints once.
            .Redraw = False
            .Clear(C1.Win.C1FlexGrid.ClearFlags.All)
            .Tree.Column = 1
            ' Only the header row is left, so the Set methods start filling at row Rows.Fixed,
            ' which is 1.
            .Rows.Count = 1
            .Rows.Fixed = 1

            .Cols.Count = TotalColNum

            '序号
            .Row = 0
            .Rows(0).Height = RowH
            .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
            .AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None

            .Cols(NoCol).Caption = "№"
            .Cols(NoCol).Width = UnitColW
            .Cols(NoCol).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(NoCol).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter


            .Cols(SpanWCol).Caption = "轴距"
            .Cols(SpanWCol).Width = 100
            .Cols(SpanWCol).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(SpanWCol).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            ' The leading pipe makes the drop-down editable, so a width outside these presets can
            ' still be typed, and the Int32 DataType below keeps the cell an integer.
            .Cols(SpanWCol).ComboList = "|300|600|750|900|1200|1500|1800|2100|2400|2700|3000|3300|3600|3900|4200|4500|4800|5100|5400|5700|6000|6300|"
            .Cols(SpanWCol).DataType = GetType(System.Int32)
            .Cols(SpanWCol).AllowEditing = True


            .Cols(SpanNumCol).Caption = "跨数"
            .Cols(SpanNumCol).Width = 40
            .Cols(SpanNumCol).ComboList = "|1|2|3|4|5|6|7|8|9|10|11|12|13|14|15|"
            .Cols(SpanNumCol).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(SpanNumCol).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            .Cols(SpanNumCol).DataType = GetType(System.Int32)
            .Cols(SpanNumCol).AllowEditing = True

            .Redraw = True
        End With

    End Sub
    ''' <summary>
    ''' Rebuilds the grid from arrZSpan. The sort reorders the caller's ArrayList in place.
    ''' </summary>
    Public Sub SetZhouSpanData(ByRef cfg As C1.Win.C1FlexGrid.C1FlexGrid, ByRef arrZSpan As ArrayList)
        Dim iTableRow As Integer
        Dim zs As cls_ZhouSpan
        '--记录当前位置
        Dim iRow As Integer = cfg.Row
        Dim iCol As Integer = cfg.Col

        InforCFG(cfg)

        arrZSpan.Sort(New clsZhouSpanSortDrop)


        With cfg
            iTableRow = .Rows.Fixed
            For Each zs In arrZSpan
                '如果没有空行，添加一行
                If .Rows.Count <= iTableRow + .Rows.Fixed Then
                    .Rows.InsertNode(.Rows.Count, 0)
                End If
                ' UserData keeps the record's iSpanNo on the row, because the No column shows only
                ' the row position.
                .Rows(iTableRow).UserData = zs.iSpanNo
                ' The final False stores values without coercing them to the column DataType, and
                ' the No column receives the row index as text.
                .SetData(iTableRow, NoCol, iTableRow.ToString, False)
                .SetData(iTableRow, SpanWCol, zs.iSpanWidth, False)
                .SetData(iTableRow, SpanNumCol, zs.iSpanNum, False)

                iTableRow += 1
            Next

            '添加空行
            .Rows.InsertNode(.Rows.Count, 0)

        End With

        ' The saved row is reused only if it still exists. For example, saved row 6 with 3 items
        ' gives Rows.Count 5, so the cursor falls back to row 1. Row 1 always exists because the
        ' blank row is appended even for an empty list.
        If cfg.Rows.Count > iRow Then
            cfg.Row = iRow
        Else
            cfg.Row = 1
        End If
        cfg.Col = iCol

    End Sub

    ''' <summary>
    ''' Same layout as InforCFG, except that column 1 takes a central angle from presets of 30 to
    ''' 360 in steps of 30 and column 2 a count from 1 to 10.
    ''' </summary>
    Public Sub InforArcJiaoDuCFG(ByRef cfg As C1.Win.C1FlexGrid.C1FlexGrid)
        '2-弧形轴距，角度设置
        With cfg
            .Redraw = False
            .Clear(C1.Win.C1FlexGrid.ClearFlags.All)
            .Tree.Column = 1
            .Rows.Count = 1
            .Rows.Fixed = 1

            .Cols.Count = TotalColNum

            '序号
            .Row = 0
            .Rows(0).Height = RowH
            .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
            .AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None


            .Cols(NoCol).Caption = "№"
            .Cols(NoCol).Width = UnitColW
            .Cols(NoCol).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(NoCol).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

            .Cols(SpanWCol).Caption = "圆心角"
            .Cols(SpanWCol).Width = 100
            .Cols(SpanWCol).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(SpanWCol).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            .Cols(SpanWCol).ComboList = "|30|60|90|120|150|180|210|240|270|300|330|360|"
            .Cols(SpanWCol).DataType = GetType(System.Int32)
            .Cols(SpanWCol).AllowEditing = True


            .Cols(SpanNumCol).Caption = "数目"
            .Cols(SpanNumCol).Width = 40
            .Cols(SpanNumCol).ComboList = "|1|2|3|4|5|6|7|8|9|10|"
            .Cols(SpanNumCol).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(SpanNumCol).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            .Cols(SpanNumCol).DataType = GetType(System.Int32)
            .Cols(SpanNumCol).AllowEditing = True


            .Redraw = True
        End With

    End Sub

    ''' <summary>
    ''' Depth layout uses the same width presets as the straight span table, but its count list
    ''' stops at 10 instead of 15.
    ''' </summary>
    Public Sub InforArcJinShenCFG(ByRef cfg As C1.Win.C1FlexGrid.C1FlexGrid)
        '3--弧形轴距，进深
        With cfg
            .Redraw = False
            .Clear(C1.Win.C1FlexGrid.ClearFlags.All)
            .Tree.Column = 1
            .Rows.Count = 1
            .Rows.Fixed = 1

            .Cols.Count = TotalColNum

            '序号
            .Row = 0
            .Rows(0).Height = RowH
            .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
            .AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None

            .Cols(NoCol).Caption = "№"
            .Cols(NoCol).Width = UnitColW
            .Cols(NoCol).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(NoCol).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter


            .Cols(SpanWCol).Caption = "进深"
            .Cols(SpanWCol).Width = 100
            .Cols(SpanWCol).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(SpanWCol).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            .Cols(SpanWCol).ComboList = "|300|600|750|900|1200|1500|1800|2100|2400|2700|3000|3300|3600|3900|4200|4500|4800|5100|5400|5700|6000|6300|"
            .Cols(SpanWCol).DataType = GetType(System.Int32)
            .Cols(SpanWCol).AllowEditing = True


            .Cols(SpanNumCol).Caption = "跨数"
            .Cols(SpanNumCol).Width = 40
            .Cols(SpanNumCol).ComboList = "|1|2|3|4|5|6|7|8|9|10|"

            .Cols(SpanNumCol).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(SpanNumCol).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            .Cols(SpanNumCol).DataType = GetType(System.Int32)
            .Cols(SpanNumCol).AllowEditing = True

            .Redraw = True
        End With

    End Sub
    ''' <summary>
    ''' Arc counterpart of SetZhouSpanData that reads iNo, iData and iNum from cls_ArcZhouSpan
    ''' items.
    ''' </summary>
    Public Sub SetArcZhouSpanData(ByRef cfg As C1.Win.C1FlexGrid.C1FlexGrid, ByRef arrZSpan As ArrayList, ByVal iType As Integer)
        Dim iTableRow As Integer
        Dim zs As cls_ArcZhouSpan
        '--记录当前位置
        Dim iRow As Integer = cfg.Row
        Dim iCol As Integer = cfg.Col

        ' iType 0 selects the angle layout and 1 the depth layout. Any other value skips
        ' configuration, so the current columns and rows stay, items overwrite from row 1 down,
        ' and no row is removed.
        If iType = 0 Then
            InforArcJiaoDuCFG(cfg)
        ElseIf iType = 1 Then
            InforArcJinShenCFG(cfg)
        End If
        arrZSpan.Sort(New clsArcZhouSpanSortDrop)

        With cfg
            iTableRow = .Rows.Fixed
            For Each zs In arrZSpan
                '如果没有空行，添加一行
                If .Rows.Count <= iTableRow + .Rows.Fixed Then
                    .Rows.InsertNode(.Rows.Count, 0)
                End If
                .Rows(iTableRow).UserData = zs.iNo
                .SetData(iTableRow, NoCol, iTableRow.ToString, False)
                .SetData(iTableRow, SpanWCol, zs.iData, False)
                .SetData(iTableRow, SpanNumCol, zs.iNum, False)

                iTableRow += 1
            Next

            '添加空行
            .Rows.InsertNode(.Rows.Count, 0)

        End With

        If cfg.Rows.Count > iRow Then
            cfg.Row = iRow
        Else
            cfg.Row = 1
        End If
        cfg.Col = iCol

    End Sub

End Class
