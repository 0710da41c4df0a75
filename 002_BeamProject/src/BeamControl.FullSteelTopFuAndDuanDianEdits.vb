' Keyboard handlers for the SteelData page commit typed rebar text and end-point lengths into
' clsBeamInfor and its per-span BeamSpanClass objects. Each handler acts only on Enter, Up or
' Down. It checks the entry (blnCheckSteelData for rebar text, IsNumeric plus FitsInteger for
' lengths), sets byeChange to 1, and then moves on with a Tab keystroke or with MoveNextEditSpan.
' The combined boxes split their text at "/" into two fields. The span-scoped boxes write the
' current span and also the neighbour that shares the same support, and a selected span of 0
' applies the value to every span. At the first and last spans, the shared flags blnAXBSpan and
' blnZXBSpan decide whether the outer end is stored or blanked.
Partial Public Class BeamControl
    Inherits System.Windows.Forms.UserControl

#Region "SteelData页中的readonly的那些textBox的键盘事件"

    '输入的是文本，然后自动检查钢筋，钢筋输入完后，按回车或者上下方向键，表示输入完毕
    '输入的钢筋一定要满足    钢筋数量+"铁符号"+钢筋级别+钢筋直径
    '                       A-AA
    '其中： A表示钢筋的数量，它可以是 数字[1-9]和大写字母AB
    '       - 和/ 表示钢筋排列的符号，两个均可接受，前者是一排，后者是两排
    '       AA 表示钢筋的级别(符号)+钢筋的直径，钢筋级别为大写的HPB,RRB,MLL,QLL三种
    '          HPB是光圆筋，--这个是粗线 --这个线是细线
    '          MLL是冷轧钢筋
    '          HPB是光圆筋
    '          RRB是冷轧扭转带肋钢筋
    '       钢筋直径为6-12的整数
    '个别情况下要输入4-1,1,1的钢筋，格式应该为
    '  +4-1,1/1--两排，第一列有4跟钢筋，共两列
    '参考原有文件:frmBeamInput.vb
    'txtTFull --跨中梁顶点击全部钢筋，输入全部钢筋
    'TTFullSteel --梁顶通常钢筋  当用户输入8mm的时候,它可以生成
    'TBFullSteel --梁底通常钢筋
    'BTFullSteel --梁上部筛筋
    'BBFullSteel --梁下部缩筋
    'txtYaoJin --跨中梁腰点击全部钢筋，输入全部钢筋
    'MTFullSteel --梁中上面的通常钢筋
    'MBFullSteel --梁中下面的通常钢筋

    '输入的是文本，然后自动检查钢筋，钢筋输入完后，按回车或者上下方向键，表示输入完毕
    '粗的表示前缀要有的字母是右键先按下的字母

    '   当输入的是跨中梁上筋的时候，如果有"/“符号则分隔全部钢筋，钢筋只保存到钢筋中。
    '   然后自动判断是以下的哪一种情况，因为我们不知道是哪一种情况所以把现在的四个空丢到数组里找，只要少于两个，（绝对少于两个）就不用说了
    '   情况1：都为空，1.1
    '         1.2都是数字，数组的大小是0　　这种情况不会出现
    '         1.3都有值 左右都有，中间也有，
    '                 这种情况只有一个方案>中间是中间，两边是两边。根据空的多少决定
    '                 注意RTFU split后为2，RBFU已经split 就要根据空的多少来决定保留多少空
    '         1.4右边有值，左边有值时候 左边有空值只有一个空，右边多于一个无值
    '
    '   当输入的是跨中梁下筋的时候，如果有"/“符号则保存到跨中点。
    '
    '当输入的是跨中梁上筋的时候，如果有"/“符号则分隔全部钢筋，钢筋只保存到钢筋中。
#Region "跨中梁上筋输入保存或者修改时候的处理程序 txtTFull_KeyDown"

    '当输入的是跨中梁上筋的时候，如果有"/“符号则分隔全部钢筋，钢筋只保存到钢筋中。
    '   所以当这里要整理 左上 + 跨上 + 右上 + 左下 + 跨中 + 右下 六个地方，
    '   另外这里还要保存两端筛筋区域的钢筋,这个地方是在 txtYaoJin_KeyDown处理
    '   所以这个地方主要就是要把 左上 + 跨上 + 右上 + 左下 + 跨中 + 右下 这六个地方处理好
    '   因为只要处理掉这六个地方，另外两个地方就容易处理了。现在用到了txtTFull, TTFullSteel,
    '   TBFullSteel这三个输入的地方，但是实际上只用到txtTFull就可以了，txt是对应的下面两个TextBox的
    '   所以在下面处理到self.sTTFullSteel和self.sTBFullSteel的时候其它跨的数据也应该改了。
    '   算上 TextBox 就有9个地方要处理了。
    '   还要处理钢筋范围功能,即上铁，提到按钮上。要单独开发程序随时改变，然后缓冲上去到文本框。但是文本框不能方便改变。
    '   所以我们保存一个钢筋缓冲数组，存储所有的数据。然后一个一个拿出来
    Private Sub txtTFull_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTFull.KeyDown
        Dim strText As String
        ' The trimmed text feeds both halves, so surrounding spaces never reach the stored
        ' strings.
        strText = txtTFull.Text.Trim
        Try '错误的输入可能会导致Split出错，所以这里要加上错误处理机制。
            Dim sArray() As String '可变的数组变量
            Dim strL, strFull As String

            ' Text before the first "/" is the top value; for "2-HPB12/3-HPB14" strFull becomes
            ' "2-HPB12", and with no "/" it is the whole text.
            strFull = strText.Split("/"c)(0) ' Split得到的是从0开始的一个数组
            strL = ""
            ' Only the second piece is used, so in "a/b/c" the part "c" is dropped; strL stays
            ' empty when the text has no "/".
            sArray = strText.Split("/"c)
            If sArray.GetLength(0) >= 2 Then
                strL = sArray(1)
            End If

            ' Any other key leaves the text unsaved, so the box can be edited freely until one of
            ' these three keys is pressed.
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
                byeChange = 1 '有改变
                '   所以处理的情况为：全部选中，保存的时候要看一下，是要分割保存，还是全部保存。
                ' 我现在偏向于直接存储左右两边，不支持整体存储的问题。
                ' 当用户输入全部钢筋的时候我们要存储左右两边，如果用户仍然是在整体类型，那么在pic的时候判断是否相等就可以了
                ' 种作法好像永远不好，但是这样就简化了。

                If strFull.Length > 0 Then
                    ' If the top part fails the check, nothing is stored and the text is selected
                    ' for retyping; sTBFullSteel also stays as it was.
                    If blnCheckSteelData(strFull) Then
                        Me.clsBeamInfor.sTTFullSteel = strFull
                    Else
                        txtTFull.SelectAll()
                        Exit Sub
                    End If
                Else
                    '把整体钢筋的范围赋值，因为此时的整体钢筋（因为是空的，所以也是整体的啊）
                    Me.clsBeamInfor.sTTFullSteel = strFull
                End If

                ' An empty second part clears sTBFullSteel, so entering "2-HPB12" with no "/"
                ' empties the bottom value as well.
                If strL.Length > 0 Then
                    If blnCheckSteelData(strL) Then
                        Me.clsBeamInfor.sTBFullSteel = strL
                    Else
                        ' At this point sTTFullSteel has already been replaced with the first
                        ' part, so a bad second part leaves the two fields out of step with the
                        ' box.
                        txtTFull.SelectAll()
                        Exit Sub
                    End If
                Else
                    '把整体钢筋的范围赋值，因为此时的整体钢筋（因为是空的，所以也是整体的啊）
                    Me.clsBeamInfor.sTBFullSteel = strL
                End If

                ' Up and Down are treated like Enter here: both just tab on, and there is no span
                ' navigation as in the single-value boxes.
                System.Windows.Forms.SendKeys.Send("{Tab}")

            End If
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "在SteelData页中的ConMinSteel Textbox的键盘事件"

    '输入的是文本，然后自动检查钢筋，钢筋输入完后，按回车或者上下方向键，表示输入完毕
    '输入的钢筋一定要满足    钢筋数量+"铁符号"+钢筋级别+钢筋直径
    '                       A-AA
    '其中： A表示钢筋的数量，它可以是 数字[1-9]和大写字母AB
    '       - 和/ 表示钢筋排列的符号，两个均可接受，前者是一排，后者是两排
    '       AA 表示钢筋的级别(符号)+钢筋的直径，钢筋级别为大写的HPB,RRB,MLL,QLL三种
    '          HPB是光圆筋，--这个是粗线 --这个线是细线
    '          MLL是冷轧钢筋
    '          HPB是光圆筋
    '          RRB是冷轧扭转带肋钢筋
    '       钢筋直径为6-12的整数
    '个别情况下要输入4-1,1,1的钢筋，格式应该为
    '  +4-1,1/1--两排，第一列有4跟钢筋，共两列
    Private Sub TTFullSteel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TTFullSteel.KeyDown
        ' This is the single-value twin of the first half of txtTFull and writes sTTFullSteel
        ' directly.
        Dim strVal As String  '保存输入的钢筋
        '取得钢筋的值
        strVal = TTFullSteel.Text.Trim
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
            ' A rejected entry keeps the old clsBeamInfor value and selects the text; byeChange is
            ' left alone.
            If blnCheckSteelData(strVal) Then
                ' The box is rewritten with the trimmed text so the display matches what is
                ' stored.
                TTFullSteel.Text = strVal
                byeChange = 1 '有改变
                clsBeamInfor.sTTFullSteel = strVal

                ' Up and Down pass the key and the current span to MoveNextEditSpan, while Enter
                ' only tabs to the next control.
                If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
                    MoveNextEditSpan(e, Me.CurSelSpanID)
                Else
                    System.Windows.Forms.SendKeys.Send("{Tab}")
                End If
            Else
                TTFullSteel.SelectAll()
            End If
        End If

    End Sub

#End Region

#Region "在SteelData页中Textbox的键盘事件"
    '假设的流程为，在这个函数里（此时打开一个label框在这上面，否则太多地方要修改）
    '获得顶部钢筋值，然后判断顶部钢筋正确否，
    '声明 变量 ，
    '确定取得的钢筋的值
    Private Sub TBFullSteel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBFullSteel.KeyDown
        ' This follows the TTFullSteel pattern but stores into sTBFullSteel, the same field the
        ' second half of txtTFull writes.
        Dim strVal As String  '保存输入的钢筋
        strVal = TBFullSteel.Text.Trim
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
            If blnCheckSteelData(strVal) Then
                byeChange = 1 '有改变
                TBFullSteel.Text = strVal
                clsBeamInfor.sTBFullSteel = strVal

                If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
                    MoveNextEditSpan(e, Me.CurSelSpanID)
                Else
                    System.Windows.Forms.SendKeys.Send("{Tab}")
                End If
            Else
                TBFullSteel.SelectAll()
            End If
        End If

    End Sub

    ''' <summary>
    ''' This follows the same validate, store and navigate pattern and writes sBTFullSteel.
    ''' </summary>
    Private Sub BTFullSteel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles BTFullSteel.KeyDown
        Dim strVal As String  '保存输入的钢筋
        '取得钢筋的值
        strVal = BTFullSteel.Text.Trim
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
            If blnCheckSteelData(strVal) Then
                byeChange = 1 '有改变
                BTFullSteel.Text = strVal
                ' Only the beam-level field changes; no per-span BeamSpanClass object is touched.
                clsBeamInfor.sBTFullSteel = strVal

                If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
                    MoveNextEditSpan(e, Me.CurSelSpanID)
                Else
                    System.Windows.Forms.SendKeys.Send("{Tab}")
                End If
            Else
                BTFullSteel.SelectAll()
            End If
        End If
    End Sub

    ''' <summary>
    ''' This follows the same pattern and writes sBBFullSteel.
    ''' </summary>
    Private Sub BBFullSteel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles BBFullSteel.KeyDown
        Dim strVal As String  '保存输入的钢筋
        '取得钢筋的值
        strVal = BBFullSteel.Text.Trim
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
            If blnCheckSteelData(strVal) Then
                byeChange = 1 '有改变
                BBFullSteel.Text = strVal
                ' As with the other full-length boxes, the value is kept once on clsBeamInfor
                ' rather than per span.
                clsBeamInfor.sBBFullSteel = strVal


                If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
                    MoveNextEditSpan(e, Me.CurSelSpanID)
                Else
                    System.Windows.Forms.SendKeys.Send("{Tab}")
                End If
            Else
                BBFullSteel.SelectAll()
            End If
        End If
    End Sub

#End Region

#Region "在SteelData页中Middle的Textbox的键盘事件"
    '当输入的是跨中梁腰筋的时候，如果有"/“符号则分隔全部钢筋，钢筋只保存到钢筋中。
    '   所以在这种情况下，只有一个地方需要处理啊。只有txtYaoJin保留外面的两个对应
    '   group box中的TextBox值变化要触发txtYaoJin的特殊改变
    Private Sub txtYaoJin_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtYaoJin.KeyDown
        Dim strText As String
        strText = txtYaoJin.Text.Trim
        Try '错误的输入可能会导致Split出错，所以这里要加上错误处理机制。

            Dim sArray() As String '可变的数组变量
            Dim strT, strFull As String

            ' This mirrors txtTFull for the middle bars: the part before "/" goes to sMTFullSteel
            ' and the part after it goes to sMBFullSteel.
            strFull = strText.Split("/"c)(0) ' Split得到的是从0开始的一个数组
            sArray = strText.Split("/"c)
            strT = ""
            ' With fewer than two pieces strT stays empty, and the code below then clears
            ' sMBFullSteel.
            If sArray.GetLength(0) >= 2 Then
                strT = sArray(1)
            End If

            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
                ' byeChange is raised before either part is checked, so a rejected entry still
                ' marks the control as changed.
                byeChange = 1 '有改变

                If strFull.Length > 0 Then
                    If blnCheckSteelData(strFull) Then
                        Me.clsBeamInfor.sMTFullSteel = strFull
                    Else
                        txtYaoJin.SelectAll()
                        Exit Sub
                    End If
                Else
                    '把整体钢筋的范围赋值，因为此时的整体钢筋（因为是空的，所以也是整体的啊）
                    Me.clsBeamInfor.sMTFullSteel = strFull
                End If

                ' An empty second part is stored as an empty sMBFullSteel instead of being
                ' checked.
                If strT.Length > 0 Then
                    If blnCheckSteelData(strT) Then
                        Me.clsBeamInfor.sMBFullSteel = strT
                    Else
                        ' By now sMTFullSteel already holds the first part, so only the bottom
                        ' value is left unchanged.
                        txtYaoJin.SelectAll()
                        Exit Sub
                    End If
                Else
                    '把整体钢筋的范围赋值，因为此时的整体钢筋（因为是空的，所以也是整体的啊）
                    Me.clsBeamInfor.sMBFullSteel = strT
                End If

                ' Up and Down also just tab forward here.
                System.Windows.Forms.SendKeys.Send("{Tab}")

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' This is the single-value twin of the first half of txtYaoJin and writes sMTFullSteel.
    ''' </summary>
    Private Sub MTFullSteel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MTFullSteel.KeyDown
        Dim strTBFullSteel As String
        '取得钢筋的值
        strTBFullSteel = MTFullSteel.Text.Trim
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
            If blnCheckSteelData(strTBFullSteel) Then

                byeChange = 1 '有改变
                ' The trimmed text is written back before the model is updated, matching the other
                ' boxes.
                MTFullSteel.Text = strTBFullSteel
                clsBeamInfor.sMTFullSteel = strTBFullSteel

                If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
                    MoveNextEditSpan(e, Me.CurSelSpanID)
                Else
                    System.Windows.Forms.SendKeys.Send("{Tab}")
                End If
            Else
                MTFullSteel.SelectAll()
            End If
        End If
    End Sub

    ''' <summary>
    ''' This is the single-value twin of the second half of txtYaoJin and writes sMBFullSteel.
    ''' </summary>
    Private Sub MBFullSteel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MBFullSteel.KeyDown
        Dim strTBFullSteel As String
        '取得钢筋的值
        strTBFullSteel = MBFullSteel.Text.Trim

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
            If blnCheckSteelData(strTBFullSteel) Then
                byeChange = 1 '有改变
                MBFullSteel.Text = strTBFullSteel
                clsBeamInfor.sMBFullSteel = strTBFullSteel
                ' Navigation works as in the other boxes: Up and Down go to MoveNextEditSpan, and
                ' Enter sends Tab.
                If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
                    MoveNextEditSpan(e, Me.CurSelSpanID)
                Else
                    System.Windows.Forms.SendKeys.Send("{Tab}")
                End If
            Else
                MBFullSteel.SelectAll()
            End If
        End If

    End Sub

#End Region

#Region "在SteelData页中附筋的Textbox的键盘事件"
    '附筋的专门处理：
    '   当输入的是跨中梁上筋的时候，如果有"/“符号则分隔全部钢筋，钢筋只保存到钢筋中。
    '   钢筋的Textbox和所在的selspanID是有关系的(或者说不是靠设定的值联系)
    '   提前就要知道跨的lbl是多少
    '   所以现在的处理手法为 先取得ctrl所在的跨的控件，就取得selspanID的值
    '   然后把textbox当作一个只读的控件，添加一个new 的控件在这个textbox上面
    '   new 的控件的定位到 textbox上面，背景颜色= textbox 但是要是非只读的
    '   改变第一个域的值， 当 按时回车和上下键，跳动到“下一个” ".Activate"
    '输入的是文本，然后自动检查钢筋，钢筋输入完后，按回车或者上下方向键，表示输入完毕
    '输入的钢筋一定要满足    钢筋数量+"铁符号"+钢筋级别+钢筋直径
    '                       A-AA
    '其中： A表示钢筋的数量，它可以是 数字[1-9]和大写字母AB
    '       - 和/ 表示钢筋排列的符号，两个均可接受，前者是一排，后者是两排
    '       AA 表示钢筋的级别(符号)+钢筋的直径，钢筋级别为大写的HPB,RRB,MLL,QLL三种
    '          HPB是光圆筋，--这个是粗线 --这个线是细线
    '          MLL是冷轧钢筋
    '          HPB是光圆筋
    '          RRB是冷轧扭转带肋钢筋
    '       钢筋直径为6-12的整数
    '个别情况下要输入4-1,1,1的钢筋，格式应该为
    '  +4-1,1/1--两排，第一列有4跟钢筋，共两列

    Private Sub txtTFuJin_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTFuJin.KeyDown

        ' strL becomes the left-support top bars and strR the right-support top bars of the
        ' displayed span.
        Dim strTFull, strL, strR As String ' 保存跨右中部钢筋

        strTFull = txtTFuJin.Text.Trim

        Dim sArray() As String '可变的数组变量
        ' For "4-HPB12/2-HPB10", strL is "4-HPB12" and strR is "2-HPB10"; for text with no "/",
        ' strR stays empty.
        strL = strTFull.Split("/"c)(0)
        strR = ""
        sArray = strTFull.Split("/"c)
        If sArray.GetLength(0) >= 2 Then
            strR = sArray(1)
        End If


        '取得钢筋的值
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
            ' byeChange is set even when no span is shown and nothing gets written.
            byeChange = 1 '有改变
            ' This handler keys off CurShowSpanLabID, not CurSelSpanID; when it is 0 or less the
            ' keystroke saves nothing and focus stays put.
            If Me.CurShowSpanLabID > 0 Then
                ' Or evaluates both sides, so blnCheckSteelData still runs on an empty string; an
                ' empty part is accepted and clears the stored value.
                If blnCheckSteelData(strL) Or strL.Length <= 0 Then
                    ' The left end of span 1 has no neighbour, so its value depends only on the
                    ' shared blnAXBSpan flag and is blanked when that flag is set.
                    If Me.CurShowSpanLabID = 1 Then  '只有第一个梁跨是和c#传递的值没有关系的，所以如果是第一跨，就要写入C#中
                        If BeamSpanClass.blnAXBSpan = False Then
                            CType(Me.clsBeamInfor.clsBeamSpans(Me.CurShowSpanLabID), BeamSpanClass).sLTopSteel = strL
                        Else '目前不支持pic的保存值
                            CType(Me.clsBeamInfor.clsBeamSpans(Me.CurShowSpanLabID), BeamSpanClass).sLTopSteel = ""
                        End If
                    Else
                        ' A support is shared by two spans. With span 3 shown, the left value goes
                        ' to span 3's sLTopSteel and to span 2's sRTopSteel.
                        CType(Me.clsBeamInfor.clsBeamSpans(Me.CurShowSpanLabID), BeamSpanClass).sLTopSteel = strL
                        '对于其它跨则是设置为一样的，就可以特殊处理了。
                        If Me.CurShowSpanLabID - 1 >= 1 Then '不是第一跨则处理前一跨的右边。
                            CType(Me.clsBeamInfor.clsBeamSpans(Me.CurShowSpanLabID - 1), BeamSpanClass).sRTopSteel = strL
                        End If
                    End If
                Else
                    ' Focus is pulled back so the user can correct the left part; the right part
                    ' is not processed.
                    txtTFuJin.SelectAll()
                    txtTFuJin.Focus()
                    Exit Sub
                End If
                'set rightTopStee;
                If blnCheckSteelData(strR) Or strR.Length <= 0 Then
                    ' The right end of the last span has no neighbour and is blanked when
                    ' blnZXBSpan is set.
                    If Me.CurShowSpanLabID = clsBeamInfor.iBeamSpans Then  '梁跨化为2个以后，最右边的梁跨总是在上、中下部有说明，
                        If BeamSpanClass.blnZXBSpan = False Then
                            CType(Me.clsBeamInfor.clsBeamSpans(Me.CurShowSpanLabID), BeamSpanClass).sRTopSteel = strR
                        Else '目前不支持pic的保存值
                            CType(Me.clsBeamInfor.clsBeamSpans(Me.CurShowSpanLabID), BeamSpanClass).sRTopSteel = ""
                        End If
                    Else '不是最后一跨则处理
                        ' With span 3 of 5 shown, the right value goes to span 3's sRTopSteel and
                        ' to span 4's sLTopSteel.
                        CType(Me.clsBeamInfor.clsBeamSpans(Me.CurShowSpanLabID), BeamSpanClass).sRTopSteel = strR
                        '不是最后一跨则处理
                        If Me.CurShowSpanLabID + 1 <= clsBeamInfor.iBeamSpans Then
                            CType(Me.clsBeamInfor.clsBeamSpans(Me.CurShowSpanLabID + 1), BeamSpanClass).sLTopSteel = strR
                        End If
                    End If
                Else   '错误处理
                    ' The left value and its neighbour have already been written when the right
                    ' part is rejected.
                    txtTFuJin.SelectAll()
                    txtTFuJin.Focus()
                    Exit Sub
                End If
                ' The box stays in place and Tab moves on; Up and Down get no span navigation
                ' here.
                System.Windows.Forms.SendKeys.Send("{Tab}")
            End If
        End If
    End Sub


    '取得钢筋的值
    Private Sub LTFuSteel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LTFuSteel.KeyDown
        '暂时附筋的值
        Dim StrT As String
        ' This box edits only the left-support top bars of the selected span, or of every span
        ' when CurSelSpanID is 0.
        StrT = LTFuSteel.Text.Trim
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
            If blnCheckSteelData(StrT) Then
                byeChange = 1 '有改变
                LTFuSteel.Text = StrT

                ' clsBeamSpans keys are read as Object and converted with CInt to compare with
                ' span numbers.
                Dim strBeamSpanID As Object
                ' A selection of 0 means all spans, so the same bars go to both ends of every span
                ' and the neighbour pairing is not needed.
                If Me.CurSelSpanID = 0 Then '目前选择最后所有的跨的最左边的地方
                    For Each strBeamSpanID In Me.clsBeamInfor.clsBeamSpans.Keys
                        ' Span 1 is tested before the last span, so with a single span its right
                        ' end takes StrT whatever blnZXBSpan says.
                        If CInt(strBeamSpanID) = 1 Then  '只有第一个梁跨是和c#传递的值没有关系的，所以如果是第一跨，就要写入C#中
                            If BeamSpanClass.blnAXBSpan = False Then
                                CType(Me.clsBeamInfor.clsBeamSpans(strBeamSpanID), BeamSpanClass).sLTopSteel = StrT
                            Else '目前不支持pic的保存值
                                CType(Me.clsBeamInfor.clsBeamSpans(strBeamSpanID), BeamSpanClass).sLTopSteel = ""
                            End If
                            ' Span 1 gets the value on its right as well, which keeps the shared
                            ' support with span 2 consistent.
                            CType(Me.clsBeamInfor.clsBeamSpans(strBeamSpanID), BeamSpanClass).sRTopSteel = StrT  '第一跨无左边
                        ElseIf CInt(strBeamSpanID) = clsBeamInfor.iBeamSpans Then
                            If BeamSpanClass.blnZXBSpan = False Then
                                CType(Me.clsBeamInfor.clsBeamSpans(strBeamSpanID), BeamSpanClass).sRTopSteel = StrT
                            Else '目前不支持pic的保存值
                                CType(Me.clsBeamInfor.clsBeamSpans(strBeamSpanID), BeamSpanClass).sRTopSteel = ""
                            End If
                            '对于其它跨则是设置为一样的，就可以特殊处理了。
                            CType(Me.clsBeamInfor.clsBeamSpans(strBeamSpanID), BeamSpanClass).sLTopSteel = StrT '最后一跨无右边
                        Else
                            ' Middle spans get the value at both ends, so every shared support
                            ' ends up with one value.
                            CType(Me.clsBeamInfor.clsBeamSpans(strBeamSpanID), BeamSpanClass).sRTopSteel = StrT
                            CType(Me.clsBeamInfor.clsBeamSpans(strBeamSpanID), BeamSpanClass).sLTopSteel = StrT
                        End If
                    Next
                ElseIf Me.CurSelSpanID = 1 Then  '第一跨的左边
                    ' Span 1 selected: only its own left end is written, since no earlier span
                    ' shares it.
                    If BeamSpanClass.blnAXBSpan = False Then
                        CType(Me.clsBeamInfor.clsBeamSpans(Me.CurSelSpanID), BeamSpanClass).sLTopSteel = StrT
                    Else '目前不支持pic的保存值
                        CType(Me.clsBeamInfor.clsBeamSpans(Me.CurSelSpanID), BeamSpanClass).sLTopSteel = ""
                    End If
                Else
                    ' For span 4 selected, span 4's sLTopSteel and span 3's sRTopSteel both
                    ' receive StrT.
                    CType(Me.clsBeamInfor.clsBeamSpans(Me.CurSelSpanID), BeamSpanClass).sLTopSteel = StrT
                    If Me.CurSelSpanID - 1 >= 1 Then  '前一跨的右边，则写入
                        CType(Me.clsBeamInfor.clsBeamSpans(Me.CurSelSpanID - 1), BeamSpanClass).sRTopSteel = StrT
                    End If
                End If

                ' Up and Down navigate spans from the current selection, and Enter tabs on.
                If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
                    MoveNextEditSpan(e, Me.CurSelSpanID)
                Else
                    System.Windows.Forms.SendKeys.Send("{Tab}")
                End If

            Else
                LTFuSteel.SelectAll()
            End If
        End If


    End Sub

    '取得钢筋的值
    Private Sub RTFuSteel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RTFuSteel.KeyDown


        '取得钢筋的值

        Dim StrT As String '暂时附筋的值
        ' This box edits the right-support top bars and is the counterpart of LTFuSteel.
        StrT = RTFuSteel.Text.Trim

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
            If blnCheckSteelData(StrT) Then
                byeChange = 1 '有改变
                RTFuSteel.Text = StrT

                Dim strBeamSpanID As Object
                ' With every span selected, both ends of each span receive the value, with the
                ' outer ends subject to the two flags.
                If Me.CurSelSpanID = 0 Then '目前处理所有的跨都指向一致的地方
                    For Each strBeamSpanID In Me.clsBeamInfor.clsBeamSpans.Keys
                        ' Here the last span is tested first, so with a single span its left end
                        ' takes StrT regardless of blnAXBSpan, the reverse of LTFuSteel.
                        If CInt(strBeamSpanID) = clsBeamInfor.iBeamSpans Then
                            If BeamSpanClass.blnZXBSpan = False Then
                                CType(Me.clsBeamInfor.clsBeamSpans(strBeamSpanID), BeamSpanClass).sRTopSteel = StrT
                            Else '目前不支持pic的保存值
                                CType(Me.clsBeamInfor.clsBeamSpans(strBeamSpanID), BeamSpanClass).sRTopSteel = ""
                            End If
                            CType(Me.clsBeamInfor.clsBeamSpans(strBeamSpanID), BeamSpanClass).sLTopSteel = StrT
                        ElseIf CInt(strBeamSpanID) = 1 Then
                            If BeamSpanClass.blnAXBSpan = False Then
                                CType(Me.clsBeamInfor.clsBeamSpans(strBeamSpanID), BeamSpanClass).sLTopSteel = StrT  '第一跨没有左边，把左边设置为右边的值。
                            Else '目前不支持pic的保存值
                                CType(Me.clsBeamInfor.clsBeamSpans(strBeamSpanID), BeamSpanClass).sLTopSteel = ""
                            End If
                            CType(Me.clsBeamInfor.clsBeamSpans(strBeamSpanID), BeamSpanClass).sRTopSteel = StrT
                        Else

                            CType(Me.clsBeamInfor.clsBeamSpans(strBeamSpanID), BeamSpanClass).sRTopSteel = StrT '中间跨对所有的左右有指向。
                            CType(Me.clsBeamInfor.clsBeamSpans(strBeamSpanID), BeamSpanClass).sLTopSteel = StrT

                        End If
                    Next

                Else
                    ' The last span has no following span, so only its own right end is set, or
                    ' blanked when blnZXBSpan is set.
                    If Me.CurSelSpanID = clsBeamInfor.iBeamSpans Then ' 当前的是最后一个梁跨化，且梁跨化分两个
                        If BeamSpanClass.blnZXBSpan = False Then
                            CType(Me.clsBeamInfor.clsBeamSpans(Me.CurSelSpanID), BeamSpanClass).sRTopSteel = StrT
                        Else '目前不支持pic的保存值
                            CType(Me.clsBeamInfor.clsBeamSpans(Me.CurSelSpanID), BeamSpanClass).sRTopSteel = ""
                        End If
                    Else
                        CType(Me.clsBeamInfor.clsBeamSpans(Me.CurSelSpanID), BeamSpanClass).sRTopSteel = StrT
                        ' For span 2 of 4, StrT goes to span 2's sRTopSteel and to span 3's
                        ' sLTopSteel.
                        If Me.CurSelSpanID + 1 <= clsBeamInfor.iBeamSpans Then  '计算出后一个梁跨。
                            CType(Me.clsBeamInfor.clsBeamSpans(Me.CurSelSpanID + 1), BeamSpanClass).sLTopSteel = StrT   '这种情况只能发生在中间跨，不能发生最后一跨。
                        End If
                    End If

                End If

                ' Navigation after saving works as in LTFuSteel.
                If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
                    MoveNextEditSpan(e, Me.CurSelSpanID)
                Else
                    System.Windows.Forms.SendKeys.Send("{Tab}")
                End If
            Else
                RTFuSteel.SelectAll()
            End If
        End If
    End Sub

#End Region

#Region "在SteelData页中附筋的总说明端点长度选择柜的键盘事件"
    '当输入的是跨中梁上筋的时候，如果有"/“符号则分隔全部钢筋，钢筋只保存到钢筋中。
    '   所以在这种情况下，只有一个地方需要处理啊。只有txtYaoJin保留外面的两个对应
    '   group box中的TextBox值变化要触发txtYaoJin的特殊改变

    '取得钢筋的值
    Private Sub RTDuanDianLen_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RTDuanDianLen.KeyDown

        '取得钢筋的值
        Dim StrText As String
        ' The raw text is read untrimmed; trimming is applied at each use below.
        StrText = RTDuanDianLen.Text
        ' A blank box is treated as length 0: the box is cleared and "0" is stored.
        If Len(Trim(RTDuanDianLen.Text)) = 0 Then
            RTDuanDianLen.Text = "" '把所有的全角/半角空格都去掉
            StrText = "0"
        End If

        ' Because a blank entry was replaced with "0", the trimmed length is always positive, so
        ' Enter, Up and Down all go on to the numeric check.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down And Len(Trim(StrText)) > 0 Then
            ' IsNumeric accepts decimals, and CInt rounds half to even, so "2.5" stores 2 and
            ' "3.5" stores 4. A number beyond the Integer range is treated as a bad entry.
            If IsNumeric(Trim(StrText)) AndAlso FitsInteger(CDbl(Trim(StrText))) Then
                ' byeChange is set only after the number is accepted, unlike the combined rebar
                ' boxes.
                byeChange = 1 '有改变

                Dim strBeamSpanID As Object

                ' A selection of 0 writes the length to every span, using the collection's keys as
                ' span numbers.
                If Me.CurSelSpanID = 0 Then '目前选择最后所有的跨的最左边的地方
                    For Each strBeamSpanID In Me.clsBeamInfor.clsBeamSpans.Keys
                        ' The last span's right length is written only when blnZXBSpan is False;
                        ' otherwise it keeps its previous number rather than being reset.
                        If CInt(strBeamSpanID) = clsBeamInfor.iBeamSpans Then '只保留最后一跨
                            If BeamSpanClass.blnZXBSpan = False Then
                                CType(Me.clsBeamInfor.clsBeamSpans(strBeamSpanID), BeamSpanClass).lRTDuanDianLenght = CInt(Trim(StrText))
                            End If
                        Else
                            CType(Me.clsBeamInfor.clsBeamSpans(strBeamSpanID), BeamSpanClass).lRTDuanDianLenght = CInt(Trim(StrText))
                        End If
                    Next
                Else
                    ' A single selected span writes only its own right length; lengths are not
                    ' copied to neighbouring spans the way top bars are.
                    If Me.CurSelSpanID = clsBeamInfor.iBeamSpans Then
                        If BeamSpanClass.blnZXBSpan = False Then
                            CType(Me.clsBeamInfor.clsBeamSpans(Me.CurSelSpanID), BeamSpanClass).lRTDuanDianLenght = CInt(Trim(StrText))
                        End If
                    Else
                        CType(Me.clsBeamInfor.clsBeamSpans(Me.CurSelSpanID), BeamSpanClass).lRTDuanDianLenght = CInt(Trim(StrText))
                    End If
                End If

                ' Up and Down navigate spans, and Enter tabs on.
                If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
                    MoveNextEditSpan(e, Me.CurSelSpanID)
                Else
                    System.Windows.Forms.SendKeys.Send("{Tab}")
                End If

            Else
                ' A rejected entry only shows a message; the text is not selected and nothing is
                ' stored.
                MsgBox("数据输入错误", MsgBoxStyle.Exclamation)
            End If
        End If

    End Sub

    '取得钢筋的值
    Private Sub LBDuanDianLen_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LBDuanDianLen.KeyDown

        '取得钢筋的值
        Dim StrText As String
        ' This is the left-bottom counterpart of RTDuanDianLen, and the span-1 end is governed by
        ' blnAXBSpan.
        StrText = LBDuanDianLen.Text
        If Len(Trim(LBDuanDianLen.Text)) = 0 Then
            LBDuanDianLen.Text = "" '把所有的全角/半角空格都去掉
            StrText = "0"
        End If

        ' As above, a blank box has already become "0", so the length test does not block any of
        ' the three keys.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down And Len(Trim(StrText)) > 0 Then
            If IsNumeric(Trim(StrText)) AndAlso FitsInteger(CDbl(Trim(StrText))) Then
                byeChange = 1 '有改变

                Dim strBeamSpanID As Object


                ' With every span selected, span 1's left length is skipped when blnAXBSpan is
                ' True, and every other span gets the number.
                If Me.CurSelSpanID = 0 Then '目前选择最后所有的跨的最左边的地方
                    For Each strBeamSpanID In Me.clsBeamInfor.clsBeamSpans.Keys
                        ' Span numbers come from CInt on the collection key, so key 1 is the first
                        ' span.
                        If CInt(strBeamSpanID) = 1 Then
                            If BeamSpanClass.blnAXBSpan = False Then
                                CType(Me.clsBeamInfor.clsBeamSpans(strBeamSpanID), BeamSpanClass).lLBDuanDianLenght = CInt(Trim(StrText))
                            End If
                        Else
                            CType(Me.clsBeamInfor.clsBeamSpans(strBeamSpanID), BeamSpanClass).lLBDuanDianLenght = CInt(Trim(StrText))
                        End If
                    Next
                Else
                    ' The left end of span 1 is written only when blnAXBSpan is False, and the old
                    ' value stays otherwise.
                    If Me.CurSelSpanID = 1 Then '此时是第一跨，射线向左端点没有意义。
                        If BeamSpanClass.blnAXBSpan = False Then
                            CType(Me.clsBeamInfor.clsBeamSpans(Me.CurSelSpanID), BeamSpanClass).lLBDuanDianLenght = CInt(Trim(StrText))
                        End If
                    Else
                        CType(Me.clsBeamInfor.clsBeamSpans(Me.CurSelSpanID), BeamSpanClass).lLBDuanDianLenght = CInt(Trim(StrText))
                    End If


                End If
                If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
                    MoveNextEditSpan(e, Me.CurSelSpanID)
                Else
                    System.Windows.Forms.SendKeys.Send("{Tab}")
                End If
            Else
                ' The message is the same for non-numeric text and for numbers outside the Integer
                ' range.
                MsgBox("数据输入错误", MsgBoxStyle.Exclamation)
            End If
        End If

    End Sub

    '取得钢筋的值
    Private Sub RBDuanDianLen_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RBDuanDianLen.KeyDown


        '取得钢筋的值
        Dim StrText As String
        ' This is the right-bottom counterpart of RTDuanDianLen, with the last span governed by
        ' blnZXBSpan.
        StrText = RBDuanDianLen.Text
        If Len(Trim(RBDuanDianLen.Text)) = 0 Then
            RBDuanDianLen.Text = "" '把所有的全角/半角空格都去掉
            StrText = "0"
        End If

        ' The keys are listed in a different order here, but since blank text became "0" the
        ' outcome is the same: all three keys commit.
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter And Len(Trim(StrText)) > 0 Then
            If IsNumeric(Trim(StrText)) AndAlso FitsInteger(CDbl(Trim(StrText))) Then
                byeChange = 1 '有改变

                Dim strBeamSpanID As Object
                ' With every span selected, each right-bottom length is set, except the last
                ' span's when blnZXBSpan is True.
                If Me.CurSelSpanID = 0 Then '目前选择最后所有的跨的最左边的地方
                    For Each strBeamSpanID In Me.clsBeamInfor.clsBeamSpans.Keys '在所有的跨的右边改变底部钢筋端点长度
                        If CInt(strBeamSpanID) = clsBeamInfor.iBeamSpans Then
                            If BeamSpanClass.blnZXBSpan = False Then
                                CType(Me.clsBeamInfor.clsBeamSpans(strBeamSpanID), BeamSpanClass).lRBDuanDianLenght = CInt(Trim(StrText))
                            End If
                        Else
                            CType(Me.clsBeamInfor.clsBeamSpans(strBeamSpanID), BeamSpanClass).lRBDuanDianLenght = CInt(Trim(StrText))
                        End If
                    Next
                Else
                    '这个时候如果是最后一跨，则要分辨是否是梁跨化，分还分成两个,一旦处理完，默认显示到第一个TextBox中
                    If Me.CurSelSpanID = clsBeamInfor.iBeamSpans Then
                        ' If blnZXBSpan is True, the last span keeps its old right-bottom length
                        ' and nothing is written.
                        If BeamSpanClass.blnZXBSpan = False Then
                            CType(Me.clsBeamInfor.clsBeamSpans(Me.CurSelSpanID), BeamSpanClass).lRBDuanDianLenght = CInt(Trim(StrText))
                        End If
                    Else
                        CType(Me.clsBeamInfor.clsBeamSpans(Me.CurSelSpanID), BeamSpanClass).lRBDuanDianLenght = CInt(Trim(StrText))
                    End If

                End If

                ' Enter here does not send Tab; it switches to the SteelData tab and starts again
                ' at the first box.
                If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
                    MoveNextEditSpan(e, Me.CurSelSpanID)
                Else
                    '默认显示到第一个TextBox中
                    BeamDataTab.SelectedTab = SteelDataTabPage
                    ' Focus returns to TTFullSteel, so the page's input cycle begins again at the
                    ' top full-length bars.
                    TTFullSteel.Focus()
                End If
            Else
                MsgBox("数据输入错误", MsgBoxStyle.Exclamation)
            End If
        End If

    End Sub
#End Region

#End Region

End Class
