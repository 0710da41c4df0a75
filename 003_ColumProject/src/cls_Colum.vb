' Holds one column as a numbered set of spans in clsColumSpans and manages them as a group.
' Display and reinforcement settings set here are pushed into every span, and the blnXxxEqual
' checks report whether all spans agree with span 1, so an editor can show one shared value for
' many spans. DeleColumSpans and CopyColumSpan remove or insert spans while keeping the keys a run
' from 1 to the inherited iSpanNos. They also renumber each span's iSpanNo and patch the joint
' values between neighbouring spans. DrawColumPic chains each span's returned drawing position
' into the next span. CountColumSteel and CountCornerSteel fill the inherited clsColumSteel list;
' the first asks each span for its own bars while a wait form shows progress.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports SteelProject

Public Class cls_Colum
    Inherits cls_ParentColum

    '柱跨数据，以hashtable表示
    Public clsColumSpans As Hashtable = New Hashtable
    ''' <summary>
    ''' Stored at one tenth of the value sngDrawScale exposes, so the default 0.1 reads back as 1
    ''' through the property.
    ''' </summary>
    Private DrawScale As Single = 0.1
    Private DrawDefault As Boolean

#Region "显示属性设置"
    ''' <summary>
    ''' Holds the result of the last ArrListGetHookEqual call that ran without an exception: the
    ''' hook types every span has in common.
    ''' </summary>
    Public ArrHookEqual As ArrayList = New ArrayList
    '设置构件显示属性必须以编辑方式显示
    Private DaJieNum As Integer
    Private DaJieJianDis As Long
    Private CountBoardHook As Boolean

    ''' <summary>
    ''' Like the other setters below, this caches the value and writes it into each span present
    ''' now. Spans added later are not touched here, and CopySpan does not copy this flag, so a
    ''' copied span keeps its own value until this setter runs again.
    ''' </summary>
    Public Property blnCountBoardHook() As Boolean
        Get
            Return CountBoardHook
        End Get
        Set(ByVal value As Boolean)
            CountBoardHook = value
            Dim i As Object
            For Each i In clsColumSpans.Keys
                CType(clsColumSpans(i), cls_ColumSpan).blnCountBoardHook = value
            Next
        End Set
    End Property

    Private ShowHookSteel As Boolean
    Private ShowCornerSteel As Boolean
    Private ShowHSteel As Boolean
    Private ShowBSteel As Boolean
    Private ShowOtherSteel As Boolean

    ''' <summary>
    ''' The getter returns the cached field, not the spans' values, so the two can differ after one
    ''' span is edited directly. CopySpan copies all five show flags from its source span.
    ''' </summary>
    Public Property blnShowHooksteel() As Boolean
        Get
            Return ShowHookSteel
        End Get
        Set(ByVal value As Boolean)
            ShowHookSteel = value
            Dim i As Object
            For Each i In clsColumSpans.Keys
                CType(clsColumSpans(i), cls_ColumSpan).blnShowHookSteel = value
            Next
        End Set
    End Property
    Public Property blnShowCornerSteel() As Boolean
        Get
            Return ShowCornerSteel
        End Get
        Set(ByVal value As Boolean)
            ShowCornerSteel = value
            Dim i As Object
            For Each i In clsColumSpans.Keys
                CType(clsColumSpans(i), cls_ColumSpan).blnShowCornerSteel = value
            Next
        End Set
    End Property
    Public Property blnShowHSteel() As Boolean
        Get
            Return ShowHSteel
        End Get
        Set(ByVal value As Boolean)
            ShowHSteel = value
            Dim i As Object
            For Each i In clsColumSpans.Keys
                CType(clsColumSpans(i), cls_ColumSpan).blnShowHSteel = value
            Next
        End Set
    End Property
    Public Property blnShowBSteel() As Boolean
        Get
            Return ShowBSteel
        End Get
        Set(ByVal value As Boolean)
            ShowBSteel = value
            Dim i As Object
            For Each i In clsColumSpans.Keys
                CType(clsColumSpans(i), cls_ColumSpan).blnShowBSteel = value
            Next
        End Set
    End Property
    Public Property blnShowOtherSteel() As Boolean
        Get
            Return ShowOtherSteel
        End Get
        Set(ByVal value As Boolean)
            ShowOtherSteel = value
            Dim i As Object
            For Each i In clsColumSpans.Keys
                CType(clsColumSpans(i), cls_ColumSpan).blnShowOtherSteel = value
            Next
        End Set
    End Property
    ''' <summary>
    ''' Each span's flag is Xor-ed with span 1's, and any mismatch returns False at once. An empty
    ''' table skips the loop and returns True. A non-empty table without key 1 throws, because the
    ''' lookup yields Nothing. The later blnXxxEqual functions repeat this pattern for one property
    ''' each.
    ''' </summary>
    Public Function blnHookALLJMEqual() As Boolean
        '判断所有柱跨内部节点是否都锚入
        Dim i As Object
        For Each i In clsColumSpans.Keys
            If CType(clsColumSpans(i), cls_ColumSpan).blnHookAllJM Xor CType(clsColumSpans(1), cls_ColumSpan).blnHookAllJM Then
                Return False
            End If
        Next
        Return True
    End Function
    ''' <summary>
    ''' Same Xor test against span 1 for the per-span board hook flag, which can differ from the
    ''' cached CountBoardHook if spans were set one by one.
    ''' </summary>
    Public Function blnCountBoardHookEqual() As Boolean
        Dim i As Object
        For Each i In clsColumSpans.Keys
            If CType(clsColumSpans(i), cls_ColumSpan).blnCountBoardHook Xor CType(clsColumSpans(1), cls_ColumSpan).blnCountBoardHook Then
                Return False
            End If
        Next
        Return True
    End Function
    Public Property lDaJieJianDis() As Long
        Get
            Return DaJieJianDis
        End Get
        Set(ByVal value As Long)
            DaJieJianDis = value
            Dim i As Object
            For Each i In clsColumSpans.Keys
                CType(clsColumSpans(i), cls_ColumSpan).lDaJieJianDis = value
            Next
        End Set
    End Property

    ''' <summary>
    ''' Pushed into each span like the other settings. CopySpan copies lDaJieJianDis from its source
    ''' span but not this count.
    ''' </summary>
    Public Property iDaJieNum() As Integer
        Get
            Return DaJieNum
        End Get
        Set(ByVal value As Integer)
            DaJieNum = value
            Dim i As Object
            For Each i In clsColumSpans.Keys
                CType(clsColumSpans(i), cls_ColumSpan).iDaJieNum = value
            Next
        End Set
    End Property
    ''' <summary>
    ''' Setting 1 stores DrawScale 0.1 and passes 0.1 to each span, so the spans receive the
    ''' tenth-sized value, and reading returns 1 again. A negative value is ignored and changes
    ''' neither this class nor the spans; zero is accepted.
    ''' </summary>
    Public Property sngDrawScale() As Single  '用于构件步法以编辑方式实际显示
        Get
            Return (DrawScale * 10)
        End Get
        Set(ByVal value As Single)
            Dim i As Object
            If value >= 0 Then
                DrawScale = value / 10
                For Each i In clsColumSpans.Keys
                    CType(clsColumSpans(i), cls_ColumSpan).sngDrawScale = DrawScale
                Next
            End If
        End Set
    End Property
    ''' <summary>
    ''' Each span gets the field just stored, so all spans switch between default and scaled drawing
    ''' together.
    ''' </summary>
    Public Property blnDrawDefault() As Boolean  '用于构件步法以编辑方式实际显示
        Get
            Return DrawDefault
        End Get
        Set(ByVal value As Boolean)
            DrawDefault = value
            Dim i As Object
            For Each i In clsColumSpans.Keys
                CType(clsColumSpans(i), cls_ColumSpan).blnDrawDefault = DrawDefault
            Next
        End Set
    End Property
    ''' <summary>
    ''' Span 1 is the reference: lengths of 3000, 3000 and 2800 give False because 2800 differs from
    ''' span 1. The width, height, board and JM length checks below work the same way.
    ''' </summary>
    Public Function blnSpanLengEqual() As Boolean
        Dim i As Object
        For Each i In clsColumSpans.Keys
            If CType(clsColumSpans(i), cls_ColumSpan).lSpanLen <> CType(clsColumSpans(1), cls_ColumSpan).lSpanLen Then
                Return False
            End If
        Next
        Return True
    End Function
    Public Function blnHSteelEqual() As Boolean
        Dim i As Object
        For Each i In clsColumSpans.Keys
            If CType(clsColumSpans(i), cls_ColumSpan).sHSteel <> CType(clsColumSpans(1), cls_ColumSpan).sHSteel Then
                Return False
            End If
        Next
        Return True
    End Function
    Public Function blnBSteelEqual() As Boolean
        Dim i As Object
        For Each i In clsColumSpans.Keys
            If CType(clsColumSpans(i), cls_ColumSpan).sBSteel <> CType(clsColumSpans(1), cls_ColumSpan).sBSteel Then
                Return False
            End If
        Next
        Return True
    End Function
    Public Function blnCornerSteelEqual() As Boolean
        Dim i As Object
        For Each i In clsColumSpans.Keys
            If CType(clsColumSpans(i), cls_ColumSpan).sCornerSteel <> CType(clsColumSpans(1), cls_ColumSpan).sCornerSteel Then
                Return False
            End If
        Next
        Return True
    End Function
    Public Function blnOtherSteelEqual() As Boolean
        Dim i As Object
        For Each i In clsColumSpans.Keys
            If CType(clsColumSpans(i), cls_ColumSpan).sOtherSteel <> CType(clsColumSpans(1), cls_ColumSpan).sOtherSteel Then
                Return False
            End If
        Next
        Return True
    End Function
    Public Function blnSpanWEqual() As Boolean
        Dim i As Object
        For Each i In clsColumSpans.Keys
            If CType(clsColumSpans(i), cls_ColumSpan).lSpanW <> CType(clsColumSpans(1), cls_ColumSpan).lSpanW Then
                Return False
            End If
        Next
        Return True
    End Function
    Public Function blnSpanHEqual() As Boolean
        Dim i As Object
        For Each i In clsColumSpans.Keys
            If CType(clsColumSpans(i), cls_ColumSpan).lSpanH <> CType(clsColumSpans(1), cls_ColumSpan).lSpanH Then
                Return False
            End If
        Next
        Return True
    End Function
    Public Function blnTBoardHEqual() As Boolean
        Dim i As Object
        For Each i In clsColumSpans.Keys
            If CType(clsColumSpans(i), cls_ColumSpan).lTopBoardH <> CType(clsColumSpans(1), cls_ColumSpan).lTopBoardH Then
                Return False
            End If
        Next
        Return True
    End Function
    Public Function blnDBoardHEqual() As Boolean
        Dim i As Object
        For Each i In clsColumSpans.Keys
            If CType(clsColumSpans(i), cls_ColumSpan).lDownBoardH <> CType(clsColumSpans(1), cls_ColumSpan).lDownBoardH Then
                Return False
            End If
        Next
        Return True
    End Function
    Public Function blnTopJMLenEqual() As Boolean
        Dim i As Object
        For Each i In clsColumSpans.Keys
            If CType(clsColumSpans(i), cls_ColumSpan).lTopHookJMLen <> CType(clsColumSpans(1), cls_ColumSpan).lTopHookJMLen Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Unlike its neighbours, this compares each span's top node type with its own bottom node
    ''' type, not with span 1. Spans with types (1,1) and (4,4) still give True, while a single span
    ''' with (4,1) gives False.
    ''' </summary>
    Public Function blnNodeTypeEqual() As Boolean
        Dim i As Object
        For Each i In clsColumSpans.Keys
            If CType(clsColumSpans(i), cls_ColumSpan).iTopNodeType <> CType(clsColumSpans(i), cls_ColumSpan).iDownNodeType Then
                Return False
            End If
        Next
        Return True
    End Function

    Public Function blnDownJMLenEqual() As Boolean
        Dim i As Object
        For Each i In clsColumSpans.Keys
            If CType(clsColumSpans(i), cls_ColumSpan).lDownHookJMLen <> CType(clsColumSpans(1), cls_ColumSpan).lDownHookJMLen Then
                Return False
            End If
        Next
        Return True
    End Function
    Public Function blnTopDaJieLenEqual() As Boolean
        Dim i As Object
        For Each i In clsColumSpans.Keys
            If CType(clsColumSpans(i), cls_ColumSpan).lTopDaJieLen <> CType(clsColumSpans(1), cls_ColumSpan).lTopDaJieLen Then
                Return False
            End If
        Next
        Return True
    End Function
    Public Function blnDownDaJieLenEqual() As Boolean
        Dim i As Object
        For Each i In clsColumSpans.Keys
            If CType(clsColumSpans(i), cls_ColumSpan).lDownDaJieLen <> CType(clsColumSpans(1), cls_ColumSpan).lDownDaJieLen Then
                Return False
            End If
        Next
        Return True
    End Function
    Public Function blnDownDaJieDisEqual() As Boolean
        Dim i As Object
        For Each i In clsColumSpans.Keys
            If CType(clsColumSpans(i), cls_ColumSpan).sDownDaJieDis <> CType(clsColumSpans(1), cls_ColumSpan).sDownDaJieDis Then
                Return False
            End If
        Next
        Return True
    End Function
    Public Function blnTopDaJieDisEqual() As Boolean
        Dim i As Object
        For Each i In clsColumSpans.Keys
            If CType(clsColumSpans(i), cls_ColumSpan).sTopDaJieDis <> CType(clsColumSpans(1), cls_ColumSpan).sTopDaJieDis Then
                Return False
            End If
        Next
        Return True
    End Function
    Public Function blnTDuanSteelEqual() As Boolean
        Dim i As Object
        For Each i In clsColumSpans.Keys
            If CType(clsColumSpans(i), cls_ColumSpan).sTDuanSteel <> CType(clsColumSpans(1), cls_ColumSpan).sTDuanSteel Then
                Return False
            End If
        Next
        Return True
    End Function
    Public Function blnDDuanSteelEqual() As Boolean
        Dim i As Object
        For Each i In clsColumSpans.Keys
            If CType(clsColumSpans(i), cls_ColumSpan).sBDuanSteel <> CType(clsColumSpans(1), cls_ColumSpan).sBDuanSteel Then
                Return False
            End If
        Next
        Return True
    End Function
    Public Function blnADuanSteelEqual() As Boolean
        Dim i As Object
        For Each i In clsColumSpans.Keys
            If CType(clsColumSpans(i), cls_ColumSpan).sADuanSteel <> CType(clsColumSpans(1), cls_ColumSpan).sADuanSteel Then
                Return False
            End If
        Next
        Return True
    End Function

    Public Function blnHookLibNameEqual() As Boolean
        Dim i As Object
        For Each i In clsColumSpans.Keys
            If CType(clsColumSpans(i), cls_ColumSpan).sHookLibName <> CType(clsColumSpans(1), cls_ColumSpan).sHookLibName Then
                Return False
            End If
        Next
        Return True
    End Function
    ''' <summary>
    ''' A span that lacks the key sDyName fails just like one whose stored text differs. True
    ''' therefore means every span holds sDyName with exactly sDyData; an empty table gives True.
    ''' </summary>
    Public Function blnHookDyDataEqual(ByVal sDyName As String, ByVal sDyData As String) As Boolean
        Dim c As cls_ColumSpan
        Dim i As Object
        Dim sdata As String
        For Each i In clsColumSpans.Keys
            c = clsColumSpans(i)
            If c.arrDyData.Contains(sDyName) Then
                sdata = c.arrDyData(sDyName)
                If sdata <> sDyData Then
                    Return False
                End If
            Else
                Return False
            End If
        Next
        Return True
    End Function
#End Region
    ''' <summary>
    ''' For each span, GetSteelTypeNum splits the corner bar text into entries in arrList, and
    ''' GetSteelGsDjZj turns each entry into igs, iGrade and isNum. Bars are appended to the
    ''' inherited clsColumSteel without clearing it; only CountColumSteel clears that list.
    ''' </summary>
    Public Function CountCornerSteel()
        Dim s As cls_ColumSpan
        Dim sSteel As cls_Steel
        Dim i
        Dim igs As Integer = 0
        Dim iGrade As Integer = 0
        Dim isNum As Integer = 0
        Dim psAH As Long = 0
        Dim psBH As Long = 0
        Dim sngDia As Long = 0
        Dim arrList As ArrayList = New ArrayList
        Dim sSteelDia As String = ""
        sSteel = New cls_Steel

        For Each i In clsColumSpans.Keys
            s = clsColumSpans(i)
            If GetSteelTypeNum(s.sCornerSteel, arrList) Then
                For Each sSteelDia In arrList
                    If GetSteelGsDjZj(sSteelDia, igs, iGrade, isNum) Then
                        ' Only spans with node type 1 at both ends produce bars. igs goes into
                        ' iNum, iGrade into iGrade and isNum into sngDiameter, with fixed name,
                        ' type 1 and code "0001".
                        If s.iTopNodeType = 1 And s.iDownNodeType = 1 Then
                            sSteel.iGrade = iGrade
                            sSteel.iNum = igs
                            sSteel.sngDiameter = isNum
                            sSteel.sSteelName = "主筋"
                            sSteel.iSteelType = 1
                            sSteel.sSteelCode = "0001"
                        End If
                        ' A fresh cls_Steel is created after each Add because the list keeps
                        ' the reference; reusing one object would make every entry the same
                        ' instance. The entry is added only when both node types are 1, so
                        ' its fields are always set.
                        If s.iTopNodeType = 1 And s.iDownNodeType = 1 Then clsColumSteel.Add(sSteel)
                        sSteel = Nothing
                        sSteel = New cls_Steel
                    End If
                Next
            End If
        Next
    End Function


    ''' <summary>
    ''' Finds the hook types shared by every span, pairing duplicates one for one. blnComp marks a
    ''' hook that is already paired. Each hook e of span 1 must find an unmarked equal hook in every
    ''' span, span 1 included. Only when all spans succeed is e kept and its partners marked.
    ''' Example: span 1 holds A, A, B and span 2 holds A, B. The first A pairs in both spans; the
    ''' second A finds only itself in span 1 and nothing free in span 2; B pairs. The result is A,
    ''' B.
    ''' </summary>
    Function ArrListGetHookEqual() As ArrayList
        ArrListGetHookEqual = New ArrayList
        Dim arrB As ArrayList
        Dim i, j As Integer
        Dim a As Boolean
        Dim e As New cls_SteelHookType
        arrB = New ArrayList
        Dim p As cls_SteelHookType
        Try
            ' Flags are reset on every hook first, so marks left by an earlier call cannot block
            ' matches.
            For Each k As Object In Me.clsColumSpans.Keys
                For Each p In CType(Me.clsColumSpans(k), cls_ColumSpan).clsHook
                    p.blnComp = False
                Next
            Next
            For i = 1 To CType(Me.clsColumSpans(1), cls_ColumSpan).clsHook.Count
                e = CType(Me.clsColumSpans(1), cls_ColumSpan).clsHook.Item(i - 1)
                For Each k As Object In Me.clsColumSpans.Keys
                    a = False
                    For Each p In CType(Me.clsColumSpans(k), cls_ColumSpan).clsHook
                        ' Only the first unmarked hook that blnCompSteelTypeEqual accepts is taken
                        ' from each span. Marking waits until all spans have matched, so a failed
                        ' e leaves every hook free for the next e.
                        If e.blnCompSteelTypeEqual(p) And Not p.blnComp Then
                            a = True
                            arrB.Add(p)
                            Exit For
                        End If
                    Next
                    ' One span without a match ends the search for this e. The partial matches
                    ' left in arrB are discarded unmarked by the Clear below.
                    If Not a Then Exit For
                Next
                If a Then
                    ArrListGetHookEqual.Add(e)
                    For Each p In arrB
                        p.blnComp = True
                    Next
                End If
                arrB.Clear()
            Next
            ' The old list is cleared before the field points at the new one, so a caller still
            ' holding the previous ArrHookEqual sees it emptied. An exception in the loops returns
            ' Nothing and leaves ArrHookEqual as it was. This happens even for an empty table,
            ' since span 1 is read directly.
            Me.ArrHookEqual.Clear()
            Me.ArrHookEqual = ArrListGetHookEqual
            ArrListGetHookEqual = ArrListGetHookEqual
        Catch ex As Exception
            ArrListGetHookEqual = Nothing
        End Try
    End Function
    Public Function blnHookDisEqual() As Boolean
        Dim i As Object
        For Each i In clsColumSpans.Keys
            ' Both the hook spacing and the hook JM spacing must match span 1; Or evaluates both
            ' comparisons every time.
            If CType(clsColumSpans(i), cls_ColumSpan).lHookDis <> CType(clsColumSpans(1), cls_ColumSpan).lHookDis Or _
                CType(clsColumSpans(i), cls_ColumSpan).lHookJMDis <> CType(clsColumSpans(1), cls_ColumSpan).lHookJMDis Then
                Return False
            End If
        Next
        Return True
    End Function

    '绘制柱图形
    Public Function DrawColumPic(ByVal x As Long, ByVal y As Long, ByRef Graphic As System.Drawing.Graphics) As cls_DrawPos
        '以测图的形式绘制
        Dim clsColSpan As New cls_ColumSpan
        Dim df As Object
        Dim P As New cls_DrawPos
        Try
            ' The black background and pixel units are set before any span draws, so every
            ' DrawSpanPic call works in pixels.
            Graphic.Clear(Color.Black)
            Graphic.PageUnit = GraphicsUnit.Pixel
            P.X = x
            P.Y = y
            If clsColumSpans.Count > 0 Then
                ' The starting depth is the drawing width of span iSpanNos, the highest-numbered
                ' span. Each later call gets the Deep of the position returned by the span before
                ' it.
                P.Deep = CType(clsColumSpans(iSpanNos), cls_ColumSpan).lDrawSpanW
            End If
            ' Spans are drawn in the order the Hashtable enumerates its keys, each one starting
            ' where the previous one's returned position points.
            For Each df In clsColumSpans.Keys
                clsColSpan = CType(clsColumSpans(df), cls_ColumSpan)
                ' Once a span returns Nothing, the rest are skipped and Nothing is returned. An
                ' exception also ends with Nothing, since the empty Catch falls through to the
                ' function's default value.
                If Not clsColSpan Is Nothing And Not P Is Nothing Then
                    P = clsColSpan.DrawSpanPic(P.X, P.Y, P.Deep, Graphic)
                End If
            Next
            Return P
        Catch ex As Exception

        End Try
    End Function


    '删除柱跨，
    Public Function DeleColumSpans(ByVal delstart As Integer, ByVal delnum As Integer) As Boolean
        Dim clsedit As cls_ColumSpan
        Dim j As Object, i As Integer
        Try
            ' Rejects a start outside 1 to iSpanNos and a column with only one span. A delnum
            ' equal to or above iSpanNos is refused with a message, so at least one span always
            ' remains.
            If delstart > iSpanNos Or delstart <= 0 Or iSpanNos <= 1 Then
                Return False
            End If
            If delnum >= iSpanNos Then
                MsgBox("不能删除所有柱跨", MsgBoxStyle.Exclamation)
                Return False
            End If
            '删除跨 i
            i = delstart + delnum - 1
            ' A range past the end is cut at the last span. With 5 spans, start 4 and delnum 3, i
            ' becomes 5 and spans 4 and 5 are removed.
            If i >= iSpanNos Then i = iSpanNos
            For j = delstart To i Step 1
                clsColumSpans.Remove(j)
            Next
            ' Later spans move down by the number removed, in ascending order so each target key
            ' is already free. With 5 spans, start 2 and delnum 2, i is 3, span 4 becomes 2 and
            ' span 5 becomes 3. With delnum 0, i is delstart - 1, the first Add hits an existing
            ' key and throws, and the Catch makes the result False.
            For j = i + 1 To iSpanNos Step 1
                clsedit = New cls_ColumSpan
                clsedit = CType(clsColumSpans(j), cls_ColumSpan)
                clsedit.iSpanNo = ((delstart + j) - i) - 1
                clsColumSpans.Add(clsedit.iSpanNo, clsedit)
                clsColumSpans.Remove(j)
                clsedit = Nothing
            Next
            ' Only when spans were removed from the middle does the span now at delstart change.
            ' It takes its bottom board height and bottom DaJie distance and length from the top
            ' values of span delstart - 1, so the two spans that are now adjacent agree at their
            ' shared joint.
            If delstart = 1 Or i >= iSpanNos Then
            Else
                CType(Me.clsColumSpans(delstart), cls_ColumSpan).lDownBoardH = CType(Me.clsColumSpans(delstart - 1), cls_ColumSpan).lTopBoardH
                CType(Me.clsColumSpans(delstart), cls_ColumSpan).sDownDaJieDis = CType(Me.clsColumSpans(delstart - 1), cls_ColumSpan).sTopDaJieDis
                CType(Me.clsColumSpans(delstart), cls_ColumSpan).lDownDaJieLen = CType(Me.clsColumSpans(delstart - 1), cls_ColumSpan).lTopDaJieLen
            End If
            ' Writes each key back into iSpanNo, so every span's number matches its key after the
            ' moves.
            For Each j In clsColumSpans.Keys
                CType(clsColumSpans(j), cls_ColumSpan).iSpanNo = j
            Next
            ' Reduced by the number of spans actually removed, i - delstart + 1, which is less
            ' than delnum when the range was cut at the end.
            iSpanNos = iSpanNos - (i - delstart + 1)
            Return True
        Catch ex As Exception
        End Try
    End Function

    '处理复制柱跨的问题
    Public Function CopyColumSpan(ByVal iStaNo As Integer, ByVal iSpanNum As Integer) As Boolean
        Dim i As Object
        Dim cls As cls_ColumSpan
        Dim e As Integer
        Try
            ' Only the start span is checked. Copying the last span skips the shifting loop. With
            ' iSpanNum of zero and a start below the last span, the first shifting Add hits its
            ' own key and throws before anything moves, so the result is False.
            If iStaNo <= 0 Or iStaNo > iSpanNos Then
                Return False
            End If
            '从后向前复制
            For i = iSpanNos To iStaNo + 1 Step -1
                cls = New cls_ColumSpan
                cls = CType(clsColumSpans(i), cls_ColumSpan)
                cls.iSpanNo = i + iSpanNum
                clsColumSpans.Add(i + iSpanNum, cls)
                clsColumSpans.Remove(i)
                cls = Nothing
            Next
            ' The source's top node type is read once, before the loop, because the loop may reset
            ' the source's top to 1.
            e = CType(clsColumSpans(iStaNo), cls_ColumSpan).iTopNodeType
            For i = iStaNo + 1 To iStaNo + iSpanNum
                cls = New cls_ColumSpan
                ' Each copy is a new object from CopySpan with its own hook objects, so editing
                ' one copy does not change the source or the other copies.
                cls = CopySpan(iStaNo)
                cls.iSpanNo = i
                ' When the source's top node type is 4, 6, 7 or 10, that type moves to the
                ' last copy's top; the source's top, the other copies' tops and every copy's
                ' bottom get 1, so it stays at the top of the copied group.
                If e = 4 Or e = 6 Or e = 7 Or e = 10 Then
                    cls.iDownNodeType = 1
                    If i = iStaNo + iSpanNum Then
                        cls.iTopNodeType = e
                        CType(clsColumSpans(iStaNo), cls_ColumSpan).iTopNodeType = 1
                    Else
                        cls.iTopNodeType = 1
                    End If
                End If
                ' For any other top node type, each copy keeps what CopySpan gave it: both ends
                ' carry the source's top type.
                clsColumSpans.Add(i, cls)
                cls = Nothing
            Next
            iSpanNos = iSpanNos + iSpanNum
            Return True
        Catch ex As Exception
        End Try
    End Function


    ''' <summary>
    ''' Builds a new span from span CpSpanID. Hooks are copied into new cls_SteelHookType objects
    ''' through CopySteelHookType, and the dynamic data entries go into the new span's own table.
    ''' Then the scalar settings are copied. Several bottom-side values (node type, DaJie length and
    ''' distance, drawing height and board size) come from the source's top side. This matches
    ''' DeleColumSpans, where a span's bottom follows the top of the span numbered just below it.
    ''' Any exception returns Nothing.
    ''' </summary>
    Private Function CopySpan(ByVal CpSpanID As Integer) As cls_ColumSpan
        Dim clsSpan As New cls_ColumSpan  '复制柱跨
        Dim hook As cls_SteelHookType
        Dim i As Integer
        Dim s As Object
        Dim p As String
        Try
            For i = 0 To CType(Me.clsColumSpans(CpSpanID), cls_ColumSpan).clsHook.Count - 1
                hook = New cls_SteelHookType
                CType(CType(Me.clsColumSpans(CpSpanID), cls_ColumSpan).clsHook.Item(i), cls_SteelHookType).CopySteelHookType(hook)
                clsSpan.clsHook.Add(hook)
                hook = Nothing
            Next
            clsSpan.sHookLibName = CType(Me.clsColumSpans(CpSpanID), cls_ColumSpan).sHookLibName
            For Each s In CType(Me.clsColumSpans(CpSpanID), cls_ColumSpan).arrDyData.Keys
                p = CType(Me.clsColumSpans(CpSpanID), cls_ColumSpan).arrDyData(s)
                clsSpan.arrDyData.Add(s, p)
            Next
            clsSpan.iHookGrade = CType(Me.clsColumSpans(CpSpanID), cls_ColumSpan).iHookGrade
            clsSpan.sngHookDiameter = CType(Me.clsColumSpans(CpSpanID), cls_ColumSpan).sngHookDiameter
            clsSpan.lHookDis = CType(Me.clsColumSpans(CpSpanID), cls_ColumSpan).lHookDis
            clsSpan.lHookJMDis = CType(Me.clsColumSpans(CpSpanID), cls_ColumSpan).lHookJMDis
            clsSpan.lTopHookJMLen = CType(Me.clsColumSpans(CpSpanID), cls_ColumSpan).lTopHookJMLen
            clsSpan.lDownHookJMLen = CType(Me.clsColumSpans(CpSpanID), cls_ColumSpan).lDownHookJMLen
            clsSpan.blnHookAllJM = CType(Me.clsColumSpans(CpSpanID), cls_ColumSpan).blnHookAllJM
            clsSpan.lTopBoardH = CType(Me.clsColumSpans(CpSpanID), cls_ColumSpan).lTopBoardH
            ' The bottom board height is the exception on the bottom side: it is copied from the
            ' source's bottom, not from its top.
            clsSpan.lDownBoardH = CType(Me.clsColumSpans(CpSpanID), cls_ColumSpan).lDownBoardH
            clsSpan.iTopNodeType = CType(Me.clsColumSpans(CpSpanID), cls_ColumSpan).iTopNodeType
            clsSpan.iDownNodeType = CType(Me.clsColumSpans(CpSpanID), cls_ColumSpan).iTopNodeType
            clsSpan.lSpanLen = CType(Me.clsColumSpans(CpSpanID), cls_ColumSpan).lSpanLen
            clsSpan.lSpanW = CType(Me.clsColumSpans(CpSpanID), cls_ColumSpan).lSpanW
            clsSpan.lSpanH = CType(Me.clsColumSpans(CpSpanID), cls_ColumSpan).lSpanH
            clsSpan.lDownDaJieLen = CType(Me.clsColumSpans(CpSpanID), cls_ColumSpan).lTopDaJieLen
            clsSpan.lTopDaJieLen = CType(Me.clsColumSpans(CpSpanID), cls_ColumSpan).lTopDaJieLen
            clsSpan.sDownDaJieDis = CType(Me.clsColumSpans(CpSpanID), cls_ColumSpan).sTopDaJieDis
            clsSpan.sTopDaJieDis = CType(Me.clsColumSpans(CpSpanID), cls_ColumSpan).sTopDaJieDis
            clsSpan.lDaJieJianDis = CType(Me.clsColumSpans(CpSpanID), cls_ColumSpan).lDaJieJianDis
            clsSpan.sDownBaseAnchorLen = 0
            clsSpan.sTopNodeAnchorLen = CType(Me.clsColumSpans(CpSpanID), cls_ColumSpan).sTopNodeAnchorLen
            clsSpan.sCornerSteel = CType(Me.clsColumSpans(CpSpanID), cls_ColumSpan).sCornerSteel
            clsSpan.sHSteel = CType(Me.clsColumSpans(CpSpanID), cls_ColumSpan).sHSteel
            clsSpan.sBSteel = CType(Me.clsColumSpans(CpSpanID), cls_ColumSpan).sBSteel
            clsSpan.sOtherSteel = CType(Me.clsColumSpans(CpSpanID), cls_ColumSpan).sOtherSteel
            clsSpan.blnShowOtherSteel = CType(Me.clsColumSpans(CpSpanID), cls_ColumSpan).blnShowOtherSteel
            clsSpan.blnShowHSteel = CType(Me.clsColumSpans(CpSpanID), cls_ColumSpan).blnShowHSteel
            clsSpan.blnShowBSteel = CType(Me.clsColumSpans(CpSpanID), cls_ColumSpan).blnShowBSteel
            clsSpan.blnShowCornerSteel = CType(Me.clsColumSpans(CpSpanID), cls_ColumSpan).blnShowCornerSteel
            clsSpan.blnShowHookSteel = CType(Me.clsColumSpans(CpSpanID), cls_ColumSpan).blnShowHookSteel

            clsSpan.lDrawSpanLen = CType(Me.clsColumSpans(CpSpanID), cls_ColumSpan).lDrawSpanLen
            clsSpan.lDrawSpanW = CType(Me.clsColumSpans(CpSpanID), cls_ColumSpan).lDrawSpanW
            clsSpan.lDrawSpanH = CType(Me.clsColumSpans(CpSpanID), cls_ColumSpan).lDrawSpanH
            clsSpan.lDrawTopH = CType(Me.clsColumSpans(CpSpanID), cls_ColumSpan).lDrawTopH
            clsSpan.lDrawDownH = CType(Me.clsColumSpans(CpSpanID), cls_ColumSpan).lDrawTopH
            clsSpan.lDrawTopBoardW = CType(Me.clsColumSpans(CpSpanID), cls_ColumSpan).lDrawTopBoardW
            clsSpan.lDrawTopBoardH = CType(Me.clsColumSpans(CpSpanID), cls_ColumSpan).lDrawTopBoardH
            clsSpan.lDrawDownBoardH = CType(Me.clsColumSpans(CpSpanID), cls_ColumSpan).lDrawTopBoardH
            clsSpan.lDrawDownBoardW = CType(Me.clsColumSpans(CpSpanID), cls_ColumSpan).lDrawTopBoardW

            clsSpan.lDrawSteelDis = CType(Me.clsColumSpans(CpSpanID), cls_ColumSpan).lDrawSteelDis
            clsSpan.lDrawTopDaJieDis = CType(Me.clsColumSpans(CpSpanID), cls_ColumSpan).lDrawTopDaJieDis
            clsSpan.lDrawTopDaJieLenDis = CType(Me.clsColumSpans(CpSpanID), cls_ColumSpan).lDrawTopDaJieLenDis
            clsSpan.lDrawTopHookJMLen = CType(Me.clsColumSpans(CpSpanID), cls_ColumSpan).lDrawTopHookJMLen
            clsSpan.lDrawDownHookJMLen = CType(Me.clsColumSpans(CpSpanID), cls_ColumSpan).lDrawDownHookJMLen
            '重置绘图形数据
            clsSpan.DrawScale = CType(Me.clsColumSpans(CpSpanID), cls_ColumSpan).DrawScale
            clsSpan.blnDrawDefault = CType(Me.clsColumSpans(CpSpanID), cls_ColumSpan).blnDrawDefault
            ' Every copy starts selected, whatever the source's selection state.
            clsSpan.blnSelColumSpan = True
            clsSpan.sTMaoGuSteel = CType(Me.clsColumSpans(CpSpanID), cls_ColumSpan).sTMaoGuSteel
            clsSpan.sTMaoGuAppendSteel = CType(Me.clsColumSpans(CpSpanID), cls_ColumSpan).sTMaoGuAppendSteel
            clsSpan.sTWanGouSteel = CType(Me.clsColumSpans(CpSpanID), cls_ColumSpan).sTWanGouSteel
            clsSpan.sTQiTaSteel = CType(Me.clsColumSpans(CpSpanID), cls_ColumSpan).sTQiTaSteel
            clsSpan.sTMaoGuBMaoGuSteel = CType(Me.clsColumSpans(CpSpanID), cls_ColumSpan).sTMaoGuBMaoGuSteel
            clsSpan.sTMaoGuAppendBMaoGuSteel = CType(Me.clsColumSpans(CpSpanID), cls_ColumSpan).sTMaoGuAppendBMaoGuSteel
            clsSpan.sTWanGouBMaoGuSteel = CType(Me.clsColumSpans(CpSpanID), cls_ColumSpan).sTWanGouBMaoGuSteel
            clsSpan.sTQiTaBMaoGuSteel = CType(Me.clsColumSpans(CpSpanID), cls_ColumSpan).sTQiTaBMaoGuSteel

            clsSpan.sTopAncthorLenB = CType(Me.clsColumSpans(CpSpanID), cls_ColumSpan).sTopAncthorLenB
            clsSpan.sTopAncthorAppLenB = CType(Me.clsColumSpans(CpSpanID), cls_ColumSpan).sTopAncthorAppLenB
            clsSpan.sTopShuiPingWGLenB = CType(Me.clsColumSpans(CpSpanID), cls_ColumSpan).sTopShuiPingWGLenB
            clsSpan.sTopShuZhiWGLenB = CType(Me.clsColumSpans(CpSpanID), cls_ColumSpan).sTopShuZhiWGLenB
            Return clsSpan

        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' The single wait form for this column. It is created in New and only hidden after use, so
    ''' CountColumSteel can show it again.
    ''' </summary>
    Dim frmwait As Frm_Wait
    '用于抽取钢筋
    Public Sub CountColumSteel()
        Dim iCount As Integer = 1
        Dim ob As Object
        ' The inherited clsColumSteel is cleared first, so each run rebuilds it rather than
        ' appending; then each span is asked to compute its bars.
        Me.clsColumSteel.Clear()
        ' The bar range runs from 1 to count + 1, while the loop sets values 1 to count, each one
        ' before that span's work. With 3 spans the maximum is 4 and the values are 1, 2 and 3.
        Me.FrmShow_Wait("请稍候正在抽取钢筋......", Me.clsColumSpans.Count + 1)
        For Each ob In clsColumSpans.Keys
            Me.frmwait.PrBarWait.Value = iCount
            CType(Me.clsColumSpans(ob), cls_ColumSpan).CountLayerSpanSteel()
            iCount += 1
            ' Processes pending window messages between spans, so the wait form repaints while the
            ' spans are computed.
            Application.DoEvents()
        Next
        Me.FrmHide_Wait()
    End Sub
    ''' <summary>
    ''' Shows the wait form with the given text and a bar from 1 to ibar. The DoEvents lets the form
    ''' paint before the caller starts its work.
    ''' </summary>
    Private Sub FrmShow_Wait(ByVal ShowText As String, ByVal ibar As Integer)
        Me.frmwait.Show()
        Me.frmwait.PrBarWait.Minimum = 1
        Me.frmwait.PrBarWait.Maximum = ibar
        Me.frmwait.LabWait.Text = ShowText
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Hides the form rather than closing it, which keeps the form made in New reusable for later
    ''' runs.
    ''' </summary>
    Private Sub FrmHide_Wait()
        Me.frmwait.Hide()
    End Sub
    ''' <summary>
    ''' Creates the wait form once per column object; CountColumSteel relies on it, and nothing else
    ''' in this class assigns frmwait.
    ''' </summary>
    Public Sub New()
        Me.frmwait = New Frm_Wait
    End Sub
End Class
