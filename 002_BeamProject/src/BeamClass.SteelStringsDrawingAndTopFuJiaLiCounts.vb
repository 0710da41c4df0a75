' Copies beam-level bar and hanger settings from BeamClass down to the span objects in
' clsBeamSpans, draws the spans side by side into a Graphics surface, and builds top negative bars
' and erection bars into clsBeamSteel. Each setter first writes the beam-level field. It then
' copies the value to every span or only to the span picked by CurSelSpanNo, handling span 1
' specially when BeamSpanClass.blnAXBSpan is set and the last span when blnZXBSpan is set.
' CountTopFuSteel walks the spans left to right and calls FindTSteelConnectSpan to find how far a
' bar runs across spans flagged blnTtoRConnect, then moves its own loop counter past them.
' CountJiaLiSteel skips those same flagged spans and sizes each erection bar from the end lengths
' of the neighbouring spans. Both counting routines read clsBeamSpans by integer keys 1 to
' iBeamSpans.
Imports SteelProject.clsFujinV2
Imports SteelProject.clsFujinV2.UserType
Partial Public Class BeamClass
    Inherits ParentBeamClass
    ''' <summary>
    ''' Reading returns the sRDiaoJin that all counted spans share, or an empty string once any two
    ''' differ. Span 1 is not counted when blnAXBSpan is set, and the last span is not counted when
    ''' blnZXBSpan is set. Writing goes to all spans or only to the selected span.
    ''' </summary>
    Public Property sRDiaoJin As String
        Get
            Dim KeyValue As Object
            ' "-1" marks that no reference value has been taken yet; the first counted span
            ' replaces it.
            Dim tmpDiaoJin As String = "-1"
            Dim tmpstring As String
            ' If every span is an excluded end span, tmpstring is never assigned and the getter
            ' returns Nothing.
            For Each KeyValue In clsBeamSpans.Keys
                ' The empty Then branch is how excluded end spans are skipped; VB's And evaluates
                ' both sides of each test.
                If (KeyValue = 1 And BeamSpanClass.blnAXBSpan) Or (KeyValue = BeamSpans And BeamSpanClass.blnZXBSpan) Then
                Else
                    If tmpDiaoJin = "-1" Then
                        tmpDiaoJin = CType(clsBeamSpans.Item(KeyValue), BeamSpanClass).sRDiaoJin
                        tmpstring = tmpDiaoJin
                    End If
                    ' Once tmpstring has been reset to "", later matches never restore it. For
                    ' example, span values A, B, A give "" and not A.
                    If CType(clsBeamSpans.Item(KeyValue), BeamSpanClass).sRDiaoJin <> tmpDiaoJin Then
                        tmpstring = ""
                    End If
                End If
            Next
            Return tmpstring
        End Get
        Set(ByVal Value As String)
            Dim KeyValue As Object
            ' The beam field is always updated; only the copy into spans depends on CurSelSpanNo.
            RDiaoJin = Value  '面板中点击激活时，更新背景参数
            ' CurSelSpanNo 0 selects the whole beam; any other value is used directly as a key
            ' into clsBeamSpans.
            If CurSelSpanNo = 0 Then '如果当前选中集合按钮为“" & Me.gobj(Me.gobjID.LSpan) & "总数”
                For Each KeyValue In clsBeamSpans.Keys
                    ' Variable-section end spans never take the value. Their iLCiLiangW,
                    ' iRCiLiangW and both DiaoJin strings are cleared instead, so a whole-beam
                    ' edit resets them.
                    If (KeyValue = 1 And BeamSpanClass.blnAXBSpan) Or (KeyValue = BeamSpans And BeamSpanClass.blnZXBSpan) Then '"& Me.gobj(Me.gobjID.LSpan) & "为不等截面时
                        CType(clsBeamSpans.Item(KeyValue), BeamSpanClass).iLCiLiangW = 0
                        CType(clsBeamSpans.Item(KeyValue), BeamSpanClass).iRCiLiangW = 0
                        CType(clsBeamSpans.Item(KeyValue), BeamSpanClass).sLDiaoJin = ""
                        CType(clsBeamSpans.Item(KeyValue), BeamSpanClass).sRDiaoJin = ""
                    Else
                        CType(clsBeamSpans.Item(KeyValue), BeamSpanClass).sRDiaoJin = RDiaoJin
                    End If
                Next
            Else   '如果当前选中按钮为“Span" & CurSelSpanNo
                ' Picking such an end span clears it the same way, so the entered value is kept
                ' only in the beam-level field.
                If (CurSelSpanNo = 1 And BeamSpanClass.blnAXBSpan) Or (CurSelSpanNo = BeamSpans And BeamSpanClass.blnZXBSpan) Then   '" & Me.gobj(Me.gobjID.LSpan) & "为不等截面时，向其它塔头弹出修改
                    CType(clsBeamSpans.Item(CurSelSpanNo), BeamSpanClass).iLCiLiangW = 0
                    CType(clsBeamSpans.Item(CurSelSpanNo), BeamSpanClass).iRCiLiangW = 0
                    CType(clsBeamSpans.Item(CurSelSpanNo), BeamSpanClass).sLDiaoJin = ""
                    CType(clsBeamSpans.Item(CurSelSpanNo), BeamSpanClass).sRDiaoJin = ""
                Else
                    CType(clsBeamSpans.Item(CurSelSpanNo), BeamSpanClass).sRDiaoJin = RDiaoJin '由选中"' & Me.gobj(Me.gobjID.LSpan) & '"集合按钮改到某个"' & Me.gobj(Me.gobjID.LSpan) & CurSelSpanNo
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The setter copies the value to every span without any condition, overwriting per-span edits;
    ''' sTBFullSteel below follows the same pattern.
    ''' </summary>
    Public Property sTTFullSteel() As String
        Get
            Return TTFullSteel
        End Get
        Set(ByVal Value As String)
            Dim KeyValue As Object
            TTFullSteel = Value
            For Each KeyValue In clsBeamSpans.Keys
                CType(clsBeamSpans.Item(KeyValue), BeamSpanClass).sTTFullSteel = TTFullSteel
            Next
        End Set
    End Property

    Public Property sTBFullSteel() As String
        Get
            Return TBFullSteel
        End Get
        Set(ByVal Value As String)
            Dim KeyValue As Object
            TBFullSteel = Value
            For Each KeyValue In clsBeamSpans.Keys
                CType(clsBeamSpans.Item(KeyValue), BeamSpanClass).sTBFullSteel = TBFullSteel
            Next
        End Set
    End Property
    ''' <summary>
    ''' Only spans whose iXBSectHeight is 0 receive the value. Spans with a section height keep
    ''' their own string, so the beam field and those spans can differ.
    ''' </summary>
    Public Property sBTFullSteel() As String
        Get
            Return BTFullSteel
        End Get
        Set(ByVal Value As String)
            Dim KeyValue As Object
            BTFullSteel = Value
            For Each KeyValue In clsBeamSpans.Keys
                If CType(clsBeamSpans.Item(KeyValue), BeamSpanClass).iXBSectHeight = 0 Then
                    CType(clsBeamSpans.Item(KeyValue), BeamSpanClass).sBTFullSteel = BTFullSteel
                End If
            Next
        End Set
    End Property
    ''' <summary>
    ''' Uses the same iXBSectHeight = 0 filter as sBTFullSteel.
    ''' </summary>
    Public Property sBBFullSteel() As String
        Get
            Return BBFullSteel
        End Get
        Set(ByVal Value As String)
            Dim KeyValue As Object
            BBFullSteel = Value
            For Each KeyValue In clsBeamSpans.Keys
                If CType(clsBeamSpans.Item(KeyValue), BeamSpanClass).iXBSectHeight = 0 Then
                    CType(clsBeamSpans.Item(KeyValue), BeamSpanClass).sBBFullSteel = BBFullSteel
                End If
            Next

            '贯穿筋是独立的面板里按默认值布置，其它钢筋只有做少量修改才弹出整体修改
        End Set
    End Property
    ''' <summary>
    ''' The setter's targets depend on CurSelSpanNo, on whether the selected span is a
    ''' variable-section end span, and on each span's iXBSectHeight.
    ''' </summary>
    Public Property sMBFullSteel() As String
        Get
            Return MBFullSteel
        End Get
        Set(ByVal Value As String)
            Dim KeyValue As Object
            ' The value is trimmed before it is stored, so whitespace-only input counts as empty
            ' in the Length test below.
            MBFullSteel = Value.Trim
            If CurSelSpanNo = 0 Then '如果当前选中集合按钮为“Beam总数”
                For Each KeyValue In clsBeamSpans.Keys
                    CType(clsBeamSpans.Item(KeyValue), BeamSpanClass).sMBFullSteel = MBFullSteel
                Next
            Else
                ' When an end span is selected, an empty value clears only that span. A non-empty
                ' value goes to that span and to every span whose iXBSectHeight is 0.
                If (CurSelSpanNo = 1 And BeamSpanClass.blnAXBSpan) Or (CurSelSpanNo = BeamSpans And BeamSpanClass.blnZXBSpan) Then '  '默认到所有的Beam大塔头中（如果大塔头不存在背景数据时）
                    If MBFullSteel.Length = 0 Then
                        CType(clsBeamSpans.Item(CurSelSpanNo), BeamSpanClass).sMBFullSteel = MBFullSteel
                    Else
                        For Each KeyValue In clsBeamSpans.Keys
                            ' The empty Then skips other spans that have a section height.
                            ' Example: 4 spans, CurSelSpanNo 1, span 4 height 500; spans 1, 2 and
                            ' 3 are written and span 4 is left alone.
                            If KeyValue <> CurSelSpanNo And CType(clsBeamSpans.Item(KeyValue), BeamSpanClass).iXBSectHeight > 0 Then
                            Else
                                CType(clsBeamSpans.Item(KeyValue), BeamSpanClass).sMBFullSteel = MBFullSteel
                            End If
                        Next
                    End If
                Else '"Beam" & CurSelSpanNo
                    '默认到所有的Beam的大塔头中（如果大塔头不存在背景数据时）
                    For Each KeyValue In clsBeamSpans.Keys
                        ' When an ordinary span is selected, every span is written except spans
                        ' with a section height whose own value is still empty. A section-height
                        ' span that already holds a value is overwritten.
                        If CType(clsBeamSpans.Item(KeyValue), BeamSpanClass).iXBSectHeight > 0 And CType(clsBeamSpans.Item(KeyValue), BeamSpanClass).sMBFullSteel.Length = 0 Then
                        Else
                            CType(clsBeamSpans.Item(KeyValue), BeamSpanClass).sMBFullSteel = MBFullSteel
                        End If
                    Next
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Follows the same selection rules as sMBFullSteel but does not trim, so a whitespace-only
    ''' value counts as non-empty.
    ''' </summary>
    Public Property sMTFullSteel() As String
        Get
            Return MTFullSteel
        End Get
        Set(ByVal Value As String)
            Dim KeyValue As Object
            MTFullSteel = Value
            If CurSelSpanNo = 0 Then  '如果当前选中集合按钮为“Beam总数”
                For Each KeyValue In clsBeamSpans.Keys
                    CType(clsBeamSpans.Item(KeyValue), BeamSpanClass).sMTFullSteel = MTFullSteel
                Next
            Else
                If (CurSelSpanNo = 1 And BeamSpanClass.blnAXBSpan) Or (CurSelSpanNo = BeamSpans And BeamSpanClass.blnZXBSpan) Then '   '默认到所有的'Beam'大塔头中（如果大塔头不存在背景数据时）
                    If MTFullSteel.Length = 0 Then
                        CType(clsBeamSpans.Item(CurSelSpanNo), BeamSpanClass).sMTFullSteel = MTFullSteel
                    Else
                        For Each KeyValue In clsBeamSpans.Keys
                            If KeyValue <> CurSelSpanNo And CType(clsBeamSpans.Item(KeyValue), BeamSpanClass).iXBSectHeight > 0 Then
                            Else
                                CType(clsBeamSpans.Item(KeyValue), BeamSpanClass).sMTFullSteel = MTFullSteel
                            End If
                        Next
                    End If
                Else  '选中"' & Me.gobj(Me.gobjID.LSpan) & '"集合按钮改到某个"' & Me.gobj(Me.gobjID.LSpan) & CurSelSpanNo
                    '默认到所有的'Beam'的塔头中（如果塔头不存在背景数据时）
                    For Each KeyValue In clsBeamSpans.Keys
                        If CType(clsBeamSpans.Item(KeyValue), BeamSpanClass).iXBSectHeight > 0 And CType(clsBeamSpans.Item(KeyValue), BeamSpanClass).sMTFullSteel.Length = 0 Then
                        Else
                            CType(clsBeamSpans.Item(KeyValue), BeamSpanClass).sMTFullSteel = MTFullSteel
                        End If
                    Next
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns the first span from StartSpan onward whose blnTtoRConnect is False. Example: with 4
    ''' spans, StartSpan 2, spans 2 and 3 flagged and span 4 not, the result is 4.
    ''' </summary>
    Private Function FindTSteelConnectSpan(ByVal StartSpan As Integer) As Integer
        Dim LastBeamSpan As Integer
        Dim tmpBSpan As BeamSpanClass
        Dim SpanNum As Integer
        LastBeamSpan = iBeamSpans
        For SpanNum = StartSpan To LastBeamSpan
            tmpBSpan = CType(clsBeamSpans.Item(SpanNum), BeamSpanClass)
            If tmpBSpan.blnTtoRConnect Then
            Else
                Exit For
            End If
        Next
        ' If every span is flagged, the For loop finishes with SpanNum = LastBeamSpan + 1, which
        ' callers test as the bar running through the last span. If StartSpan is already past the
        ' end, StartSpan comes back unchanged.
        Return SpanNum
    End Function


    '在Graphic对象中画Beam图形
    Public Function DrawBeamPic(ByVal x As Long, ByVal y As Long, ByRef Graphic As System.Drawing.Graphics) As System.Drawing.Point
        ' The initial instance is replaced on the first pass; it only gives the variable a value.
        Dim tmpBeamSpanD As New BeamSpanClass
        Dim SpanNum As Integer
        DrawBeamPic = New System.Drawing.Point  '返回总的Beam长、高值
        ' Clearing and switching to pixel units happen before any span draws, so the spans' lDraw*
        ' values are read as pixels.
        Graphic.Clear(Color.Black)
        Graphic.PageUnit = System.Drawing.GraphicsUnit.Pixel
        ' x and y are passed ByVal, so moving them here does not affect the caller. Spans that
        ' come back as Nothing are skipped without moving the origin.
        For SpanNum = 1 To iBeamSpans     '画完所有跨，共iBeamSpans跨
            tmpBeamSpanD = CType(clsBeamSpans.Item(SpanNum), BeamSpanClass)
            If tmpBeamSpanD Is Nothing Then
            Else
                tmpBeamSpanD.DrawSpanPic(x, y, Graphic)   '画完每一个Beam跨
                ' A span with a section height moves the next span right by lDrawXBW and up by
                ' lDrawZZH. It adds only to the returned width.
                If tmpBeamSpanD.iXBSectHeight > 0 Then   '如果有大塔头
                    x = x + tmpBeamSpanD.lDrawXBW    '累计起点
                    y = y - tmpBeamSpanD.lDrawZZH
                    DrawBeamPic.X = DrawBeamPic.X + tmpBeamSpanD.lDrawXBW
                Else
                    ' An ordinary span moves the origin right by its span width plus both column
                    ' widths. The same sum is added to the returned width.
                    x = x + tmpBeamSpanD.lDrawSpanW + tmpBeamSpanD.lDrawLLZZW + tmpBeamSpanD.lDrawLRZZW   '累计起点
                    DrawBeamPic.X = DrawBeamPic.X + tmpBeamSpanD.lDrawSpanW + tmpBeamSpanD.lDrawLLZZW + tmpBeamSpanD.lDrawLRZZW
                    ' Y is overwritten by each ordinary span, so the last ordinary span sets the
                    ' returned height. If there is none, Y stays 0.
                    DrawBeamPic.Y = y + tmpBeamSpanD.lDrawSpanH + tmpBeamSpanD.lDrawZZH * 6
                End If
            End If
        Next
    End Function


    '负筋计算
    Public Sub CountTopFuSteel()
        ' HasSpan holds the result of FindTSteelConnectSpan, and StartSpan keeps where the current
        ' bar group began.
        Dim SpanNum As Integer, HasSpan As Integer = 1, StartSpan As Integer
        Dim SteelNum As Integer = 0, SteelGs As Integer
        Dim tmpBeamSpan As BeamSpanClass
        Dim NewSteel As SteelClass
        Dim lLenth1 As Long, lLenth2 As Long, lLenth3 As Long, lLenth4 As Long
        Dim tmpstr As String
        Dim arr As ArrayList
        Dim sngDiam As Integer = 0
        SpanNum = 0
        tmpBeamSpan = New BeamSpanClass
        arr = New ArrayList
        tmpstr = ""

        NewSteel = New SteelClass
        '--------计算第一跨负筋长-----------------
        For SpanNum = 1 To iBeamSpans     '按顺序，先取第一跨，再取第二跨......np跨
            tmpBeamSpan = CType(clsBeamSpans.Item(SpanNum), BeamSpanClass)
            ' An ordinary span 1 takes its left support bars from sLTopSteel.
            If tmpBeamSpan.iSpanID = 1 And Not BeamSpanClass.blnAXBSpan Then
                If GetSteelTypeNum(tmpBeamSpan.sLTopSteel, arr) Then
                    StartSpan = SpanNum
                    For Each tmpstr In arr   '拆分开集合里的不同负筋
                        ' Each arr entry is parsed into count, grade and diameter; an entry that
                        ' fails to parse adds no bar.
                        If GetSteelGsDjZj(tmpstr, SteelNum, SteelGs, sngDiam) Then
                            NewSteel.iGrade = SteelGs
                            NewSteel.iNum = SteelNum
                            NewSteel.sngDiameter = sngDiam
                            NewSteel.sSteelName = "梁负筋"
                            NewSteel.iSteelType = 1 '1负筋
                            '第一长段L1
                            '第二长段L2
                            lLenth2 = GetDaJieLen(sComWanGouLeng, SteelGs, sngDiam) '弯曲段
                            '搭接长度等于左端或右端之外多一个成角段
                            '判断此负筋连接几跨
                            SpanNum = StartSpan
                            ' The search starts at span 1 itself, so span 1's own blnTtoRConnect
                            ' decides whether the bar continues.
                            HasSpan = FindTSteelConnectSpan(SpanNum)  '当前塔头都连接到第'+str(HasSpan)+'跨，再判断每一跨塔头的具体长度
                            ' The bar stays within span 1 and ends with one hook, L2.
                            If HasSpan = SpanNum Then   '当前负筋只在第'+str(HasSpan)+'跨布置
                                ' L1 is the left end length plus both left column widths, minus
                                ' one cover.
                                lLenth1 = tmpBeamSpan.lLTDuanDianLenght + tmpBeamSpan.iLLWidth + tmpBeamSpan.iLRWidth - byeComBaoHuCengDeep  '计算第一长度
                                NewSteel.lLs("L1") = lLenth1
                                NewSteel.lLs("L2") = lLenth2
                                NewSteel.sSteelCode = "1003.2"
                            ElseIf HasSpan <= iBeamSpans Then   '如果在第一跨(不包括第一跨)到最后一跨之间
                                ' L1 is the run from span 1 to HasSpan (from GetSpanLength) plus
                                ' HasSpan's left end length, minus one cover.
                                lLenth1 = GetSpanLength(SpanNum, True, HasSpan, False) - byeComBaoHuCengDeep + CType(clsBeamSpans.Item(HasSpan), BeamSpanClass).lLTDuanDianLenght  '计算第一长度
                                NewSteel.lLs("L1") = lLenth1
                                NewSteel.lLs("L2") = lLenth2
                                NewSteel.sSteelCode = "1003.2"
                            Else      '如果在最后一跨
                                ' Here every span from StartSpan onward is flagged, so the bar
                                ' runs the full beam and loses cover at both ends.
                                lLenth1 = GetSpanLength(SpanNum, True, iBeamSpans, True) - 2 * byeComBaoHuCengDeep  '计算第一长度
                                ' When the last span has a section height, L2 becomes that height
                                ' minus two covers and the hook length moves to L3.
                                If BeamSpanClass.blnZXBSpan Then   '最后一跨是大塔头
                                    lLenth4 = lLenth2
                                    lLenth2 = CType(clsBeamSpans.Item(iBeamSpans), BeamSpanClass).iXBSectHeight - 2 * byeComBaoHuCengDeep  '计算第二长度
                                Else
                                    lLenth4 = GetDaJieLen(sComWanGouLeng, SteelGs, sngDiam) '弯曲段
                                End If
                                NewSteel.lLs("L1") = lLenth1
                                NewSteel.lLs("L2") = lLenth2
                                NewSteel.lLs("L3") = lLenth4
                                NewSteel.sSteelCode = "2002.3"
                            End If
                            ' The right-support section below then starts from the span where this
                            ' bar stopped. When HasSpan is past the end, that section does nothing
                            ' and the loop ends.
                            SpanNum = HasSpan
                            clsBeamSteel.Add(NewSteel)
                            ' A fresh SteelClass is made after each Add, so the next entry does
                            ' not change the object already in clsBeamSteel.
                            NewSteel = Nothing
                            NewSteel = New SteelClass
                        End If
                    Next
                End If  '判断第一跨左侧是否有负筋
            ElseIf tmpBeamSpan.iSpanID = 1 And BeamSpanClass.blnAXBSpan Then
                ' When span 1 has a section height, its bars come from sRTopSteel instead of
                ' sLTopSteel.
                If GetSteelTypeNum(CType(clsBeamSpans.Item(SpanNum), BeamSpanClass).sRTopSteel, arr) Then
                    StartSpan = SpanNum
                    For Each tmpstr In arr   '拆分开集合里的不同负筋
                        If GetSteelGsDjZj(tmpstr, SteelNum, SteelGs, sngDiam) Then
                            NewSteel.iGrade = SteelGs
                            NewSteel.iNum = SteelNum
                            NewSteel.sngDiameter = sngDiam
                            NewSteel.sSteelName = "梁负筋"
                            NewSteel.iSteelType = 1 '1负筋
                            '第一长段L1
                            '第二长段L2
                            '判断此负筋连接几跨
                            SpanNum = StartSpan
                            ' The search starts at span 2, so span 1's own flag is not consulted
                            ' here.
                            HasSpan = FindTSteelConnectSpan(SpanNum + 1)  '当前塔头都连接到第'+str(HasSpan)+'跨，再判断每一跨塔头的具体长度
                            ' L2 is span 1's section height minus two covers.
                            lLenth2 = CType(clsBeamSpans.Item(1), BeamSpanClass).iXBSectHeight - 2 * byeComBaoHuCengDeep   '二长第二塔头中，小塔头截面尺寸为连接端尺寸；大塔头截面尺寸仍为原尺寸
                            If HasSpan <= iBeamSpans Then   '如果不在最后一跨,包括第二跨
                                ' L1 adds span 1's lSpanLength to the GetSpanLength run, plus
                                ' HasSpan's left end length, minus one cover.
                                lLenth1 = GetSpanLength(SpanNum, False, HasSpan, False) + CType(clsBeamSpans.Item(1), BeamSpanClass).lSpanLength + CType(clsBeamSpans.Item(HasSpan), BeamSpanClass).lLTDuanDianLenght - byeComBaoHuCengDeep  '计算第一长度
                                NewSteel.lLs("L1") = lLenth1
                                NewSteel.lLs("L2") = lLenth2
                                NewSteel.sSteelCode = "1003.2"
                                SpanNum = HasSpan
                            Else      '如果在最后一跨
                                ' When the bar reaches an ordinary last span, L1 loses two covers
                                ' and L3 is a hook.
                                If Not BeamSpanClass.blnZXBSpan Then  '最后一跨不是大塔头
                                    lLenth1 = GetSpanLength(SpanNum, False, BeamSpans, True) + CType(clsBeamSpans.Item(1), BeamSpanClass).lSpanLength - 2 * byeComBaoHuCengDeep  '计算第一长度
                                    lLenth3 = GetDaJieLen(sComWanGouLeng, SteelGs, sngDiam) '弯曲段
                                    NewSteel.lLs("L1") = lLenth1
                                    NewSteel.lLs("L2") = lLenth2
                                    NewSteel.lLs("L3") = lLenth3
                                    NewSteel.sSteelCode = "2002.2"
                                    SpanNum = HasSpan
                                Else
                                    ' When both end spans have a section height, L1 adds both end
                                    ' span lengths, and L3 is the last span's section height minus
                                    ' two covers.
                                    lLenth1 = GetSpanLength(SpanNum, False, BeamSpans, False) + CType(clsBeamSpans.Item(1), BeamSpanClass).lSpanLength + CType(clsBeamSpans.Item(BeamSpans), BeamSpanClass).lSpanLength - 2 * byeComBaoHuCengDeep  '计算第一长度
                                    lLenth3 = CType(clsBeamSpans.Item(BeamSpans), BeamSpanClass).iXBSectHeight - 2 * byeComBaoHuCengDeep '弯曲段
                                    NewSteel.lLs("L1") = lLenth1
                                    NewSteel.lLs("L2") = lLenth2
                                    NewSteel.lLs("L3") = lLenth3
                                    NewSteel.sSteelCode = "2002.2"
                                    SpanNum = HasSpan
                                End If
                            End If
                            clsBeamSteel.Add(NewSteel)
                            NewSteel = Nothing
                            NewSteel = New SteelClass
                        End If
                    Next
                End If
            End If
            '--------计算最后一塔头负筋-----------------
            If SpanNum < iBeamSpans Then   '先算出Beam除最后一跨外的负筋
                ' The bars are read from the right top string of the span where the loop now
                ' stands.
                If GetSteelTypeNum(CType(clsBeamSpans.Item(SpanNum), BeamSpanClass).sRTopSteel, arr) Then
                    StartSpan = SpanNum
                    For Each tmpstr In arr   '拆分开集合里的不同负筋
                        If GetSteelGsDjZj(tmpstr, SteelNum, SteelGs, sngDiam) Then
                            NewSteel.iGrade = SteelGs
                            NewSteel.iNum = SteelNum
                            NewSteel.sngDiameter = sngDiam
                            NewSteel.sSteelName = "梁负筋"
                            NewSteel.iSteelType = 1 '1负筋
                            '第一长段L1
                            '第二长段L2
                            SpanNum = StartSpan
                            ' The search starts at the next span, so the current span's own flag
                            ' is not consulted.
                            HasSpan = FindTSteelConnectSpan(SpanNum + 1)  '当前塔头都连接到第'+str(HasSpan)+'跨，再判断每一跨塔头的具体长度
                            If HasSpan <= iBeamSpans Then   '如果不在最后一跨
                                lLenth1 = GetSpanLength(SpanNum, False, HasSpan, False)
                                ' HasSpan = SpanNum + 1 means the next span is not flagged, so the
                                ' bar only crosses the shared support.
                                If HasSpan = (SpanNum + 1) Then
                                    ' Both sides use the longer of the two end lengths. Example:
                                    ' right end 1800 and left end 2000 add 2 × 2000 = 4000.
                                    lLenth1 = lLenth1 + 2 * IIf(CType(clsBeamSpans.Item(SpanNum), BeamSpanClass).lRTDuanDianLenght > CType(clsBeamSpans.Item(HasSpan), BeamSpanClass).lLTDuanDianLenght, CType(clsBeamSpans.Item(SpanNum), BeamSpanClass).lRTDuanDianLenght, CType(clsBeamSpans.Item(HasSpan), BeamSpanClass).lLTDuanDianLenght)   '"+str(SpanNum)+"右塔头到"+str(HasSpan)+"左塔头之间的长度
                                Else
                                    ' When the bar crosses flagged spans, each end uses its own
                                    ' end length.
                                    lLenth1 = lLenth1 + CType(clsBeamSpans.Item(SpanNum), BeamSpanClass).lRTDuanDianLenght + CType(clsBeamSpans.Item(HasSpan), BeamSpanClass).lLTDuanDianLenght   '"+str(SpanNum)+"右塔头到"+str(HasSpan)+"左塔头之间的长度
                                End If
                                NewSteel.lLs("L1") = lLenth1
                                NewSteel.sSteelCode = "0001"
                                ' SpanNum is set to HasSpan - 1 so that Next lands on HasSpan,
                                ' whose right support is handled next.
                                SpanNum = HasSpan - 1
                            Else
                                ' The bar runs to the beam end, so L1 is the GetSpanLength run
                                ' plus the start span's right end length, minus one cover.
                                lLenth1 = GetSpanLength(SpanNum, False, iBeamSpans, True)
                                lLenth1 = lLenth1 + CType(clsBeamSpans.Item(SpanNum), BeamSpanClass).lRTDuanDianLenght - byeComBaoHuCengDeep    '计算第一长度
                                If BeamSpanClass.blnZXBSpan Then   '最后一跨是大塔头
                                    lLenth2 = CType(clsBeamSpans.Item(BeamSpans), BeamSpanClass).iXBSectHeight - 2 * byeComBaoHuCengDeep  '大塔头截面高度
                                Else
                                    lLenth2 = GetDaJieLen(sComWanGouLeng, SteelGs, sngDiam) '弯曲段
                                End If
                                NewSteel.lLs("L1") = lLenth1
                                NewSteel.lLs("L2") = lLenth2
                                ' With HasSpan = iBeamSpans + 1, SpanNum becomes iBeamSpans, and
                                ' Next ends the loop.
                                NewSteel.sSteelCode = "1003.3"
                                SpanNum = HasSpan - 1
                            End If
                            clsBeamSteel.Add(NewSteel)
                            NewSteel = Nothing
                            NewSteel = New SteelClass
                        End If
                    Next
                End If
            ElseIf SpanNum = BeamSpans Then    '再算出最后一跨处的负筋
                ' Reached only when the loop stands on the last span; this builds its right end
                ' bars.
                If GetSteelTypeNum(CType(clsBeamSpans.Item(BeamSpans), BeamSpanClass).sRTopSteel, arr) Then
                    For Each tmpstr In arr   '拆分开集合里的不同负筋
                        If GetSteelGsDjZj(tmpstr, SteelNum, SteelGs, sngDiam) Then
                            NewSteel.iGrade = SteelGs
                            NewSteel.iNum = SteelNum
                            NewSteel.sngDiameter = sngDiam
                            NewSteel.sSteelName = "梁负筋"
                            NewSteel.iSteelType = 1 '1负筋
                            '第一长段L1
                            '第二长段L2
                            lLenth1 = CType(clsBeamSpans.Item(BeamSpans), BeamSpanClass).lRTDuanDianLenght + CType(clsBeamSpans.Item(BeamSpans), BeamSpanClass).iRLWidth + CType(clsBeamSpans.Item(BeamSpans), BeamSpanClass).iRRWidth - byeComBaoHuCengDeep  '计算第一长度
                            lLenth2 = GetDaJieLen(sComWanGouLeng, SteelGs, sngDiam) '根部锚入段
                            NewSteel.lLs("L1") = lLenth1
                            NewSteel.lLs("L2") = lLenth2
                            NewSteel.sSteelCode = "1003.3"
                            clsBeamSteel.Add(NewSteel)
                            NewSteel = Nothing
                            NewSteel = New SteelClass
                        End If
                    Next
                End If
            End If

        Next

    End Sub

    '计算架立筋
    Public Sub CountJiaLiSteel()
        ' Builds one erection bar group per unflagged span; its length depends on the end lengths
        ' of the neighbouring spans.
        Dim SpanNum As Integer, SteelNum As Integer, SteelGs As Integer
        Dim tmpBeamSpan As BeamSpanClass
        Dim NewSteel As SteelClass
        Dim lLenth As Long, lLenth1 As Long, lLenth2 As Long
        Dim tmpstr As String
        Dim arr As ArrayList
        Dim sngDiam As Integer = 0
        SpanNum = 0
        tmpBeamSpan = New BeamSpanClass
        arr = New ArrayList
        tmpstr = ""

        NewSteel = New SteelClass
        For SpanNum = 1 To iBeamSpans
            tmpBeamSpan = CType(clsBeamSpans.Item(SpanNum), BeamSpanClass)
            ' Flagged spans get no erection bar; CountTopFuSteel runs a continuous bar across
            ' them.
            If tmpBeamSpan.blnTtoRConnect Then

            Else
                If GetSteelTypeNum(tmpBeamSpan.sJiaLiSteel, arr) Then
                    For Each tmpstr In arr   '拆分开集合里多个架立筋
                        If GetSteelGsDjZj(tmpstr, SteelNum, SteelGs, sngDiam) Then  '获取当前架立筋配筋Num、Gs
                            NewSteel.iGrade = SteelGs
                            NewSteel.iNum = SteelNum
                            NewSteel.sngDiameter = sngDiam
                            NewSteel.sSteelName = "架立筋"
                            NewSteel.iSteelType = 1 '1负筋
                            '第一长段L1
                            If SpanNum = 1 Then    '如果是第一跨
                                ' Span 1 has no left neighbour, so its own left end length is
                                ' used.
                                lLenth1 = CType(clsBeamSpans.Item(1), BeamSpanClass).lLTDuanDianLenght
                            Else
                                ' If the previous span is neither flagged nor given a section
                                ' height, the longer of the two end lengths is used. This matches
                                ' the 2 × maximum used for a single-support bar in
                                ' CountTopFuSteel.
                                If Not (CType(clsBeamSpans.Item(SpanNum - 1), BeamSpanClass).blnTtoRConnect Or CType(clsBeamSpans.Item(SpanNum - 1), BeamSpanClass).iXBSectHeight <> 0) Then
                                    lLenth1 = IIf(CType(clsBeamSpans.Item(SpanNum - 1), BeamSpanClass).lRTDuanDianLenght > CType(clsBeamSpans.Item(SpanNum), BeamSpanClass).lLTDuanDianLenght, CType(clsBeamSpans.Item(SpanNum - 1), BeamSpanClass).lRTDuanDianLenght, CType(clsBeamSpans.Item(SpanNum), BeamSpanClass).lLTDuanDianLenght)
                                Else
                                    lLenth1 = CType(clsBeamSpans.Item(SpanNum), BeamSpanClass).lLTDuanDianLenght
                                End If
                            End If
                            ' The last span has no right neighbour, so its own right end length is
                            ' used.
                            If SpanNum = BeamSpans Then     '如果是最后一跨
                                lLenth2 = CType(clsBeamSpans.Item(BeamSpans), BeamSpanClass).lRTDuanDianLenght
                            Else
                                ' Mirrors the left-side rule, using the next span.
                                If Not (CType(clsBeamSpans.Item(SpanNum + 1), BeamSpanClass).blnTtoRConnect Or CType(clsBeamSpans.Item(SpanNum + 1), BeamSpanClass).iXBSectHeight <> 0) Then
                                    lLenth2 = IIf(CType(clsBeamSpans.Item(SpanNum), BeamSpanClass).lRTDuanDianLenght > CType(clsBeamSpans.Item(SpanNum + 1), BeamSpanClass).lLTDuanDianLenght, CType(clsBeamSpans.Item(SpanNum), BeamSpanClass).lRTDuanDianLenght, CType(clsBeamSpans.Item(SpanNum + 1), BeamSpanClass).lLTDuanDianLenght)
                                Else
                                    lLenth2 = CType(clsBeamSpans.Item(SpanNum), BeamSpanClass).lRTDuanDianLenght
                                End If
                            End If
                            ' The bar fills the gap between the two end lengths and laps iDaJieLen
                            ' into each. Example: 6000 + 2 × 150 − 2000 − 1800 = 2500.
                            lLenth = tmpBeamSpan.lSpanLength + 2 * tmpBeamSpan.iDaJieLen - lLenth1 - lLenth2   '计算第一长度
                            NewSteel.lLs("L1") = lLenth
                            NewSteel.sSteelCode = "0001"
                            ' A fresh SteelClass is made after each Add, so entries stay separate.
                            clsBeamSteel.Add(NewSteel)
                            NewSteel = Nothing
                            NewSteel = New SteelClass
                        End If
                    Next
                End If
            End If
        Next
    End Sub


End Class   '类结束
