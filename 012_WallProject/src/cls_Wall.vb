' Holds a wall as a numbered set of spans and works on them as a group. Property setters push one
' setting down to every span. The bln...Equal checks report whether all spans share a value,
' mostly by comparing each span with span 1. The ArrListGet...Equal methods collect the steel
' types that every span has in common. Deleting and copying spans rekey the Hashtable so keys stay
' 1 through iSpanNos, and the count is updated last. Steel extraction and drawing walk the spans
' and pass each one the shared arguments, with one wait form showing progress. Settings given
' through the properties reach only spans already in clsWallSpans, so spans must be in place
' before the properties are set.
Option Strict Off
''' <summary>
''' The real span data lives in the cls_WallSpan objects. The wall fields below only keep the last
''' value pushed to all of them, so a wall field and a span can differ once a span is changed
''' directly or added later.
''' </summary>
Public Class cls_Wall
    Inherits WallProject.cls_ParentWall
    ''' <summary>
    ''' Keys are span numbers from 1 and values are cls_WallSpan objects. DeleWallSpans and
    ''' CopyWallSpan rekey the spans so keys run 1..iSpanNos, with each span's iSpanNo equal to its
    ''' key. A Hashtable keeps no key order, so For Each over Keys does not by itself visit spans by
    ''' number.
    ''' </summary>
    Public clsWallSpans As New Hashtable '柱跨集合
    ''' <summary>
    ''' Holds one tenth of the value passed to sngDrawScale, and that tenth is what the spans
    ''' receive.
    ''' </summary>
    Dim DrawScale As Single '画图比例因子
    Dim DrawDefault As Boolean '是否缺省画图
    Dim DaJieNum As Integer '打接个数
    Dim DaJieJianDis As String '大节间距
    ''' <summary>
    ''' These flags cache the last value set through the matching bln properties. blnBaseDownNode
    ''' can also overwrite CountBaseSteel from a single span.
    ''' </summary>
    Dim CountBoardLevelSteel As Boolean
    Dim CountHollowDSteel As Boolean
    Dim CountBaseSteel As Boolean = False
    Dim ShowLevelSteel As Boolean
    Dim ShowLengthwayssteel As Boolean
    ''' <summary>
    ''' Each list holds the result of the last call to the matching ArrListGet...Equal method: span
    ''' 1's steel type objects that have an equal match, by iNo, in every span.
    ''' </summary>
    Public ArrLevelSteelEqual As New ArrayList
    Public ArrLevelSteelLEqual As New ArrayList
    Public ArrLevelSteelREqual As New ArrayList
    Public ArrLengthwaysSteelEqual As New ArrayList
    Public ArrLengthwaysSteelTEqual As New ArrayList
    Public ArrLengthwaysSteelDEqual As New ArrayList

    ''' <summary>
    ''' One wait form per wall object, shown and hidden by FrmShow_Wait and FrmHide_Wait for both
    ''' steel passes.
    ''' </summary>
    Dim frmwait As New Frm_Wait
    ''' <summary>
    ''' Setting this stores the flag and copies it into every span now in clsWallSpans. The getter
    ''' returns only the stored copy, which blnBaseDownNode may also refresh from a span.
    ''' </summary>
    Public Property blnCountBaseSteel() As Boolean
        Set(ByVal Value As Boolean)
            CountBaseSteel = Value
            For Each key In clsWallSpans.Keys
                CType(clsWallSpans(key), cls_WallSpan).blnCountBaseSteel = Value
            Next


        End Set
        Get
            Return CountBaseSteel
        End Get
    End Property

    ''' <summary>
    ''' Uses the same push-down pattern: the value goes to every existing span, and a span added
    ''' afterwards keeps its own setting until this property is set again.
    ''' </summary>
    Public Property blnCountBoardLevelSteel() As Boolean
        Set(ByVal Value As Boolean)
            CountBoardLevelSteel = Value
            For Each key In clsWallSpans.Keys
                CType(clsWallSpans(key), cls_WallSpan).blnCountBoardLevelSteel = Value
            Next
        End Set
        Get
            Return CountBoardLevelSteel

        End Get
    End Property
    Public Property blnCountHollowDSteel() As Boolean
        Set(ByVal Value As Boolean)
            CountHollowDSteel = Value
            For Each key In clsWallSpans.Keys
                CType(clsWallSpans(key), cls_WallSpan).blnCountHollowDSteel = Value
            Next
        End Set
        Get
            Return CountHollowDSteel
        End Get
    End Property

    Public Property blnShowLevelsteel() As Boolean
        Set(ByVal Value As Boolean)
            ShowLevelSteel = Value
            For Each key In clsWallSpans.Keys
                CType(clsWallSpans(key), cls_WallSpan).blnShowLevelSteel = Value
            Next
        End Set
        Get
            Return ShowLevelSteel

        End Get
    End Property
    Public Property blnShowLengthwayssteel() As Boolean
        Set(ByVal Value As Boolean)
            ShowLengthwayssteel = Value
            For Each key In clsWallSpans.Keys
                CType(clsWallSpans(key), cls_WallSpan).blnShowLengthwaysSteel = Value
            Next
        End Set
        Get
            Return ShowLengthwayssteel

        End Get
    End Property
    ''' <summary>
    ''' Negative values are ignored and zero is accepted. The field and every span get Value / 10,
    ''' and the getter multiplies back. Setting 5 stores 0.5, each span's sngDrawScale becomes 0.5,
    ''' and reading returns 5.
    ''' </summary>
    Public Property sngDrawScale() As Single
        Set(ByVal Value As Single)
            If Value >= 0 Then
                DrawScale = Value / 10
                For Each key In clsWallSpans.Keys
                    CType(clsWallSpans(key), cls_WallSpan).sngDrawScale = DrawScale
                Next
            End If

        End Set
        Get
            Return DrawScale * 10

        End Get
    End Property
    ''' <summary>
    ''' Pushed unchanged to every existing span; no range check is made here.
    ''' </summary>
    Public Property iDaJieNum() As Integer
        Set(ByVal Value As Integer)
            DaJieNum = Value
            For Each key In clsWallSpans.Keys
                CType(clsWallSpans(key), cls_WallSpan).iDaJieNum = Value
            Next
        End Set
        Get
            Return DaJieNum

        End Get
    End Property
    ''' <summary>
    ''' Kept as text and handed to each span as-is, with no parsing at wall level.
    ''' </summary>
    Public Property sDaJieJianDis() As String
        Set(ByVal Value As String)
            DaJieJianDis = Value
            For Each key In clsWallSpans.Keys
                CType(clsWallSpans(key), cls_WallSpan).sDaJieJianDis = Value
            Next
        End Set
        Get
            Return DaJieJianDis

        End Get
    End Property
    ''' <summary>
    ''' Each span receives the stored DrawDefault, which is the value just set.
    ''' </summary>
    Public Property blnDrawDefault() As Boolean
        Set(ByVal Value As Boolean)
            DrawDefault = Value
            For Each key In clsWallSpans.Keys
                CType(clsWallSpans(key), cls_WallSpan).blnDrawDefault = DrawDefault
            Next
        End Set
        Get
            Return DrawDefault
        End Get
    End Property

    ''' <summary>
    ''' Span 1 is the reference. The result is False as soon as any span's lSpanW differs from span
    ''' 1's, and True when all match. With no spans the loop never runs and True is returned without
    ''' reading span 1. With spans but no key 1, clsWallSpans(1) is Nothing and the member access
    ''' throws.
    ''' </summary>
    Public Function blnSpanWEqual() As Boolean
        Dim str
        For Each str In clsWallSpans.Keys
            If CType(clsWallSpans(str), cls_WallSpan).lSpanW <> CType(clsWallSpans(1), cls_WallSpan).lSpanW Then
                Return False

            End If
        Next
        Return True
    End Function
    ''' <summary>
    ''' Checks the board level steel flag against span 1 the same way. True means one wall-level
    ''' value describes every span.
    ''' </summary>
    Public Function blnCountBoardLevelSteelEqual() As Boolean
        Dim Key
        For Each Key In clsWallSpans.Keys
            If CType(clsWallSpans(Key), cls_WallSpan).blnCountBoardLevelSteel <> CType(clsWallSpans(1), cls_WallSpan).blnCountBoardLevelSteel Then
                Return False
            End If

        Next

        Return True

    End Function
    ''' <summary>
    ''' Finds a span whose bottom node type is 5 and returns True for the first one visited. Before
    ''' returning, it copies that span's blnCountBaseSteel into the wall's CountBaseSteel field
    ''' without pushing it to the other spans. Hashtable order is not span order, so when several
    ''' spans match, span number does not decide which flag is taken. Returns False when no span
    ''' matches or there are no spans.
    ''' </summary>
    Public Function blnBaseDownNode() As Boolean
        Dim str
        For Each str In clsWallSpans.Keys
            If CType(clsWallSpans(str), cls_WallSpan).iDownNodeType = 5 Then
                CountBaseSteel = CType(clsWallSpans(str), cls_WallSpan).blnCountBaseSteel
                Return True
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' The checks from here through blnDBoardHEqual repeat the blnSpanWEqual pattern, each for one
    ''' span field. blnNodeTypeEqual is the exception.
    ''' </summary>
    Public Function blnCountHollwDSteelEqual() As Boolean
        Dim str
        For Each str In clsWallSpans.Keys
            If CType(clsWallSpans(str), cls_WallSpan).blnCountHollowDSteel <> CType(clsWallSpans(1), cls_WallSpan).blnCountHollowDSteel Then
                Return False

            End If
        Next
        Return True
    End Function
    Public Function blnHideBeamHEqual() As Boolean
        Dim str
        For Each str In clsWallSpans.Keys
            If CType(clsWallSpans(str), cls_WallSpan).iHideBeamH <> CType(clsWallSpans(1), cls_WallSpan).iHideBeamH Then
                Return False

            End If
        Next
        Return True
    End Function
    Public Function blnHideColumWEqual() As Boolean
        Dim str
        For Each str In clsWallSpans.Keys
            If CType(clsWallSpans(str), cls_WallSpan).iHideColumW <> CType(clsWallSpans(1), cls_WallSpan).iHideColumW Then
                Return False

            End If
        Next
        Return True
    End Function
    Public Function blnSpanHEqual() As Boolean
        Dim str
        For Each str In clsWallSpans.Keys
            If CType(clsWallSpans(str), cls_WallSpan).lSpanH <> CType(clsWallSpans(1), cls_WallSpan).lSpanH Then
                Return False

            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Unlike the other checks, this compares within each span. It is True only when every span's
    ''' top node type equals its own bottom node type, and spans need not agree with each other.
    ''' Spans with types 2/2 and 3/3 give True; one span with 2/3 gives False.
    ''' </summary>
    Public Function blnNodeTypeEqual() As Boolean
        Dim str
        For Each str In clsWallSpans.Keys
            If CType(clsWallSpans(str), cls_WallSpan).iTopNodeType <> CType(clsWallSpans(str), cls_WallSpan).iDownNodeType Then
                Return False
            End If
        Next
        Return True
    End Function
    Public Function blnSpanLengEqual() As Boolean
        Dim str
        For Each str In clsWallSpans.Keys
            If CType(clsWallSpans(str), cls_WallSpan).lSpanLen <> CType(clsWallSpans(1), cls_WallSpan).lSpanLen Then
                Return False

            End If
        Next
        Return True
    End Function
    Public Function blnLengthwaysSteelEqual() As Boolean
        Dim str
        For Each str In clsWallSpans.Keys
            ' The steel descriptions are strings, so spans match only when the text is identical
            ' under <>.
            If CType(clsWallSpans(str), cls_WallSpan).sLengthwaysSteel <> CType(clsWallSpans(1), cls_WallSpan).sLengthwaysSteel Then
                Return False
            End If
        Next
        Return True
    End Function

    Public Function blnLevelSteelEqual() As Boolean
        Dim str
        For Each str In clsWallSpans.Keys
            If CType(clsWallSpans(str), cls_WallSpan).sLevelSteel <> CType(clsWallSpans(1), cls_WallSpan).sLevelSteel Then
                Return False

            End If
        Next
        Return True
    End Function
    Public Function blnLengthwaysDisEqual() As Boolean
        Dim str
        For Each str In clsWallSpans.Keys
            If CType(clsWallSpans(str), cls_WallSpan).iLengthwayDis <> CType(clsWallSpans(1), cls_WallSpan).iLengthwayDis Then
                Return False

            End If
        Next
        Return True
    End Function
    Public Function blnLevelDisEqual() As Boolean
        Dim str
        For Each str In clsWallSpans.Keys
            If CType(clsWallSpans(str), cls_WallSpan).iLevelDis <> CType(clsWallSpans(1), cls_WallSpan).iLevelDis Then
                Return False

            End If
        Next
        Return True
    End Function
    Public Function blnLaSteelEqual() As Boolean
        Dim str
        For Each str In clsWallSpans.Keys
            If CType(clsWallSpans(str), cls_WallSpan).sLaSteel <> CType(clsWallSpans(1), cls_WallSpan).sLaSteel Then
                Return False

            End If
        Next
        Return True
    End Function
    ''' <summary>
    ''' The four lap checks test bottom and top lap values separately, each against span 1. They
    ''' never compare one span's top with the next span's bottom.
    ''' </summary>
    Public Function blnDownDaJieDisEqual() As Boolean
        Dim str
        For Each str In clsWallSpans.Keys
            If CType(clsWallSpans(str), cls_WallSpan).sDownDaJieDis <> CType(clsWallSpans(1), cls_WallSpan).sDownDaJieDis Then
                Return False

            End If
        Next
        Return True
    End Function
    Public Function blnDownDaJieLenEqual() As Boolean
        Dim str
        For Each str In clsWallSpans.Keys
            If CType(clsWallSpans(str), cls_WallSpan).sDownDaJieLen <> CType(clsWallSpans(1), cls_WallSpan).sDownDaJieLen Then
                Return False

            End If
        Next
        Return True
    End Function
    Public Function blnTopDaJieDisEqual() As Boolean
        Dim str
        For Each str In clsWallSpans.Keys
            If CType(clsWallSpans(str), cls_WallSpan).sTopDaJieDis <> CType(clsWallSpans(1), cls_WallSpan).sTopDaJieDis Then
                Return False

            End If
        Next
        Return True
    End Function
    Public Function blnTopDaJieLenEqual() As Boolean
        Dim str
        For Each str In clsWallSpans.Keys
            If CType(clsWallSpans(str), cls_WallSpan).sTopDaJieLen <> CType(clsWallSpans(1), cls_WallSpan).sTopDaJieLen Then
                Return False

            End If
        Next
        Return True
    End Function
    ''' <summary>
    ''' Top and bottom board heights are tested independently, each against span 1's value.
    ''' </summary>
    Public Function blnTBoardHEqual() As Boolean
        Dim str
        For Each str In clsWallSpans.Keys
            If CType(clsWallSpans(str), cls_WallSpan).lTopBoardH <> CType(clsWallSpans(1), cls_WallSpan).lTopBoardH Then
                Return False
            End If

        Next
        Return True

    End Function
    Public Function blnDBoardHEqual() As Boolean
        Dim str
        For Each str In clsWallSpans.Keys
            If CType(clsWallSpans(str), cls_WallSpan).lDownBoardH <> CType(clsWallSpans(1), cls_WallSpan).lDownBoardH Then
                Return False
            End If
        Next
        Return True

    End Function

    ''' <summary>
    ''' True only when span 1 holds a hollow under key iHollow and every span holds one under that
    ''' key for which blnCompHollow against span 1's hollow is true. A missing key in span 1 or in
    ''' any span gives False. If anything throws, the empty Catch lets the function end without a
    ''' Return, so it yields False, the Boolean default.
    ''' </summary>
    Public Function blnclsHollowEqual(ByVal iHollow As Integer) As Boolean
        Dim clshollow As cls_Hollow
        Try
            If CType(clsWallSpans(1), cls_WallSpan).clsHollow.Contains(iHollow) Then
                clshollow = CType(CType(clsWallSpans(1), cls_WallSpan).clsHollow(iHollow), cls_Hollow)

            Else
                Return False
            End If
            ' Span 1 is visited too and compared with its own hollow.
            For Each str As Object In clsWallSpans.Keys
                If CType(clsWallSpans(str), cls_WallSpan).clsHollow.Contains(iHollow) Then
                    If Not CType(CType(clsWallSpans(str), cls_WallSpan).clsHollow(iHollow), cls_Hollow).blnCompHollow(clshollow) Then
                        Return False
                    End If
                Else
                    Return False
                End If

            Next
            Return True
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Same span-1 comparison for the section library name.
    ''' </summary>
    Public Function blnSectLibNameEqual() As Boolean
        Dim str
        For Each str In clsWallSpans.Keys
            If CType(clsWallSpans(str), cls_WallSpan).sSectLibName <> CType(clsWallSpans(1), cls_WallSpan).sSectLibName Then
                Return False
            End If
        Next
        Return True
    End Function
    ''' <summary>
    ''' No reference span is used. Every span must hold sDyName in arrDyData with text equal to
    ''' sDyData, and a span lacking the name gives False. An empty collection gives True.
    ''' </summary>
    Public Function blnSectDyDataEqual(ByVal sDyName As String, ByVal sDyData As String) As Boolean
        Dim arrdydata As cls_WallSpan
        Dim key
        Dim str As String
        For Each key In clsWallSpans.Keys
            ' Assigning the Object item straight to a cls_WallSpan variable relies on Option
            ' Strict Off for the implicit conversion.
            arrdydata = clsWallSpans(key)
            If arrdydata.arrDyData.Contains(sDyName) Then
                str = arrdydata.arrDyData(sDyName)
                If str <> sDyData Then
                    Return False
                End If

            Else
                Return False
            End If
        Next
        Return True

    End Function
    '替换钢筋用
    Public Function FindSpanLevelSteel(ByVal iNo As Integer) As Boolean
        ' Searches every span's clsLevelSteel for a steel type with this iNo and returns True at
        ' the first hit. Returns False when none has it or there are no spans. Only iNo is
        ' compared, not the rest of the steel data.
        Dim clssteel As cls_SteelType
        Dim str0, str1
        For Each str0 In clsWallSpans.Keys
            For Each str1 In CType(clsWallSpans(str0), cls_WallSpan).clsLevelSteel.Keys

                clssteel = CType(CType(clsWallSpans(str0), cls_WallSpan).clsLevelSteel(str1), cls_SteelType)
                If clssteel.iNo = iNo Then '找到替代
                    Return True

                End If
            Next
        Next
        Return False
    End Function
    ''' <summary>
    ''' The finders from here repeat the same search over the left and right level steel and the
    ''' three lengthways steel collections.
    ''' </summary>
    Public Function FindSpanLevelLSteel(ByVal iNo As Integer) As Boolean
        Dim clssteel As cls_SteelType
        Dim str0, str1
        For Each str0 In clsWallSpans.Keys
            For Each str1 In CType(clsWallSpans(str0), cls_WallSpan).clsLevelSteelL.Keys

                clssteel = CType(CType(clsWallSpans(str0), cls_WallSpan).clsLevelSteelL(str1), cls_SteelType)
                If clssteel.iNo = iNo Then '找到替代
                    Return True

                End If
            Next
        Next
        Return False
    End Function
    Public Function FindSpanLevelRSteel(ByVal iNo As Integer) As Boolean
        Dim clssteel As cls_SteelType
        Dim str0, str1
        For Each str0 In clsWallSpans.Keys
            For Each str1 In CType(clsWallSpans(str0), cls_WallSpan).clsLevelSteelR.Keys

                clssteel = CType(CType(clsWallSpans(str0), cls_WallSpan).clsLevelSteelR(str1), cls_SteelType)
                If clssteel.iNo = iNo Then '找到替代
                    Return True

                End If
            Next
        Next
        Return False
    End Function
    Public Function FindSpanLengwaysDSteel(ByVal iNo As Integer) As Boolean
        Dim clssteel As cls_SteelType
        Dim str0, str1
        For Each str0 In clsWallSpans.Keys
            For Each str1 In CType(clsWallSpans(str0), cls_WallSpan).clsLengwaysSteelD.Keys

                clssteel = CType(CType(clsWallSpans(str0), cls_WallSpan).clsLengwaysSteelD(str1), cls_SteelType)
                If clssteel.iNo = iNo Then '找到替代
                    Return True

                End If
            Next
        Next
        Return False
    End Function
    Public Function FindSpanLengwaysTSteel(ByVal iNo As Integer) As Boolean
        Dim clssteel As cls_SteelType
        Dim str0, str1
        For Each str0 In clsWallSpans.Keys
            For Each str1 In CType(clsWallSpans(str0), cls_WallSpan).clsLengwaysSteelT.Keys

                clssteel = CType(CType(clsWallSpans(str0), cls_WallSpan).clsLengwaysSteelT(str1), cls_SteelType)
                If clssteel.iNo = iNo Then '找到替代
                    Return True

                End If
            Next
        Next
        Return False
    End Function
    Public Function FindSpanLengwaysSteel(ByVal iNo As Integer) As Boolean
        Dim clssteel As cls_SteelType
        Dim str0, str1
        For Each str0 In clsWallSpans.Keys
            For Each str1 In CType(clsWallSpans(str0), cls_WallSpan).clsLengwaysSteel.Keys

                clssteel = CType(CType(clsWallSpans(str0), cls_WallSpan).clsLengwaysSteel(str1), cls_SteelType)
                If clssteel.iNo = iNo Then '找到替代
                    Return True

                End If
            Next
        Next
        Return False
    End Function
    ''' <summary>
    ''' For each steel type of span 1, scans every span, span 1 included, for a steel type with the
    ''' same iNo that blnCompSteelTypeEqual accepts. Span 1's object is kept only if every span has
    ''' such a match. Example: span 1 holds iNo 1 and 2, and span 2 holds an equal iNo 1 but a
    ''' different iNo 2, so the list holds only span 1's iNo 1 object.
    ''' </summary>
    Public Function ArrListGetLevelSteelEqual() As ArrayList
        Dim TempArrList As New ArrayList
        Try

            Dim Steeltype1 As cls_SteelType
            Dim Steeltype2 As cls_SteelType
            Dim blnequal As Boolean
            For Each str As Object In CType(clsWallSpans(1), cls_WallSpan).clsLevelSteel.Keys
                Steeltype1 = CType(CType(clsWallSpans(1), cls_WallSpan).clsLevelSteel(str), cls_SteelType)
                For Each strNext In clsWallSpans.Keys
                    ' Reset for each span. If a span has no match, the inner scan leaves this
                    ' False, the span loop stops early, and the type is left out.
                    blnequal = False
                    For Each str4 In CType(clsWallSpans(strNext), cls_WallSpan).clsLevelSteel.Keys
                        Steeltype2 = CType(CType(clsWallSpans(strNext), cls_WallSpan).clsLevelSteel(str4), cls_SteelType)
                        If Steeltype2.iNo = Steeltype1.iNo Then
                            If Steeltype1.blnCompSteelTypeEqual(Steeltype2) Then
                                blnequal = True
                                Exit For
                            End If

                        End If
                    Next
                    If blnequal = False Then
                        Exit For
                    End If
                Next
                If blnequal = True Then
                    TempArrList.Add(Steeltype1)

                End If
            Next
            ' The list cleared here is the one returned by the previous call, so a caller still
            ' holding that result sees it emptied. This point is reached only when the loops
            ' finish; on an exception the field keeps its old list.
            Me.ArrLevelSteelEqual.Clear()
            ArrLevelSteelEqual = TempArrList
            ArrListGetLevelSteelEqual = TempArrList
        Catch ex As Exception
            ' Also the result when there are no spans or no key 1, because reading span 1's
            ' collection then throws.
            ArrListGetLevelSteelEqual = Nothing

        End Try

    End Function
    ''' <summary>
    ''' The methods from here repeat ArrListGetLevelSteelEqual for the left and right level steel
    ''' and the three lengthways steel collections, each filling its own Arr...Equal field.
    ''' </summary>
    Public Function ArrListGetLevelSteelLEqual() As ArrayList
        Dim TempArrList As New ArrayList
        Try

            Dim Steeltype1 As cls_SteelType
            Dim Steeltype2 As cls_SteelType
            Dim blnequal As Boolean
            For Each str As Object In CType(clsWallSpans(1), cls_WallSpan).clsLevelSteelL.Keys
                Steeltype1 = CType(CType(clsWallSpans(1), cls_WallSpan).clsLevelSteelL(str), cls_SteelType)
                For Each strNext In clsWallSpans.Keys
                    blnequal = False
                    For Each str4 In CType(clsWallSpans(strNext), cls_WallSpan).clsLevelSteelL.Keys
                        Steeltype2 = CType(CType(clsWallSpans(strNext), cls_WallSpan).clsLevelSteelL(str4), cls_SteelType)
                        If Steeltype2.iNo = Steeltype1.iNo Then
                            If Steeltype1.blnCompSteelTypeEqual(Steeltype2) Then
                                blnequal = True
                                Exit For
                            End If

                        End If
                    Next
                    If blnequal = False Then
                        Exit For
                    End If
                Next
                If blnequal = True Then
                    TempArrList.Add(Steeltype1)

                End If
            Next
            Me.ArrLevelSteelLEqual.Clear()
            ArrLevelSteelLEqual = TempArrList
            ArrListGetLevelSteelLEqual = TempArrList
        Catch ex As Exception
            ArrListGetLevelSteelLEqual = Nothing

        End Try

    End Function
    Public Function ArrListGetLevelSteelREqual() As ArrayList
        Dim TempArrList As New ArrayList
        Try

            Dim Steeltype1 As cls_SteelType
            Dim Steeltype2 As cls_SteelType
            Dim blnequal As Boolean
            For Each str As Object In CType(clsWallSpans(1), cls_WallSpan).clsLevelSteelR.Keys
                Steeltype1 = CType(CType(clsWallSpans(1), cls_WallSpan).clsLevelSteelR(str), cls_SteelType)
                For Each strNext In clsWallSpans.Keys
                    blnequal = False
                    For Each str4 In CType(clsWallSpans(strNext), cls_WallSpan).clsLevelSteelR.Keys
                        Steeltype2 = CType(CType(clsWallSpans(strNext), cls_WallSpan).clsLevelSteelR(str4), cls_SteelType)
                        If Steeltype2.iNo = Steeltype1.iNo Then
                            If Steeltype1.blnCompSteelTypeEqual(Steeltype2) Then
                                blnequal = True
                                Exit For
                            End If

                        End If

                    Next
                    If blnequal = False Then
                        Exit For
                    End If
                Next
                If blnequal = True Then
                    TempArrList.Add(Steeltype1)

                End If
            Next
            Me.ArrLevelSteelREqual.Clear()
            ArrLevelSteelREqual = TempArrList
            ArrListGetLevelSteelREqual = TempArrList
        Catch ex As Exception
            ArrListGetLevelSteelREqual = Nothing

        End Try

    End Function
    Public Function ArrListGetLengthwaysSteelEqual() As ArrayList
        Dim TempArrList As New ArrayList
        Try

            Dim Steeltype1 As cls_SteelType
            Dim Steeltype2 As cls_SteelType
            Dim blnequal As Boolean
            For Each str As Object In CType(clsWallSpans(1), cls_WallSpan).clsLengwaysSteel.Keys
                Steeltype1 = CType(CType(clsWallSpans(1), cls_WallSpan).clsLengwaysSteel(str), cls_SteelType)
                For Each strNext In clsWallSpans.Keys
                    blnequal = False
                    For Each str4 In CType(clsWallSpans(strNext), cls_WallSpan).clsLengwaysSteel.Keys
                        Steeltype2 = CType(CType(clsWallSpans(strNext), cls_WallSpan).clsLengwaysSteel(str4), cls_SteelType)
                        If Steeltype2.iNo = Steeltype1.iNo Then
                            If Steeltype1.blnCompSteelTypeEqual(Steeltype2) Then
                                blnequal = True
                                Exit For
                            End If

                        End If

                    Next
                    If blnequal = False Then
                        Exit For
                    End If
                Next
                If blnequal = True Then
                    TempArrList.Add(Steeltype1)

                End If
            Next
            Me.ArrLengthwaysSteelEqual.Clear()
            ArrLengthwaysSteelEqual = TempArrList
            ArrListGetLengthwaysSteelEqual = TempArrList
        Catch ex As Exception
            ArrListGetLengthwaysSteelEqual = Nothing

        End Try

    End Function
    Public Function ArrListGetLengthwaysSteelTEqual() As ArrayList
        Dim TempArrList As New ArrayList
        Try

            Dim Steeltype1 As cls_SteelType
            Dim Steeltype2 As cls_SteelType
            Dim blnequal As Boolean
            For Each str As Object In CType(clsWallSpans(1), cls_WallSpan).clsLengwaysSteelT.Keys
                Steeltype1 = CType(CType(clsWallSpans(1), cls_WallSpan).clsLengwaysSteelT(str), cls_SteelType)
                For Each strNext In clsWallSpans.Keys
                    blnequal = False
                    For Each str4 In CType(clsWallSpans(strNext), cls_WallSpan).clsLengwaysSteelT.Keys
                        Steeltype2 = CType(CType(clsWallSpans(strNext), cls_WallSpan).clsLengwaysSteelT(str4), cls_SteelType)
                        If Steeltype2.iNo = Steeltype1.iNo Then
                            If Steeltype1.blnCompSteelTypeEqual(Steeltype2) Then
                                blnequal = True
                                Exit For
                            End If

                        End If
                    Next
                    If blnequal = False Then
                        Exit For
                    End If
                Next
                If blnequal = True Then
                    TempArrList.Add(Steeltype1)

                End If
            Next
            Me.ArrLengthwaysSteelTEqual.Clear()
            ArrLengthwaysSteelTEqual = TempArrList
            ArrListGetLengthwaysSteelTEqual = TempArrList
        Catch ex As Exception
            ArrListGetLengthwaysSteelTEqual = Nothing

        End Try

    End Function
    Public Function ArrListGetLengthwaysSteelDEqual() As ArrayList
        Dim TempArrList As New ArrayList
        Try

            Dim Steeltype1 As cls_SteelType
            Dim Steeltype2 As cls_SteelType
            Dim blnequal As Boolean
            For Each str As Object In CType(clsWallSpans(1), cls_WallSpan).clsLengwaysSteelD.Keys
                Steeltype1 = CType(CType(clsWallSpans(1), cls_WallSpan).clsLengwaysSteelD(str), cls_SteelType)
                For Each strNext In clsWallSpans.Keys
                    blnequal = False
                    For Each str4 In CType(clsWallSpans(strNext), cls_WallSpan).clsLengwaysSteelD.Keys
                        Steeltype2 = CType(CType(clsWallSpans(strNext), cls_WallSpan).clsLengwaysSteelD(str4), cls_SteelType)
                        If Steeltype2.iNo = Steeltype1.iNo Then
                            If Steeltype1.blnCompSteelTypeEqual(Steeltype2) Then
                                blnequal = True
                                Exit For
                            End If

                        End If
                    Next
                    If blnequal = False Then
                        Exit For
                    End If
                Next
                If blnequal = True Then
                    TempArrList.Add(Steeltype1)

                End If
            Next
            Me.ArrLengthwaysSteelDEqual.Clear()
            ArrLengthwaysSteelDEqual = TempArrList
            ArrListGetLengthwaysSteelDEqual = TempArrList
        Catch ex As Exception
            ArrListGetLengthwaysSteelDEqual = Nothing

        End Try

    End Function
    ''' <summary>
    ''' Empties clsWallSteel, then has each span run CountWallSpanSteel with the same
    ''' arrSteelExpData list passed by reference. The progress bar runs from 1 to Count + 1 while i
    ''' reaches at most Count, so Value stays inside the range. With no spans the form just shows
    ''' and hides.
    ''' </summary>
    Public Function CountWallSteel(ByRef arrSteelExpData As ArrayList)
        Dim i As Integer = 1
        clsWallSteel.Clear()
        FrmShow_Wait("请稍候正在抽取钢筋......", clsWallSpans.Count + 1)
        For Each str As Object In clsWallSpans.Keys
            frmwait.PrBarWait.Value = i
            CType(clsWallSpans(str), cls_WallSpan).CountWallSpanSteel(arrSteelExpData)
            i = i + 1
            ' Lets the wait form repaint and move its bar between spans, since the loop runs on
            ' the UI thread.
            Application.DoEvents()
        Next
        FrmHide_Wait()
    End Function
    ''' <summary>
    ''' Same pass as CountWallSteel, except each span runs CountWallSpanSteelType. clsWallSteel is
    ''' emptied here too, so running one pass after the other starts each from an empty
    ''' clsWallSteel.
    ''' </summary>
    Public Function CountWallSteelType()

        Dim i As Integer = 1
        clsWallSteel.Clear()
        FrmShow_Wait("请稍候正在计算钢筋类型组......", clsWallSpans.Count + 1)
        For Each str As Object In clsWallSpans.Keys
            frmwait.PrBarWait.Value = i
            CType(clsWallSpans(str), cls_WallSpan).CountWallSpanSteelType()
            i = i + 1
            Application.DoEvents()
        Next
        FrmHide_Wait()

    End Function


    ''' <summary>
    ''' Draws the spans in turn on Graphic, which is first cleared to black and set to pixel units.
    ''' Each span's DrawSpanPic gets the X, Y and Deep returned by the one before, so each span
    ''' starts where the last ended. Deep starts from the lDrawSpanW of the span keyed iSpanNos. An
    ''' exception ends in Nothing, since the empty Catch falls through without a Return.
    ''' </summary>
    Public Function DrawWallPic(ByVal x As Long, ByVal y As Long, ByRef Graphic As Graphics) As cls_DrawPos
        Dim clsTempspan As New cls_WallSpan
        Dim str
        Dim clsdrawpos As New cls_DrawPos
        Try
            Graphic.Clear(Color.Black)
            Graphic.PageUnit = Drawing.GraphicsUnit.Pixel
            clsdrawpos.X = x
            clsdrawpos.Y = y
            If clsWallSpans.Count > 0 Then
                ' The Count guard keeps an empty wall from reading a missing span; Deep is then
                ' left as new cls_DrawPos set it.
                clsdrawpos.Deep = CType(clsWallSpans(iSpanNos), cls_WallSpan).lDrawSpanW
            End If
            For Each str In clsWallSpans.Keys
                clsTempspan = clsWallSpans(str)
                ' The position check is what stops drawing once a span returns Nothing. Every
                ' later span is skipped, and Nothing is what the method returns.
                If Not clsTempspan Is Nothing And Not clsdrawpos Is Nothing Then
                    clsdrawpos = clsTempspan.DrawSpanPic(clsdrawpos.X, clsdrawpos.Y, clsdrawpos.Deep, Graphic)
                End If
            Next
            Return clsdrawpos
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Unlike DrawWallPic, no position is chained between spans. Every span gets the same x, y,
    ''' lWidth and lHeigth for its own DrawSpanPlan call.
    ''' </summary>
    Public Function DrawWallPlan(ByVal x As Long, ByVal y As Long, ByVal lWidth As Long, ByVal lHeigth As Long, ByRef Graphic As Graphics)
        Dim clsTempspan As New cls_WallSpan
        Dim str
        For Each str In clsWallSpans.Keys
            clsTempspan = CType(clsWallSpans(str), cls_WallSpan)
            If Not clsTempspan Is Nothing Then
                clsTempspan.DrawSpanPlan(x, y, lWidth, lHeigth, Graphic)
            End If
        Next
    End Function

    ''' <summary>
    ''' Removes delnum spans starting at delstart and closes the gap. Example with 5 spans, delstart
    ''' 2, delnum 2: endNo is 3 and spans 2 and 3 are removed. Old span 4 becomes 2 and old span 5
    ''' becomes 3. Span 2 then takes its bottom values from span 1's top, and iSpanNos becomes 3.
    ''' </summary>
    Public Function DeleWallSpans(ByVal delstart As Integer, ByVal delnum As Integer) As Boolean
        Dim i
        Dim clsTempSpan As cls_WallSpan
        Dim endNo As Integer
        Try
            ' Rejects a start outside 1..iSpanNos and refuses any deletion from a wall with a
            ' single span.
            If delstart > iSpanNos Or delstart <= 0 Or iSpanNos <= 1 Then
                Return False
            End If
            ' A delnum equal to or above the count would leave no span, so the user is told and
            ' nothing is removed.
            If delnum >= iSpanNos Then
                MsgBox("不能删除所有柱跨", vbExclamation)
                Return False
            End If
            ' A range running past the last span is cut at iSpanNos. With 5 spans, delstart 4 and
            ' delnum 3, endNo 6 becomes 5 and only spans 4 and 5 are removed.
            endNo = delstart + delnum - 1
            If endNo >= iSpanNos Then
                endNo = iSpanNos
            End If


            For i = delstart To endNo Step 1
                clsWallSpans.Remove(i)
            Next
            ' Spans after the gap move down by the number removed, in rising order. Each target
            ' key has already been freed, either by the removal or by the span moved just before,
            ' because Hashtable.Add throws on a key still in use.
            For i = endNo + 1 To iSpanNos
                clsTempSpan = New cls_WallSpan
                clsTempSpan = CType(clsWallSpans(i), cls_WallSpan)

                ' The new number is i minus the count removed. With delstart 2, endNo 3 and i 4,
                ' this gives 2 + 4 - 3 - 1 = 2.
                clsTempSpan.iSpanNo = delstart + i - endNo - 1

                ' Added under the new key before the old key is dropped, so the span object stays
                ' reachable in the table throughout.
                clsWallSpans.Add(clsTempSpan.iSpanNo, clsTempSpan)
                clsWallSpans.Remove(i) '删除掉旧的连接
                clsTempSpan = Nothing
            Next
            ' When the deletion starts at span 1, or reaches the last span, there is no pair of
            ' neighbours to join. Otherwise the span now at delstart takes its bottom board height
            ' and bottom lap values from the top values of the span before it.
            If delstart = 1 Or endNo >= iSpanNos Then
            Else
                CType(clsWallSpans(delstart), cls_WallSpan).lDownBoardH = CType(clsWallSpans(delstart - 1), cls_WallSpan).lTopBoardH
                CType(clsWallSpans(delstart), cls_WallSpan).sDownDaJieDis = CType(clsWallSpans(delstart - 1), cls_WallSpan).sTopDaJieDis
                CType(clsWallSpans(delstart), cls_WallSpan).sDownDaJieLen = CType(clsWallSpans(delstart - 1), cls_WallSpan).sTopDaJieLen

            End If
            ' Reasserts that every span's iSpanNo equals its key after the moves.
            For Each i In clsWallSpans.Keys
                CType(clsWallSpans(i), cls_WallSpan).iSpanNo = i
            Next
            ' The count drops by the spans actually removed, endNo - delstart + 1. This can be
            ' less than delnum after the cut at iSpanNos.
            iSpanNos = iSpanNos - (endNo - delstart + 1)

        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Inserts iSpanNum copies of span iStaNo right after it. Example with 4 spans, iStaNo 2,
    ''' iSpanNum 2: span 4 moves to 6 and span 3 to 5, keys 3 and 4 receive fresh copies of span 2,
    ''' and iSpanNos becomes 6.
    ''' </summary>
    Public Function CopyWallSpan(ByVal iStaNo As Integer, ByVal iSpanNum As Integer) As Boolean

        Try
            If iStaNo <= 0 Or iStaNo > iSpanNos Then
                Return False
            End If

            Dim spanNO
            Dim clsTempSpan As cls_WallSpan

            ' Spans move from the highest number down. Each target key, spanNO + iSpanNum, is then
            ' above every key still in place, so it is free when Add runs.
            For spanNO = iSpanNos To iStaNo + 1 Step -1

                clsTempSpan = New cls_WallSpan
                clsTempSpan = CType(clsWallSpans(spanNO), cls_WallSpan)

                clsTempSpan.iSpanNo = spanNO + iSpanNum
                clsWallSpans.Add(spanNO + iSpanNum, clsTempSpan)
                clsWallSpans.Remove(spanNO) '删除掉旧的连接
                clsTempSpan = Nothing
            Next
            For spanNO = iStaNo + 1 To iStaNo + iSpanNum

                clsTempSpan = New cls_WallSpan
                ' CopySpan runs once per new slot, so each inserted span is its own object. If it
                ' returns Nothing, the next line throws and the Catch ends the method; the higher
                ' spans have already moved and iSpanNos is not increased.
                clsTempSpan = CopySpan(iStaNo)
                clsTempSpan.iSpanNo = spanNO
                clsWallSpans.Add(spanNO, clsTempSpan)
                clsTempSpan = Nothing
            Next

            iSpanNos = iSpanNos + iSpanNum

        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Builds a new span from span CpSpanID. Hollows and steel types are copied into new objects,
    ''' so edits to the copy leave the source alone. They are re-keyed by their iNo, and a later
    ''' entry with the same iNo replaces an earlier one. Returns Nothing on any exception.
    ''' </summary>
    Private Function CopySpan(ByVal CpSpanID As Integer) As cls_WallSpan
        ' The remaining span settings are copied field by field from span CpSpanID. The new span
        ' is not added to clsWallSpans here, and its iSpanNo is left for the caller to set.
        Dim str
        Dim NewSpan As New cls_WallSpan
        Try

            Dim Hollow As cls_Hollow
            Dim clsSteelType As cls_SteelType
            For Each str In CType(clsWallSpans(CpSpanID), cls_WallSpan).clsHollow.Keys
                Hollow = New cls_Hollow
                Hollow = CType(CType(clsWallSpans(CpSpanID), cls_WallSpan).clsHollow(str), cls_Hollow).Clone()
                If NewSpan.clsHollow.Contains(Hollow.iNo) Then
                    NewSpan.clsHollow.Remove(Hollow.iNo)
                End If
                NewSpan.clsHollow.Add(Hollow.iNo, Hollow)
                Hollow = Nothing
            Next
            For Each str In CType(clsWallSpans(CpSpanID), cls_WallSpan).clsLengwaysSteel.Keys
                clsSteelType = New cls_SteelType
                clsSteelType = CType(CType(clsWallSpans(CpSpanID), cls_WallSpan).clsLengwaysSteel(str), cls_SteelType).Clone()

                If NewSpan.clsLengwaysSteel.Contains(clsSteelType.iNo) Then
                    NewSpan.clsLengwaysSteel.Remove(clsSteelType.iNo)
                End If
                NewSpan.clsLengwaysSteel.Add(clsSteelType.iNo, clsSteelType)
                clsSteelType = Nothing
            Next


            For Each str In CType(clsWallSpans(CpSpanID), cls_WallSpan).clsLengwaysSteelT.Keys
                clsSteelType = New cls_SteelType
                clsSteelType = CType(CType(clsWallSpans(CpSpanID), cls_WallSpan).clsLengwaysSteelT(str), cls_SteelType).Clone()

                If NewSpan.clsLengwaysSteelT.Contains(clsSteelType.iNo) Then
                    NewSpan.clsLengwaysSteelT.Remove(clsSteelType.iNo)
                End If
                NewSpan.clsLengwaysSteelT.Add(clsSteelType.iNo, clsSteelType)
                clsSteelType = Nothing
            Next

            For Each str In CType(clsWallSpans(CpSpanID), cls_WallSpan).clsLengwaysSteelD.Keys
                clsSteelType = New cls_SteelType
                clsSteelType = CType(CType(clsWallSpans(CpSpanID), cls_WallSpan).clsLengwaysSteelD(str), cls_SteelType).Clone()

                If NewSpan.clsLengwaysSteelD.Contains(clsSteelType.iNo) Then
                    NewSpan.clsLengwaysSteelD.Remove(clsSteelType.iNo)
                End If
                NewSpan.clsLengwaysSteelD.Add(clsSteelType.iNo, clsSteelType)
                clsSteelType = Nothing
            Next
            For Each str In CType(clsWallSpans(CpSpanID), cls_WallSpan).clsLevelSteel.Keys
                clsSteelType = New cls_SteelType
                clsSteelType = CType(CType(clsWallSpans(CpSpanID), cls_WallSpan).clsLevelSteel(str), cls_SteelType).Clone()

                If NewSpan.clsLevelSteel.Contains(clsSteelType.iNo) Then
                    NewSpan.clsLevelSteel.Remove(clsSteelType.iNo)
                End If
                NewSpan.clsLevelSteel.Add(clsSteelType.iNo, clsSteelType)
                clsSteelType = Nothing
            Next
            For Each str In CType(clsWallSpans(CpSpanID), cls_WallSpan).clsLevelSteelL.Keys
                clsSteelType = New cls_SteelType
                clsSteelType = CType(CType(clsWallSpans(CpSpanID), cls_WallSpan).clsLevelSteelL(str), cls_SteelType).Clone()

                If NewSpan.clsLevelSteelL.Contains(clsSteelType.iNo) Then
                    NewSpan.clsLevelSteelL.Remove(clsSteelType.iNo)
                End If
                NewSpan.clsLevelSteelL.Add(clsSteelType.iNo, clsSteelType)
                clsSteelType = Nothing
            Next
            For Each str In CType(clsWallSpans(CpSpanID), cls_WallSpan).clsLevelSteelR.Keys
                clsSteelType = New cls_SteelType
                clsSteelType = CType(CType(clsWallSpans(CpSpanID), cls_WallSpan).clsLevelSteelR(str), cls_SteelType).Clone()

                If NewSpan.clsLevelSteelR.Contains(clsSteelType.iNo) Then
                    NewSpan.clsLevelSteelR.Remove(clsSteelType.iNo)
                End If
                NewSpan.clsLevelSteelR.Add(clsSteelType.iNo, clsSteelType)
                clsSteelType = Nothing
            Next
            NewSpan.lTopBoardH = CType(clsWallSpans(CpSpanID), cls_WallSpan).lTopBoardH
            NewSpan.lDownBoardH = CType(clsWallSpans(CpSpanID), cls_WallSpan).lDownBoardH
            NewSpan.iTopNodeType = CType(clsWallSpans(CpSpanID), cls_WallSpan).iTopNodeType
            NewSpan.iDownNodeType = CType(clsWallSpans(CpSpanID), cls_WallSpan).iTopNodeType

            NewSpan.lSpanLen = CType(clsWallSpans(CpSpanID), cls_WallSpan).lSpanLen
            NewSpan.lSpanW = CType(clsWallSpans(CpSpanID), cls_WallSpan).lSpanW
            NewSpan.lSpanH = CType(clsWallSpans(CpSpanID), cls_WallSpan).lSpanH


            ' The copy's bottom lap length and distance come from the source's top values. This
            ' matches the join DeleWallSpans makes, where a span's bottom laps follow the top laps
            ' of the span before it.
            NewSpan.sDownDaJieLen = CType(clsWallSpans(CpSpanID), cls_WallSpan).sTopDaJieLen
            NewSpan.sTopDaJieLen = CType(clsWallSpans(CpSpanID), cls_WallSpan).sTopDaJieLen

            NewSpan.sDownDaJieDis = CType(clsWallSpans(CpSpanID), cls_WallSpan).sTopDaJieDis
            NewSpan.sTopDaJieDis = CType(clsWallSpans(CpSpanID), cls_WallSpan).sTopDaJieDis

            NewSpan.sDaJieJianDis = CType(clsWallSpans(CpSpanID), cls_WallSpan).sDaJieJianDis
            ' The bottom base anchor length is set to the text "0" rather than copied.
            NewSpan.sDownBaseAnchorLen = CStr(0)
            NewSpan.sTopNodeAnchorLen = CType(clsWallSpans(CpSpanID), cls_WallSpan).sTopNodeAnchorLen


            NewSpan.sLengthwaysSteel = CType(clsWallSpans(CpSpanID), cls_WallSpan).sLengthwaysSteel
            NewSpan.sLevelSteel = CType(clsWallSpans(CpSpanID), cls_WallSpan).sLevelSteel

            NewSpan.blnShowLengthwaysSteel = CType(clsWallSpans(CpSpanID), cls_WallSpan).blnShowLengthwaysSteel
            NewSpan.blnShowLevelSteel = CType(clsWallSpans(CpSpanID), cls_WallSpan).blnShowLevelSteel


            NewSpan.sLaSteel = CType(clsWallSpans(CpSpanID), cls_WallSpan).sLaSteel
            NewSpan.iHideBeamH = CType(clsWallSpans(CpSpanID), cls_WallSpan).iHideBeamH
            NewSpan.iHideColumW = CType(clsWallSpans(CpSpanID), cls_WallSpan).iHideColumW
            NewSpan.lHideBeamY = CType(clsWallSpans(CpSpanID), cls_WallSpan).lHideBeamY
            NewSpan.sShuiPingFanWei = CType(clsWallSpans(CpSpanID), cls_WallSpan).sShuiPingFanWei
            NewSpan.sShuZhiFanWei = CType(clsWallSpans(CpSpanID), cls_WallSpan).sShuZhiFanWei
            NewSpan.iDaJieNum = CType(clsWallSpans(CpSpanID), cls_WallSpan).iDaJieNum
            NewSpan.blnCountHollowDSteel = CType(clsWallSpans(CpSpanID), cls_WallSpan).blnCountHollowDSteel
            NewSpan.blnCountBoardLevelSteel = CType(clsWallSpans(CpSpanID), cls_WallSpan).blnCountBoardLevelSteel

            NewSpan.iLevelDis = CType(clsWallSpans(CpSpanID), cls_WallSpan).iLevelDis
            NewSpan.iLengthwayDis = CType(clsWallSpans(CpSpanID), cls_WallSpan).iLengthwayDis

            NewSpan.lDrawSpanLen = CType(clsWallSpans(CpSpanID), cls_WallSpan).lDrawSpanLen
            NewSpan.lDrawSpanW = CType(clsWallSpans(CpSpanID), cls_WallSpan).lDrawSpanW
            NewSpan.lDrawSpanH = CType(clsWallSpans(CpSpanID), cls_WallSpan).lDrawSpanH


            NewSpan.lDrawTopH = CType(clsWallSpans(CpSpanID), cls_WallSpan).lDrawTopH
            NewSpan.lDrawDownH = CType(clsWallSpans(CpSpanID), cls_WallSpan).lDrawTopH


            NewSpan.lDrawTopBoardW = CType(clsWallSpans(CpSpanID), cls_WallSpan).lDrawTopBoardW
            NewSpan.lDrawTopBoardH = CType(clsWallSpans(CpSpanID), cls_WallSpan).lDrawTopBoardH

            NewSpan.lDrawDownBoardH = CType(clsWallSpans(CpSpanID), cls_WallSpan).lDrawTopBoardH
            NewSpan.lDrawDownBoardW = CType(clsWallSpans(CpSpanID), cls_WallSpan).lDrawTopBoardW

            NewSpan.lDrawSteelDis = CType(clsWallSpans(CpSpanID), cls_WallSpan).lDrawSteelDis
            NewSpan.lDrawTopDaJieDis = CType(clsWallSpans(CpSpanID), cls_WallSpan).lDrawTopDaJieDis
            NewSpan.lDrawTopDaJieLenDis = CType(clsWallSpans(CpSpanID), cls_WallSpan).lDrawTopDaJieLenDis
            NewSpan.DrawScale = CType(clsWallSpans(CpSpanID), cls_WallSpan).DrawScale
            NewSpan.blnDrawDefault = CType(clsWallSpans(CpSpanID), cls_WallSpan).blnDrawDefault
            ' The copy is marked selected whatever the source's selection state.
            NewSpan.blnSelWallSpan = True
            NewSpan.sSectLibName = CType(clsWallSpans(CpSpanID), cls_WallSpan).sSectLibName
            ' Dynamic data entries are copied key by key into the new span's arrDyData, with each
            ' value passing through a String variable.
            For Each str In CType(clsWallSpans(CpSpanID), cls_WallSpan).arrDyData.Keys
                Dim str1 As String
                str1 = CType(clsWallSpans(CpSpanID), cls_WallSpan).arrDyData(str)
                NewSpan.arrDyData.Add(str, str1)

            Next
            Return NewSpan

        Catch ex As Exception

            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Shows the shared wait form without blocking and sets the bar range to 1..ibar before callers
    ''' start setting Value from 1. DoEvents lets the form paint before the loop that follows
    ''' begins.
    ''' </summary>
    Private Sub FrmShow_Wait(ByVal ShowText As String, ByVal ibar As Integer)
        frmwait.Show()

        frmwait.PrBarWait.Minimum = 1
        frmwait.PrBarWait.Maximum = ibar
        frmwait.LabWait.Text = ShowText
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Hides rather than closes the form, so the next pass can show the same form again.
    ''' </summary>
    Private Sub FrmHide_Wait()
        frmwait.Hide()
    End Sub

End Class
