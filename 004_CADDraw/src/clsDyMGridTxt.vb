' Builds and edits a two-column property grid for one dynamic text object on a C1FlexGrid, with
' labels in column 1 and editable values in column 2. SetMGridHead lays out the fixed rows, and
' InitMGrid calls it before copying the object's fields into the value column. cfg_DyTxtEdit_After
' handles an edited cell by passing it to blnCheckDynamicData, which validates it and writes
' accepted values back onto the object. All methods share the row fields, so a row moved in the
' layout is moved for both loading and validation.
Imports ClassGraphics
Imports ClassGraphics.ClassGraphics

Public Class clsDyMGridTxt
    ''' <summary>
    ''' These are the grid rows of each property, with row 0 as the header. The type row is the last
    ''' one, so the row count of 7 is derived from it.
    ''' </summary>
    Private iNameRow As Integer = 1, iIndexRow As Integer = 2, iContextRow As Integer = 3, iDubegTextRow As Integer = 4, iContextHelpRow As Integer = 5, iContextTypeRow As Integer = 6
    Public Sub SetMGridHead(ByRef cfg_DyTxtEdit As C1.Win.C1FlexGrid.C1FlexGrid)
        '设置网格的大小和格式(标准1)
        cfg_DyTxtEdit.Clear(C1.Win.C1FlexGrid.ClearFlags.All)
        cfg_DyTxtEdit.Rows.Count = iContextTypeRow + 1
        cfg_DyTxtEdit.Cols.Count = 3
        cfg_DyTxtEdit.Cols(0).Width = 10
        cfg_DyTxtEdit.Cols(1).Width = 50
        cfg_DyTxtEdit.Cols(2).Width = 500

        cfg_DyTxtEdit.Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
        cfg_DyTxtEdit.Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter

        ' Column 1 holds only labels, so only the values in column 2 can be typed over.
        cfg_DyTxtEdit.Cols(1).AllowEditing = False
        cfg_DyTxtEdit.Cols(2).AllowEditing = True

        '添加标题
        cfg_DyTxtEdit.SetData(0, 1, "属性")
        cfg_DyTxtEdit.SetData(0, 2, "值")

        '添加标题
        cfg_DyTxtEdit.SetData(iNameRow, 1, "名称")
        cfg_DyTxtEdit.SetData(iIndexRow, 1, "索引")
        cfg_DyTxtEdit.SetData(iContextRow, 1, "文本内容")
        cfg_DyTxtEdit.SetData(iDubegTextRow, 1, "调试内容")
        ' The debug row is loaded and validated like the others but is kept hidden by its zero
        ' height.
        cfg_DyTxtEdit.Rows(iDubegTextRow).Height = 0
        cfg_DyTxtEdit.SetData(iContextTypeRow, 1, "文本类型")
        cfg_DyTxtEdit.SetData(iContextHelpRow, 1, "帮助信息")

        Dim cStyleTmp As C1.Win.C1FlexGrid.CellStyle = Nothing
        ' The type cell gets its own style, so its drop-down list applies to that cell alone. The
        ' list starts with an empty entry, which iGetContextType maps to 0.
        Dim cr As C1.Win.C1FlexGrid.CellRange = cfg_DyTxtEdit.GetCellRange(iContextTypeRow, 2, iContextTypeRow, 2)
        cStyleTmp = cfg_DyTxtEdit.Styles.Add("String")
        cr.Style = cStyleTmp
        cr.Style.ComboList = "|通用类型|数字公式|钢筋数据"
    End Sub
    '输入：动态文本clsDyTxt
    Public Sub InitMGrid(ByRef cfg_DyTxtEdit As C1.Win.C1FlexGrid.C1FlexGrid, ByRef clsDyTxt As CDynamicText)
        '设置网格的大小和格式(标准1)
        SetMGridHead(cfg_DyTxtEdit)

        '写入值
        If clsDyTxt Is Nothing Then
            ' With no object, the grid keeps its labels and blank values.
            Exit Sub
        End If
        '名称
        cfg_DyTxtEdit.SetData(iNameRow, 2, clsDyTxt.sName)
        '索引
        cfg_DyTxtEdit.SetData(iIndexRow, 2, clsDyTxt.Index)
        '文本内容
        cfg_DyTxtEdit.SetData(iContextRow, 2, clsDyTxt.Content)
        '调试内容
        cfg_DyTxtEdit.SetData(iDubegTextRow, 2, clsDyTxt.sDebugText)
        '文本类型()
        cfg_DyTxtEdit.SetData(iContextTypeRow, 2, sGetContextType(clsDyTxt.iType))
        '帮助信息
        cfg_DyTxtEdit.SetData(iContextHelpRow, 2, clsDyTxt.ContentHelp)

    End Sub
    '修改文本内容
    Public Sub cfg_DyTxtEdit_After(ByVal oCad As CAD, ByVal CurSelDynamicTxt As ClassGraphics.ClassGraphics.CDynamicText, ByVal cfg_DyTxtEdit As C1.Win.C1FlexGrid.C1FlexGrid)
        ' Appending an empty string turns a Nothing cell into "", so the upper-casing below cannot
        ' fail.
        Dim sData As String = cfg_DyTxtEdit.GetData(cfg_DyTxtEdit.Row, cfg_DyTxtEdit.Col) & ""
        If sData Is Nothing Then sData = ""
        sData = sData.ToUpper()
        ' sData is passed by reference and comes back trimmed and upper-cased, and clamped for the
        ' index row, so the cell is rewritten with the value actually stored. A rejected edit is
        ' not written back here.
        If blnCheckDynamicData(oCad, CurSelDynamicTxt, cfg_DyTxtEdit.Row, sData) Then
            cfg_DyTxtEdit.SetData(cfg_DyTxtEdit.Row, cfg_DyTxtEdit.Col, sData)
        End If
    End Sub

    '检查输入动态数据的合法性
    Private Function blnCheckDynamicData(ByRef Cad1 As CAD, ByRef CurSelDynamicTxt As CDynamicText, ByVal row As Integer, ByRef sData As String) As Boolean
        ' Validates the edit for the given grid row and, if it passes, applies it straight to the
        ' selected object. Every False return comes after an error box and before any assignment.
        Dim i As Integer, index As Integer, iDynamicTextLen As Integer
        Dim DynamicTxts() As CDynamicText = Nothing, DynamicTxt() As CDynamicText = Nothing
        Dim iCurIndex As Integer, iMinIndex As Integer, iMaxIndex As Integer, iMoveFlg As Integer

        sData = sData.Trim.ToUpper
        Select Case row
            '名称
            Case iNameRow
                ' A name must be non-empty, unique among all dynamic texts except the selected one
                ' (compared by reference), not numeric, and made only of letters and digits. For
                ' example, "A1" passes, while "12" and "A-1" fail.
                DynamicTxts = Cad1.GetAllDynamicText()
                If sData.Length <= 0 Then
                    MsgBox("名字不能为空", MsgBoxStyle.Critical, "错误")
                    Return False
                End If
                If Not DynamicTxts Is Nothing Then
                    iDynamicTextLen = DynamicTxts.GetLength(0)
                    For i = 0 To iDynamicTextLen - 1
                        If sData = DynamicTxts(i).sName And Not CurSelDynamicTxt Is DynamicTxts(i) Then
                            MsgBox("库中不能出现相同名称的动态文本", MsgBoxStyle.Critical, "错误")
                            Return False
                        End If
                    Next
                End If
                If IsNumeric(sData) Then
                    MsgBox("名字不能为数字", MsgBoxStyle.Critical, "错误")
                    Return False
                End If
                ' Char.IsLetterOrDigit also accepts non-Latin letters such as Chinese characters.
                For i = 0 To sData.Length - 1
                    If Not Char.IsLetterOrDigit(sData.Chars(i)) Then
                        MsgBox("出现非法字符，名字必须以数字跟字母组成.", MsgBoxStyle.Critical, "错误")
                        Return False
                    End If
                Next
                CurSelDynamicTxt.sName = sData
                '索引
            Case iIndexRow
                If Not IsNumeric(sData) Then
                    MsgBox("动态文本的编辑索引数据必须为整数", MsgBoxStyle.Critical, "错误")
                    Return False
                End If
                ' The number is clamped into the range 0 to count-1, so with 5 texts an input of 9
                ' becomes 4 and -3 becomes 0. With no texts at all, the edit is rejected.
                index = CInt(sData)
                DynamicTxts = Cad1.GetAllDynamicText()
                If Not DynamicTxts Is Nothing Then
                    iDynamicTextLen = DynamicTxts.GetLength(0) - 1
                    index = IIf(iDynamicTextLen < index, iDynamicTextLen, index)
                    index = IIf(0 > index, 0, index)
                Else
                    Return False
                End If
                sData = index
                ' After sorting with SortDynamicTxtIndex, iCurIndex is the selected text's
                ' position. Each other text between the old and new positions shifts its Index by
                ' one toward the vacated slot.
                System.Array.Sort(DynamicTxts, New ClassGraphics.ClassGraphics.SortDynamicTxtIndex)
                iCurIndex = Array.IndexOf(DynamicTxts, CurSelDynamicTxt)
                iMinIndex = IIf(iCurIndex < index, iCurIndex, index)
                iMaxIndex = IIf(iCurIndex > index, iCurIndex, index)
                ' Moving from 1 to 3 gives -1, so the texts at 2 and 3 drop by one and the
                ' selected text takes 3. Moving from 3 to 1 gives +1, so the texts at 1 and 2 rise
                ' by one. An unchanged position only reassigns the selected text's own index.
                iMoveFlg = IIf(iCurIndex < index, -1, 1)
                For i = iMinIndex To iMaxIndex
                    If Not CurSelDynamicTxt Is DynamicTxts(i) Then
                        DynamicTxts(i).Index = DynamicTxts(i).Index + iMoveFlg
                    End If
                    If i = index Then
                        CurSelDynamicTxt.Index = index
                    End If
                Next
            Case iContextRow
                If sData.Trim.Length = 0 Then
                    MsgBox("动态文本不能为空", MsgBoxStyle.Critical, "错误")
                    Return False
                End If
                CurSelDynamicTxt.Content = sData
                ' Only a content change redraws the board.
                Cad1.BoardRefresh()
            Case iDubegTextRow
                ' An empty debug text falls back to the current name.
                CurSelDynamicTxt.sDebugText = IIf(sData = "", CurSelDynamicTxt.sName, sData)
            Case iContextHelpRow
                CurSelDynamicTxt.ContentHelp = sData
            Case iContextTypeRow
                ' Unknown labels, including the empty combo entry, become type 0.
                CurSelDynamicTxt.iType = iGetContextType(sData)
        End Select
        Return True
    End Function
    '获得文本类型的文字说明
    Private Function sGetContextType(ByVal iType As Integer) As String
        '0：完全自由的文本、1：可为数学公式或计算、2：num-diameter（钢筋数据）
        Select Case iType
            ' Any number other than 1 or 2 shows with the same label as 0, so passing such a value
            ' through the grid turns it into 0.
            Case 0
                Return "通用类型"
            Case 1
                Return "数字公式"
            Case 2
                Return "钢筋数据"
            Case Else
                Return "通用类型"
        End Select
    End Function
    '获得文本类型字符串
    Private Function iGetContextType(ByVal sType As String) As Integer
        ' This is the inverse of sGetContextType. Matching is exact, so these labels must equal
        ' the combo list entries.
        Select Case sType
            Case "通用类型"
                Return 0
            Case "数字公式"
                Return 1
            Case "钢筋数据"
                Return 2
            Case Else
                Return 0
        End Select
    End Function
End Class
