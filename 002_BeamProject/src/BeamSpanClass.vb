Option Strict Off
Option Explicit On 
Imports System.IO
Imports CADCOMMON
''' <summary>
''' Holds one span's section sizes, column widths, bar notation strings and derived lengths, keeps
''' them consistent through property setters, and draws the span with GDI+. Shared defaults such as
''' sComTDuanDian, sComBDuanDian, sngComHookJMLen and sClass come from ParentBeamClass. Order of
''' setting matters: iSpanID and iSpanIDs must be set before iXBSectHeight, which decides by them;
''' lSpanLength and iSectHeight should be set before sngDrawScale, which computes drawing sizes from
''' whatever values are current at that moment.
''' </summary>
Public Class BeamSpanClass
    Inherits ParentBeamClass
    ''' <summary>
    ''' Hook length for this span. It is filled from sngComHookJMLen by iSectHeight (only while
    ''' still zero or negative) and by ReCountHookJMLen, and is forced to SpanLength whenever the
    ''' span has an XBSectHeight. Drawing hook lines in DrawJuXingSpan requires it to be positive.
    ''' </summary>
    Public lSpanHookJMLen As Long
    ''' <summary>
    ''' lSpanHookJMDis and lSpanHookDis are only saved and loaded in the shown code; their defaults
    ''' of 100 and 200 match InitSpanData.
    ''' </summary>
    Public lSpanHookJMDis As Integer = 100
    Public lSpanHookDis As Integer = 200
    ''' <summary>
    ''' Backing fields for iHookGrade and sngHookDiameter; the setters push new values into every
    ''' SteelClass held in clsHook, so write them through the properties rather than directly.
    ''' </summary>
    Private iSpanHookGrade As Integer = 1
    Private sngSpanHookDiameter As Single = 10
    ''' <summary>
    ''' Set from iComDa10DaJieLen or iComXiao10DaJieLen depending on what GetZj returns for
    ''' JiaLiSteel; a positive value is kept by the sJiaLiSteel setter but overwritten by
    ''' ReCountJiaLiJinDaJieLen.
    ''' </summary>
    Public iDaJieLen As Integer = 0
    ''' <summary>
    ''' Filled by CountDuanDian only while zero or negative, and overwritten by ReCountBotSteelDis;
    ''' a sngComBotSteelDis value below 1 is read as a fraction of SpanLength, anything else as a
    ''' length.
    ''' </summary>
    Public lBotSteelDis As Long = 0
    ''' <summary>
    ''' Writing through lSpanLength also runs CountDuanDian, so assigning this field directly leaves
    ''' the DuanDian lengths and lBotSteelDis stale.
    ''' </summary>
    Private SpanLength As Long = 0
    ''' <summary>
    ''' SpanLengthRect and the other Rectangle fields below are recomputed on every draw and record
    ''' where each value's text was placed; they hold stale positions until the span is drawn again.
    ''' </summary>
    Public SpanLengthRect As Rectangle
    ''' <summary>
    ''' Column widths on each side of the span. The left pair is forced to 0 on span 1 while
    ''' blnAXBSpan is set, and the right pair on the last span while blnZXBSpan is set.
    ''' </summary>
    Private LLWidth As Integer = 0
    Private LRWidth As Integer = 0
    Private RLWidth As Integer = 0
    Private RRWidth As Integer = 0
    Public LLWidthRect, LRWidthRect, RLWidthRect, RRWidthRect, HookJMRect As Rectangle
    Public LDFuJinDuanDianRect, RDFuJinDuanDianRect As Rectangle
    Public LBFuJinDuanDianRect, RBFuJinDuanDianRect As Rectangle
    Private SectWidth As Integer = 0
    Private SectHeight As Integer = 0
    ''' <summary>
    ''' A positive XBSectHeight switches this span to the sloped-bottom calculation and drawing
    ''' paths: CountDuanDian, all ReCount routines and DrawSpanPic branch on it.
    ''' </summary>
    Private XBSectHeight As Integer = 0
    ''' <summary>
    ''' Left and right top and bottom bar strings; their setters silently ignore writes on the
    ''' span-1 or last-span cases described above, and drawing only shows a bar whose string is
    ''' non-empty.
    ''' </summary>
    Private LTopSteel As String = ""
    Private LBotSteel As String = ""
    Private RTopSteel As String = ""
    Private RBotSteel As String = ""
    ''' <summary>
    ''' blnTtoRConnect decides whether DrawJuXingSpan joins the left and right top bars with one
    ''' line or draws short angled ends on each; blnHookAllJM selects 6 closely spaced middle hook
    ''' lines instead of 3 wider ones.
    ''' </summary>
    Public blnTtoRConnect, blnHookAllJM As Boolean
    ''' <summary>
    ''' Guarded by the sJiaLiSteel setter like the end-span bar strings, and cleared whenever a
    ''' positive iXBSectHeight is set.
    ''' </summary>
    Private JiaLiSteel As String = ""
    Public sBotSteel As String = ""
    Public sBotAnchorSteel As String = ""
    Public sMYaoLaSteel As String = ""
    Public sLDiaoJin As String = ""
    Public iLCiLiangW As Integer = 0
    Public sRDiaoJin As String = ""
    Public iRCiLiangW As Integer = 0
    Public blnHookAvg As Boolean = True
    ''' <summary>
    ''' Each blnShow flag gates only the drawing of the matching bar; the data is kept and saved
    ''' regardless.
    ''' </summary>
    Friend blnShowLTopSteel As Boolean = True
    Friend blnShowLBotSteel As Boolean = True
    Friend blnShowRTopSteel As Boolean = True
    Friend blnShowRBotSteel As Boolean = True
    Friend blnShowJiaLiSteel As Boolean = True
    Friend blnShowBotSteel As Boolean = True
    Friend blnShowBotAnchorSteel As Boolean = True
    Friend blnShowMYaoLaSteel As Boolean = True
    Friend blnShowDiaoJin As Boolean = True
    ''' <summary>
    ''' Through-length bar strings for six layers (top top, top bottom, bottom top, bottom bottom,
    ''' middle top, middle bottom); the draw routines place them at lDrawSteelDis offsets 1, 2, 4
    ''' and 6 from the top and 1 and 2 from the bottom.
    ''' </summary>
    Public sTTFullSteel As String = ""
    Public sTBFullSteel As String = ""
    Public sBTFullSteel As String = ""
    Public sBBFullSteel As String = ""
    Public sMTFullSteel As String = ""
    Public sMBFullSteel As String = ""
    Friend blnShowTTFullSteel As Boolean = True
    Friend blnShowTBFullSteel As Boolean = True
    Friend blnShowBTFullSteel As Boolean = True
    Friend blnShowBBFullSteel As Boolean = True
    Friend blnShowMTFullSteel As Boolean = True
    Friend blnShowMBFullSteel As Boolean = True
    ''' <summary>
    ''' A zero or negative value means "not yet set": CountDuanDian fills only those, while the
    ''' ReCount routines overwrite unconditionally.
    ''' </summary>
    Public lLTDuanDianLenght As Long = 0
    Public lRTDuanDianLenght As Long = 0
    Public lLBDuanDianLenght As Long = 0
    Public lRBDuanDianLenght As Long = 0
    ''' <summary>
    ''' iSpanID is this span's position counted from 1 and iSpanIDs is the number of spans; the code
    ''' treats iSpanID = 1 as the first span and iSpanID = iSpanIDs as the last.
    ''' </summary>
    Public iSpanID, iSpanIDs As Integer
    ''' <summary>
    ''' ArrayList of SteelClass hook entries; every item is cast with DirectCast, so any other type
    ''' in the list throws InvalidCastException in iHookGrade, sngHookDiameter and SetHookSteel.
    ''' </summary>
    Public clsHook As New ArrayList
    Public sHookLibName As String = ""
    Public iHookAddNum As Integer = 0
    Public arrDyData As New Hashtable
    ''' <summary>
    ''' Shared flags, so they hold for all BeamSpanClass instances at once: setting iXBSectHeight on
    ''' span 1 or on the last span changes how the setters and draw code of the neighbouring spans
    ''' behave too.
    ''' </summary>
    Public Shared blnAXBSpan As Boolean = False
    Public Shared blnZXBSpan As Boolean = False
    Friend blnShowClsHook As Boolean = True
    '================================================
    ' Draw Property
    '================================================
    Public lDrawSpanH As Long = 50
    ''' <summary>
    ''' Drawing sizes in pixels or scaled units; the initial values equal what sngDrawScale produces
    ''' with DrawScale 0 and blnDrawDefault True, and each is recomputed only when sngDrawScale is
    ''' assigned.
    ''' </summary>
    Public lDrawSpanW As Long = 200
    Public lDrawZZH As Long = 20
    Public lDrawLLZZW As Long = 25
    Public lDrawLRZZW As Long = 25
    Public lDrawRLZZW As Long = 25
    Public lDrawRRZZW As Long = 25
    Public lDrawXBH As Long = 35
    Public lDrawXBW As Long = 100
    Public lDrawLCiLiangW As Long = 20
    Public lDrawRCiLiangW As Long = 20
    Public lDrawSteelDis As Long = 5
    ''' <summary>
    ''' DrawScale 0 means "use the fixed default sizes" rather than a zero scale; see the
    ''' sngDrawScale setter.
    ''' </summary>
    Friend DrawScale As Single = 0
    ''' <summary>
    ''' When True, drawing sizes come from fixed nominal dimensions rather than this span's real
    ''' section, span and column sizes.
    ''' </summary>
    Friend blnDrawDefault As Boolean = True
    ''' <summary>
    ''' Colours and line widths are copied into new Pen and Brush objects on every draw call, so
    ''' changes show on the next repaint.
    ''' </summary>
    Public corSteelColor As Color = Color.Red
    Public corBeamLineColor As Color = Color.CadetBlue
    Public corLineColor As Color = Color.AntiqueWhite
    Public corTxtColor As Color = Color.SpringGreen
    ''' <summary>
    ''' Also used by the Deep estimate of the two labelling functions as a rough width per
    ''' character.
    ''' </summary>
    Public FontSize As Long = 10
    Public iLineW As Integer = 1
    Public iBeamLineW As Integer = 1
    Public iSteelLineW As Integer = 2
    '=================================================
    Public RectSpan As Rectangle
    ''' <summary>
    ''' Only grades 1 to 4 are accepted; any other value is ignored without error, and an accepted
    ''' value is also written into the iGrade of every hook in clsHook.
    ''' </summary>
    Public Property iHookGrade() As Integer
        Get
            iHookGrade = iSpanHookGrade
        End Get
        Set(ByVal Value As Integer)
            If Value > 0 And Value < 5 Then
                iSpanHookGrade = Value
                Dim index As Integer
                For index = 0 To clsHook.Count - 1
                    DirectCast(clsHook.Item(index), SteelClass).iGrade = Value
                Next
            End If
        End Set
    End Property
    ''' <summary>
    ''' Zero or negative values are ignored; a positive value also replaces sngDiameter on every
    ''' hook already in clsHook, so hooks added later through SetHookSteel keep their own diameter.
    ''' </summary>
    Public Property sngHookDiameter() As Single
        Get
            sngHookDiameter = sngSpanHookDiameter
        End Get
        Set(ByVal Value As Single)
            If Value > 0 Then
                sngSpanHookDiameter = Value
                Dim index As Integer
                For index = 0 To clsHook.Count - 1
                    DirectCast(clsHook.Item(index), SteelClass).sngDiameter = Value
                Next
            End If
        End Set
    End Property
    ''' <summary>
    ''' Recomputes every lDraw size and FontSize at assignment time from the current geometry, so a
    ''' later change of span length or section does not resize the drawing until this is set again.
    ''' </summary>
    Public Property sngDrawScale() As Single
        Get
            sngDrawScale = DrawScale
        End Get
        Set(ByVal Value As Single)
            DrawScale = Value
            If blnDrawDefault = False Then
                ' Real-size mode without a scale uses a factor of 0.1: SectHeight 500 gives
                ' lDrawSpanH 50, lDrawZZH 20 (50 × 0.4) and lDrawSteelDis 5.
                If DrawScale = 0 Then
                    lDrawSpanH = SectHeight * 0.1
                    lDrawSpanW = SpanLength * 0.1
                    lDrawZZH = lDrawSpanH * 0.4
                    lDrawLLZZW = LLWidth * 0.1
                    lDrawLRZZW = LRWidth * 0.1
                    lDrawRLZZW = RLWidth * 0.1
                    lDrawRRZZW = RRWidth * 0.1
                    lDrawXBH = iXBSectHeight * 0.1
                    lDrawXBW = SpanLength * 0.1
                    ' lDrawSteelDis is always a tenth of the drawn depth in every scaled mode; the
                    ' result is rounded to a whole Long, so a depth of 45 gives 4 under the
                    ' language's round-half-to-even conversion.
                    lDrawSteelDis = lDrawSpanH / 10
                    lDrawLCiLiangW = iLCiLiangW * 0.1
                    lDrawRCiLiangW = iRCiLiangW * 0.1
                    FontSize = 10
                Else
                    ' Real sizes times DrawScale: SpanLength 6000 with DrawScale 0.05 gives
                    ' lDrawSpanW 300, and FontSize becomes 100 × 0.05 = 5.
                    lDrawSpanH = SectHeight * DrawScale
                    lDrawSpanW = SpanLength * DrawScale
                    lDrawZZH = lDrawSpanH * 0.4
                    lDrawLLZZW = LLWidth * DrawScale
                    lDrawLRZZW = LRWidth * DrawScale
                    lDrawRLZZW = RLWidth * DrawScale
                    lDrawRRZZW = RRWidth * DrawScale
                    lDrawXBH = iXBSectHeight * DrawScale
                    lDrawXBW = SpanLength * DrawScale
                    lDrawSteelDis = lDrawSpanH / 10
                    lDrawLCiLiangW = iLCiLiangW * DrawScale
                    lDrawRCiLiangW = iRCiLiangW * DrawScale
                    FontSize = 100 * DrawScale
                End If
            Else
                ' Fixed mode at scale 0 restores exactly the field initial values.
                If DrawScale = 0 Then
                    lDrawSpanH = 50
                    lDrawSpanW = 200
                    lDrawZZH = 20
                    lDrawLLZZW = 25
                    lDrawLRZZW = 25
                    lDrawRLZZW = 25
                    lDrawRRZZW = 25
                    lDrawXBH = 35
                    lDrawXBW = 100
                    lDrawSteelDis = 5
                    lDrawLCiLiangW = 20
                    lDrawRCiLiangW = 20
                    FontSize = 10
                Else
                    ' Fixed nominal sizes times DrawScale: with DrawScale 0.1 this reproduces the
                    ' scale-0 defaults (500 × 0.1 = 50, 2000 × 0.1 = 200, 250 × 0.1 = 25), so 0.1
                    ' and 0 look the same in this mode.
                    lDrawSpanH = 500 * DrawScale
                    lDrawSpanW = 2000 * DrawScale
                    lDrawZZH = lDrawSpanH * 0.4
                    lDrawLLZZW = 250 * DrawScale
                    lDrawLRZZW = 250 * DrawScale
                    lDrawRLZZW = 250 * DrawScale
                    lDrawRRZZW = 250 * DrawScale
                    lDrawXBH = 350 * DrawScale
                    lDrawXBW = 1000 * DrawScale
                    lDrawSteelDis = lDrawSpanH / 10
                    lDrawLCiLiangW = 200 * DrawScale
                    lDrawRCiLiangW = 200 * DrawScale
                    FontSize = 100 * DrawScale
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Getter returns the backing field; the setter refuses any write on span 1 while blnAXBSpan is
    ''' set, keeping the value that iXBSectHeight cleared.
    ''' </summary>
    Public Property sLTopSteel() As String
        Get
            sLTopSteel = LTopSteel
        End Get
        Set(ByVal Value As String)
            ' Empty Then branch: the assignment is simply dropped, with no error, when this is
            ' span 1 of a beam whose first span has an XBSectHeight.
            If blnAXBSpan = True And iSpanID = 1 Then
            Else
                LTopSteel = Value
            End If
        End Set
    End Property
    Public Property sLBotSteel() As String
        Get
            sLBotSteel = LBotSteel
        End Get
        Set(ByVal Value As String)
            If blnAXBSpan = True And iSpanID = 1 Then
            Else
                LBotSteel = Value
            End If
        End Set
    End Property
    ''' <summary>
    ''' The right-side setters mirror the left ones, refusing writes on the last span while
    ''' blnZXBSpan is set.
    ''' </summary>
    Public Property sRTopSteel() As String
        Get
            sRTopSteel = RTopSteel
        End Get
        Set(ByVal Value As String)
            If blnZXBSpan = True And iSpanID = iSpanIDs Then
            Else
                RTopSteel = Value
            End If
        End Set
    End Property
    Public Property sRBotSteel() As String
        Get
            sRBotSteel = RBotSteel
        End Get
        Set(ByVal Value As String)
            If blnZXBSpan = True And iSpanID = iSpanIDs Then
            Else
                RBotSteel = Value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Setting this property reconfigures the span: a positive height marks span 1 or the last span
    ''' as the sloped end span, clears the end-side data, and recalculates all derived lengths; zero
    ''' or less clears the mark and recalculates for a normal span.
    ''' </summary>
    Public Property iXBSectHeight() As Integer
        Get
            iXBSectHeight = XBSectHeight
        End Get
        Set(ByVal Value As Integer)
            XBSectHeight = Value
            ' XBSectHeight is stored before this test, so every ReCount call below already sees
            ' the new value.
            If Value > 0 Then
                ' Fields are cleared directly instead of through the guarded setters, because
                ' those setters would turn the writes into no-ops or force 0 once blnAXBSpan is
                ' True.
                If iSpanID = 1 Then
                    blnAXBSpan = True
                    LLWidth = 0
                    LRWidth = 0
                    LTopSteel = ""
                    LBotSteel = ""
                    lLTDuanDianLenght = 0
                    lLBDuanDianLenght = 0
                    iHookAddNum = 0
                End If
                ' A single-span beam is only treated as the first-side case; the next test clears
                ' blnZXBSpan so iSpanID = iSpanIDs = 1 never sets both flags.
                If iSpanID = iSpanIDs And iSpanIDs > 1 Then
                    blnZXBSpan = True
                    RLWidth = 0
                    RRWidth = 0
                    RTopSteel = ""
                    RBotSteel = ""
                    lRTDuanDianLenght = 0
                    lRBDuanDianLenght = 0
                    iHookAddNum = 0
                End If
                If iSpanID = iSpanIDs And iSpanIDs = 1 Then
                    blnZXBSpan = False
                End If
                ' Middle bars, bottom through bars and the bottom bar string are cleared for any
                ' positive height, whatever the span position.
                JiaLiSteel = ""
                sMYaoLaSteel = ""
                sBTFullSteel = ""
                sBBFullSteel = ""
                sBotSteel = ""
                blnTtoRConnect = True
                ' Order matters: ReCountBXuanBiFuJinDuanDian runs last and sets lLTDuanDianLenght
                ' to SpanLength, replacing the SpanLength minus byeComBaoHuCengDeep value that the
                ' first two calls leave; with SpanLength 3000 the final left top length is 3000.
                ReCountTFuJinDuanDian()
                ReCountBFuJinDuanDian()
                ReCountBotSteelDis()
                ReCountBXuanBiFuJinDuanDian()
            Else
                ' Clearing the shared flags here lets the guarded setters of span 1 or the last
                ' span accept values again.
                If iSpanID = 1 Then
                    blnAXBSpan = False
                End If
                If iSpanID = iSpanIDs And iSpanIDs > 0 Then
                    blnZXBSpan = False
                End If
                ' ReCountBXuanBiFuJinDuanDian does nothing for a zero height; only hook length and
                ' DaJie length are extra work on this path, since a sloped span fixes
                ' lSpanHookJMLen to SpanLength instead.
                ReCountTFuJinDuanDian()
                ReCountBFuJinDuanDian()
                ReCountBotSteelDis()
                ReCountBXuanBiFuJinDuanDian()
                ReCountHookJMLen()
                ReCountJiaLiJinDaJieLen()
            End If
        End Set
    End Property
    ''' <summary>
    ''' Fills lSpanHookJMLen from sngComHookJMLen only while it is zero or negative, so a length
    ''' already entered by the user survives a height change.
    ''' </summary>
    Public Property iSectHeight() As Integer
        Get
            iSectHeight = SectHeight
        End Get
        Set(ByVal Value As Integer)
            SectHeight = Value
            ' A sngComHookJMLen of 100 or more is taken as a length, a smaller one as a factor of
            ' the section height: 1.5 with SectHeight 600 gives 900. IIf evaluates both branches
            ' every time.
            If sngComHookJMLen >= 100 Then
                lSpanHookJMLen = IIf(lSpanHookJMLen <= 0, sngComHookJMLen, lSpanHookJMLen)
            Else
                lSpanHookJMLen = IIf(lSpanHookJMLen <= 0, sngComHookJMLen * SectHeight, lSpanHookJMLen)
            End If
        End Set
    End Property
    Public Property iSectWidth() As Integer
        Get
            iSectWidth = SectWidth
        End Get
        Set(ByVal Value As Integer)
            SectWidth = Value
        End Set
    End Property
    ''' <summary>
    ''' Besides storing the length, runs CountDuanDian, which fills only the DuanDian lengths and
    ''' lBotSteelDis that are still zero or negative.
    ''' </summary>
    Public Property lSpanLength() As Long
        Get
            lSpanLength = SpanLength
        End Get
        Set(ByVal Value As Long)
            SpanLength = Value
            CountDuanDian()
        End Set
    End Property
    ''' <summary>
    ''' Unlike the string setters, the width setters store 0 instead of ignoring the write on the
    ''' guarded span.
    ''' </summary>
    Public Property iLLWidth() As Integer
        Get
            iLLWidth = LLWidth
        End Get
        Set(ByVal Value As Integer)
            If blnAXBSpan = True And iSpanID = 1 Then
                LLWidth = 0
            Else
                LLWidth = Value
            End If
        End Set
    End Property
    Public Property iLRWidth() As Integer
        Get
            iLRWidth = LRWidth
        End Get
        Set(ByVal Value As Integer)
            If blnAXBSpan = True And iSpanID = 1 Then
                LRWidth = 0
            Else
                LRWidth = Value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Mirrors iLLWidth for the right column: the last span with blnZXBSpan set always gets 0.
    ''' </summary>
    Public Property iRRWidth() As Integer
        Get
            iRRWidth = RRWidth
        End Get
        Set(ByVal Value As Integer)
            If blnZXBSpan = True And iSpanID = iSpanIDs Then
                RRWidth = 0
            Else
                RRWidth = Value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same rule as iRRWidth: forced to 0 only when this span is the last and blnZXBSpan is set.
    ''' </summary>
    Public Property iRLWidth() As Integer '应判断是否最后1跨
        Get
            iRLWidth = RLWidth
        End Get
        Set(ByVal Value As Integer)
            If blnZXBSpan = True And iSpanID = iSpanIDs Then
                RLWidth = 0
            Else
                RLWidth = Value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Setting the bar string also picks the default DaJie length when iDaJieLen is still zero or
    ''' negative.
    ''' </summary>
    Public Property sJiaLiSteel() As String
        Get
            sJiaLiSteel = JiaLiSteel
        End Get
        Set(ByVal Value As String)
            ' And binds tighter than Or, so the write is dropped when this is the last span with
            ' blnZXBSpan set or span 1 with blnAXBSpan set.
            If blnZXBSpan = True And iSpanID = iSpanIDs Or blnAXBSpan = True And iSpanID = 1 Then
            Else
                JiaLiSteel = Value
                ' GetZj of JiaLiSteel at 10 or more selects iComDa10DaJieLen, below 10
                ' iComXiao10DaJieLen; an existing positive iDaJieLen is kept either way.
                If GetZj(JiaLiSteel) >= 10 Then '修改加立筋大接Bug
                    iDaJieLen = IIf(iDaJieLen <= 0, ParentBeamClass.iComDa10DaJieLen, iDaJieLen)
                Else
                    iDaJieLen = IIf(iDaJieLen <= 0, ParentBeamClass.iComXiao10DaJieLen, iDaJieLen)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Fills derived lengths after a span length change without overwriting values already set:
    ''' each IIf keeps the current value when positive. A normal span gets top and bottom DuanDian
    ''' lengths and lBotSteelDis, a sloped span gets bottom lengths from sComBXuanBiDuanBian and top
    ''' and hook lengths equal to SpanLength.
    ''' </summary>
    Private Sub CountDuanDian()
        If iXBSectHeight = 0 Then
            ' A GetFractionValue result below 1 is a fraction of the span, otherwise a length:
            ' 0.25 with SpanLength 6000 gives 1500, while 1200 gives 1200 regardless of span.
            If GetFractionValue(ParentBeamClass.sComTDuanDian) < 1 Then
                lLTDuanDianLenght = IIf(lLTDuanDianLenght <= 0, SpanLength * GetFractionValue(ParentBeamClass.sComTDuanDian), lLTDuanDianLenght)
                lRTDuanDianLenght = IIf(lRTDuanDianLenght <= 0, SpanLength * GetFractionValue(ParentBeamClass.sComTDuanDian), lRTDuanDianLenght)
            Else
                lLTDuanDianLenght = IIf(lLTDuanDianLenght <= 0, GetFractionValue(ParentBeamClass.sComTDuanDian), lLTDuanDianLenght)
                lRTDuanDianLenght = IIf(lRTDuanDianLenght <= 0, GetFractionValue(ParentBeamClass.sComTDuanDian), lRTDuanDianLenght)
            End If
            If GetFractionValue(ParentBeamClass.sComBDuanDian) < 1 Then
                lLBDuanDianLenght = IIf(lLBDuanDianLenght <= 0, SpanLength * GetFractionValue(ParentBeamClass.sComBDuanDian), lLBDuanDianLenght)
                lRBDuanDianLenght = IIf(lRBDuanDianLenght <= 0, SpanLength * GetFractionValue(ParentBeamClass.sComBDuanDian), lRBDuanDianLenght)
            Else
                lLBDuanDianLenght = IIf(lLBDuanDianLenght <= 0, GetFractionValue(ParentBeamClass.sComBDuanDian), lLBDuanDianLenght)
                lRBDuanDianLenght = IIf(lRBDuanDianLenght <= 0, GetFractionValue(ParentBeamClass.sComBDuanDian), lRBDuanDianLenght)
            End If
            '兼容分式
            If GetFractionValue(ParentBeamClass.sngComBotSteelDis) < 1 Then
                ' Same fraction-or-length rule for lBotSteelDis, again only when the current value
                ' is zero or negative.
                lBotSteelDis = IIf(lBotSteelDis <= 0, SpanLength * GetFractionValue(ParentBeamClass.sngComBotSteelDis), lBotSteelDis)
            Else
                lBotSteelDis = IIf(lBotSteelDis <= 0, GetFractionValue(ParentBeamClass.sngComBotSteelDis), lBotSteelDis)
            End If
        Else 

            If GetFractionValue(ParentBeamClass.sComBXuanBiDuanBian) < 1 Then '应使下部开始变化距离小于1认为是分式，LONG认为是尺寸
                lLBDuanDianLenght = IIf(lLBDuanDianLenght <= 0, SpanLength * GetFractionValue(ParentBeamClass.sComBXuanBiDuanBian), lLBDuanDianLenght)
                lRBDuanDianLenght = IIf(lRBDuanDianLenght <= 0, SpanLength * GetFractionValue(ParentBeamClass.sComBXuanBiDuanBian), lRBDuanDianLenght)
            Else
                lLBDuanDianLenght = IIf(lLBDuanDianLenght <= 0, GetFractionValue(ParentBeamClass.sComBXuanBiDuanBian), lLBDuanDianLenght)
                lRBDuanDianLenght = IIf(lRBDuanDianLenght <= 0, GetFractionValue(ParentBeamClass.sComBXuanBiDuanBian), lRBDuanDianLenght)
            End If
            ' These three are overwritten unconditionally on a sloped span, unlike the bottom
            ' lengths above.
            lLTDuanDianLenght = SpanLength
            lRTDuanDianLenght = SpanLength
            lSpanHookJMLen = SpanLength
        End If
    End Sub
    ''' <summary>
    ''' Unconditional counterpart of the sJiaLiSteel setter: replaces iDaJieLen with the default for
    ''' the bar size even when a value was already entered, and leaves it untouched on the sloped
    ''' end spans.
    ''' </summary>
    Public Sub ReCountJiaLiJinDaJieLen()
        If blnZXBSpan = True And iSpanID = iSpanIDs Or blnAXBSpan = True And iSpanID = 1 Then
        Else
            If GetZj(JiaLiSteel) >= 10 Then '修改加立筋大接Bug
                iDaJieLen = ParentBeamClass.iComDa10DaJieLen
            Else
                iDaJieLen = ParentBeamClass.iComXiao10DaJieLen
            End If
        End If
    End Sub
    ''' <summary>
    ''' Recomputes lSpanHookJMLen from sngComHookJMLen with the same length-or-factor rule as
    ''' iSectHeight but unconditionally, then raises it to a minimum chosen by the beam class string
    ''' in ParentBeamClass.sClass.
    ''' </summary>
    Public Sub ReCountHookJMLen()
        If sngComHookJMLen >= 100 Then
            lSpanHookJMLen = sngComHookJMLen
        Else
            lSpanHookJMLen = sngComHookJMLen * SectHeight
        End If
        ' For the two class strings tested here the floor is 500: factor 1.5 with SectHeight 300
        ' gives 450, which is raised to 500. A class string matching none of the three keeps the
        ' computed value.
        If ParentBeamClass.sClass.Trim = "框架梁" Or ParentBeamClass.sClass.Trim = "非框架梁" Then
            If lSpanHookJMLen < 500 Then
                lSpanHookJMLen = 500
            End If
        ElseIf ParentBeamClass.sClass.Trim = "框支梁" Then
            ' For the third class string the floor is a fifth of the span: SpanLength 6000 raises
            ' anything below 1200 to 1200.
            If lSpanHookJMLen < 0.2 * SpanLength Then
                lSpanHookJMLen = 0.2 * SpanLength
            End If
        End If
    End Sub
    ''' <summary>
    ''' Overwrites both top DuanDian lengths from sComTDuanDian using the fraction-or-length rule on
    ''' a normal span; on a sloped span it sets the top lengths and hook length from SpanLength
    ''' instead.
    ''' </summary>
    Public Sub ReCountTFuJinDuanDian()
        If iXBSectHeight = 0 Then
            If GetFractionValue(ParentBeamClass.sComTDuanDian) < 1 Then 'Span距离是分式时，计算出变化点sComTDuanDian的尺寸，否则认为是尺寸
                lLTDuanDianLenght = SpanLength * GetFractionValue(ParentBeamClass.sComTDuanDian)
                lRTDuanDianLenght = SpanLength * GetFractionValue(ParentBeamClass.sComTDuanDian)
            Else
                lLTDuanDianLenght = GetFractionValue(ParentBeamClass.sComTDuanDian)
                lRTDuanDianLenght = GetFractionValue(ParentBeamClass.sComTDuanDian)
            End If
        Else
            ' Left top length is shortened by byeComBaoHuCengDeep here, but iXBSectHeight calls
            ' ReCountBXuanBiFuJinDuanDian afterwards, which resets it to SpanLength.
            lLTDuanDianLenght = SpanLength - ParentBeamClass.byeComBaoHuCengDeep
            lRTDuanDianLenght = SpanLength
            lSpanHookJMLen = SpanLength
        End If
    End Sub
    ''' <summary>
    ''' Bottom counterpart of ReCountTFuJinDuanDian using sComBDuanDian; on a sloped span its else
    ''' branch touches the top and hook lengths, leaving the bottom ones to
    ''' ReCountBXuanBiFuJinDuanDian.
    ''' </summary>
    Public Sub ReCountBFuJinDuanDian()
        If iXBSectHeight = 0 Then
            If GetFractionValue(ParentBeamClass.sComBDuanDian) < 1 Then 'Span距离是分式时，计算出变化点sComBDuanDian的尺寸，否则认为是尺寸
                lLBDuanDianLenght = SpanLength * GetFractionValue(ParentBeamClass.sComBDuanDian)
                lRBDuanDianLenght = SpanLength * GetFractionValue(ParentBeamClass.sComBDuanDian)
            Else
                lLBDuanDianLenght = GetFractionValue(ParentBeamClass.sComBDuanDian)
                lRBDuanDianLenght = GetFractionValue(ParentBeamClass.sComBDuanDian)
            End If
        Else
            lLTDuanDianLenght = SpanLength - ParentBeamClass.byeComBaoHuCengDeep
            lRTDuanDianLenght = SpanLength
            lSpanHookJMLen = SpanLength
        End If
    End Sub
    ''' <summary>
    ''' Only acts on a sloped span: bottom DuanDian lengths come from sComBXuanBiDuanBian by the
    ''' fraction-or-length rule, and top and hook lengths become the full SpanLength.
    ''' </summary>
    Public Sub ReCountBXuanBiFuJinDuanDian()
        If iXBSectHeight > 0 Then
            If GetFractionValue(ParentBeamClass.sComBXuanBiDuanBian) < 1 Then '应使下部开始变化距离小于1认为是分式，LONG认为是尺寸
                lLBDuanDianLenght = SpanLength * GetFractionValue(ParentBeamClass.sComBXuanBiDuanBian)
                lRBDuanDianLenght = SpanLength * GetFractionValue(ParentBeamClass.sComBXuanBiDuanBian)
            Else
                lLBDuanDianLenght = GetFractionValue(ParentBeamClass.sComBXuanBiDuanBian)
                lRBDuanDianLenght = GetFractionValue(ParentBeamClass.sComBXuanBiDuanBian)
            End If
            lLTDuanDianLenght = SpanLength
            lRTDuanDianLenght = SpanLength
            lSpanHookJMLen = SpanLength
        End If
    End Sub
    ''' <summary>
    ''' On a normal span overwrites lBotSteelDis by the fraction-or-length rule; on a sloped span
    ''' only resets lSpanHookJMLen to SpanLength.
    ''' </summary>
    Public Sub ReCountBotSteelDis()
        If iXBSectHeight = 0 Then
            If GetFractionValue(ParentBeamClass.sngComBotSteelDis) < 1 Then '兼容分式
                lBotSteelDis = SpanLength * GetFractionValue(ParentBeamClass.sngComBotSteelDis)
            Else
                lBotSteelDis = GetFractionValue(ParentBeamClass.sngComBotSteelDis)
            End If
        Else
            lSpanHookJMLen = SpanLength
        End If
    End Sub
    ''' <summary>
    ''' Adds a hook to clsHook, merging it into the first existing entry for which
    ''' blnCompSteelAddEqual returns True instead of storing a duplicate.
    ''' </summary>
    Public Sub SetHookSteel(ByVal clsSteel As SteelClass)
        Dim index As Integer
        For index = 0 To clsHook.Count - 1
            ' On a match the counts are summed (4 existing plus 2 new gives 6) and the passed
            ' object itself is not stored, so later changes to it do not reach clsHook.
            If DirectCast(clsHook.Item(index), SteelClass).blnCompSteelAddEqual(clsSteel) Then
                DirectCast(clsHook.Item(index), SteelClass).iHookNum = _
                    DirectCast(clsHook.Item(index), SteelClass).iHookNum + clsSteel.iHookNum
                Exit Sub
            End If
        Next
        ' Reached only when no entry matched, including when clsHook is empty.
        clsHook.Add(clsSteel)
    End Sub
    '====================================================
    ' Draw Method
    '====================================================
    Friend Sub DrawSpanPic(ByVal x As Long, ByVal y As Long, ByRef Graphic As Graphics)
        ' Chooses the sloped-bottom drawing for a positive XBSectHeight and the rectangular
        ' drawing otherwise; both draw with x and y as the top-left of the left column area.
        If iXBSectHeight > 0 Then
            DrawXuanBiSpan(x, y, Graphic)
        Else
            DrawJuXingSpan(x, y, Graphic)
        End If
    End Sub
    ''' <summary>
    ''' Draws a sloped-bottom end span. Span 1 starts its beam at x with no left column and ends
    ''' with a right column; any other span, in practice the last, draws a left column first and
    ''' slopes the other way. Bars, hooks, the span length dimension and the bottom DuanDian label
    ''' are drawn and their text areas recorded.
    ''' </summary>
    Private Sub DrawXuanBiSpan(ByVal x As Long, ByVal y As Long, ByRef Graphic As Graphics)
        Dim myPen As Pen
        Dim BottomPen As New Pen(corBeamLineColor)
        Dim mySteelPen As New Pen(corSteelColor)
        myPen = New Pen(corLineColor)
        Dim mySolidBrush As New System.Drawing.SolidBrush(corTxtColor)
        Dim myFont As Font
        Dim index, iHookNum As Integer
        Dim lBianboLen As Long
        myFont = New Font("宋体", FontSize, FontStyle.Regular)
        ' Drawn length of the bottom end bars: lDrawXBW times the sComBXuanBiDuanBian fraction
        ' when it is at most 1, else three quarters; lDrawXBW 100 with a fraction of 0.25 gives
        ' 25.
        lBianboLen = lDrawXBW * IIf(GetFractionValue(ParentBeamClass.sComBXuanBiDuanBian) <= 1, GetFractionValue(ParentBeamClass.sComBXuanBiDuanBian), 0.75)
        iHookNum = 0
        index = 0
        myPen.Width = iLineW
        BottomPen.Width = iBeamLineW
        mySteelPen.Width = iSteelLineW
        ' On span 1 the beam top is at y itself, while the other branch and DrawJuXingSpan put it
        ' lDrawZZH lower, below the column top.
        If iSpanID = 1 Then
            Graphic.DrawLine(BottomPen, x, y, x, y + lDrawXBH)
            Graphic.DrawLine(BottomPen, x, y, x + lDrawXBW, y)
            ' Sloped bottom edge from depth lDrawXBH at the free left end to lDrawSpanH where the
            ' beam meets the column.
            Graphic.DrawLine(BottomPen, x, y + lDrawXBH, x + lDrawXBW, y + lDrawSpanH)
            RectSpan = Rectangle.FromLTRB(x, y, x + lDrawXBW, y + lDrawSpanH)
            ' Span length dimension: extension lines at both ends, a dimension line lDrawSteelDis
            ' above lDrawZZH × 3 below the beam, and two short slanted ticks at its ends.
            Graphic.DrawLine(myPen, x, y + lDrawXBH + lDrawSteelDis * 5, x, y + lDrawSpanH + lDrawZZH * 3)
            Graphic.DrawLine(myPen, x - lDrawSteelDis, y + lDrawSpanH + lDrawZZH * 3 - lDrawSteelDis, x + lDrawXBW + lDrawSteelDis, y + lDrawSpanH + lDrawZZH * 3 - lDrawSteelDis)
            Graphic.DrawLine(myPen, x + lDrawXBW, y + lDrawSpanH + lDrawZZH * 2 - lDrawSteelDis, x + lDrawXBW, y + lDrawSpanH + lDrawZZH * 3)
            Graphic.DrawLine(myPen, x + lDrawSteelDis, y + lDrawSpanH + lDrawZZH * 3 - lDrawSteelDis * 2, x - lDrawSteelDis, y + lDrawSpanH + lDrawZZH * 3)
            Graphic.DrawLine(myPen, x + lDrawXBW + lDrawSteelDis, y + lDrawSpanH + lDrawZZH * 3 - lDrawSteelDis * 2, x + lDrawXBW - lDrawSteelDis, y + lDrawSpanH + lDrawZZH * 3)
            ' The caption literal has the span number 1 built in here, whereas the other branch
            ' appends iSpanID.
            Graphic.DrawString("第 1 跨", myFont, mySolidBrush, x + lDrawSteelDis * 10, y + lDrawSpanH + lDrawZZH * 3)
            Graphic.DrawString(SpanLength, myFont, mySolidBrush, x + lDrawSteelDis * 12, y + lDrawSpanH + lDrawZZH * 2)
            SpanLengthRect = New Rectangle(x + lDrawSteelDis * 12, y + lDrawSpanH + lDrawZZH * 2, myFont.Height * 4, myFont.Height)
            ' Top through bars and right top bars share one drawn path: along the top and down at
            ' the free end to just above the end depth.
            If Len(sTTFullSteel) > 0 And blnShowTTFullSteel = True Then
                Graphic.DrawLine(mySteelPen, x + lDrawSteelDis, y + lDrawSteelDis, x + lDrawXBW, y + lDrawSteelDis)
                Graphic.DrawLine(mySteelPen, x + lDrawSteelDis, y + lDrawSteelDis, x + lDrawSteelDis, y + lDrawXBH - lDrawSteelDis)
            End If
            If Len(sRTopSteel) > 0 And blnShowRTopSteel = True Then
                Graphic.DrawLine(mySteelPen, x + lDrawSteelDis, y + lDrawSteelDis, x + lDrawXBW, y + lDrawSteelDis)
                Graphic.DrawLine(mySteelPen, x + lDrawSteelDis, y + lDrawSteelDis, x + lDrawSteelDis, y + lDrawXBH - lDrawSteelDis)
            End If
            ' Bottom top-layer bars only cover the lBianboLen stretch next to the column, one
            ' lDrawSteelDis lower than the top bars.
            If Len(sTBFullSteel) > 0 And blnShowTBFullSteel = True Then
                Graphic.DrawLine(mySteelPen, x + lDrawXBW - lBianboLen, y + lDrawSteelDis * 2, x + lDrawXBW, y + lDrawSteelDis * 2)
            End If
            If Len(sRBotSteel) > 0 And blnShowRBotSteel = True Then
                Graphic.DrawLine(mySteelPen, x + lDrawXBW - lBianboLen, y + lDrawSteelDis * 2, x + lDrawXBW, y + lDrawSteelDis * 2)
            End If
            ' Anchor bar drawn parallel to the sloped bottom, one lDrawSteelDis inside it.
            If Len(sBotAnchorSteel) > 0 And blnShowBotAnchorSteel = True Then
                Graphic.DrawLine(mySteelPen, x + lDrawSteelDis + 2, y + lDrawXBH - lDrawSteelDis, x + lDrawXBW, y + lDrawSpanH - lDrawSteelDis)
            End If
            ' Hook lines are drawn as a fixed symbol whenever clsHook has entries; their count
            ' does not follow the number of hooks.
            If clsHook.Count > 0 And blnShowClsHook = True Then
                For index = 1 To 2
                    ' Two hooks near the free end, 4 × lDrawSteelDis apart, each longer by
                    ' lDrawSteelDis − 1 per step so their ends follow the slope: with
                    ' lDrawSteelDis 5 the extensions are 4 and 8.
                    Graphic.DrawLine(mySteelPen, x + lDrawSteelDis * 4 * index, y + lDrawSteelDis, x + lDrawSteelDis * 4 * index, y + lDrawXBH - lDrawSteelDis * 2 + (lDrawSteelDis - 1) * index)
                Next
                '下部筋由于是中间的因此调整其排布方式
                For index = 1 To 3
                    ' Three hooks near the column; the (index − 2) term gives extensions of +1, 0
                    ' and −1 times lDrawSteelDis − 1, so the hook nearest the column is the
                    ' longest.
                    Graphic.DrawLine(mySteelPen, x + lDrawXBW - lDrawSteelDis * 4 * index, y + lDrawSteelDis, x + lDrawXBW - lDrawSteelDis * 4 * index, y + lDrawSpanH - lDrawSteelDis * 2 - (lDrawSteelDis - 1) * (index - 2))
                Next
            End If
            If Len(sMTFullSteel) > 0 And blnShowMTFullSteel = True Then
                Graphic.DrawLine(mySteelPen, x + lDrawSteelDis, y + lDrawSteelDis * 4, x + lDrawXBW, y + lDrawSteelDis * 4)
            End If
            If Len(sMBFullSteel) > 0 And blnShowMBFullSteel = True Then
                Graphic.DrawLine(mySteelPen, x + lDrawSteelDis, y + lDrawSteelDis * 6, x + lDrawXBW, y + lDrawSteelDis * 6)
            End If

            ' DrawRZZ draws the beam top lDrawZZH below its y, so passing y − lDrawZZH lines the
            ' column up with this branch's beam top at y.
            DrawRZZ(x + lDrawXBW, y - lDrawZZH, Graphic)
            ' Bracket above the beam over the lBianboLen stretch, labelled with lRBDuanDianLenght;
            ' its text area goes to RBFuJinDuanDianRect.
            Graphic.DrawLine(myPen, x + lDrawXBW - lBianboLen, y - 3 * lDrawSteelDis, x + lDrawXBW - lBianboLen, y - lDrawSteelDis)
            Graphic.DrawLine(myPen, x + lDrawXBW - lBianboLen, y - 2 * lDrawSteelDis, x + lDrawXBW, y - 2 * lDrawSteelDis)
            Graphic.DrawLine(myPen, x + lDrawXBW, y - 3 * lDrawSteelDis, x + lDrawXBW, y - lDrawSteelDis)
            Graphic.DrawString(lRBDuanDianLenght, myFont, mySolidBrush, x + lDrawXBW - lBianboLen, y - 5 * lDrawSteelDis)
            RBFuJinDuanDianRect = New Rectangle(x + lDrawXBW - lBianboLen, y - 5 * lDrawSteelDis, myFont.Height * 3, myFont.Height)
            ' Only the dashed rectangle is drawn for this end; it is skipped when iLCiLiangW is
            ' not positive or blnShowDiaoJin is False.
            DrawCiLiangLeftXB(x, y, lDrawSpanW, lDrawSpanH, Graphic)
        Else
            ' Non-first sloped span: left column first, then the beam starting after the column
            ' width lDrawLLZZW + lDrawLRZZW.
            DrawLZZ(x, y, Graphic)
            Graphic.DrawLine(BottomPen, x + lDrawLLZZW + lDrawLRZZW, y + lDrawZZH, x + lDrawLLZZW + lDrawLRZZW + lDrawXBW, y + lDrawZZH)
            Graphic.DrawLine(BottomPen, x + lDrawLLZZW + lDrawLRZZW + lDrawXBW, y + lDrawZZH, x + lDrawLLZZW + lDrawLRZZW + lDrawXBW, y + lDrawZZH + lDrawXBH)
            ' Bottom edge slopes from full depth at the column down to lDrawXBH at the free right
            ' end, mirroring span 1.
            Graphic.DrawLine(BottomPen, x + lDrawLLZZW + lDrawLRZZW, y + lDrawZZH + lDrawSpanH, x + lDrawLLZZW + lDrawLRZZW + lDrawXBW, y + lDrawZZH + lDrawXBH)
            ' RectSpan always uses the full drawn depth lDrawSpanH, so it covers the whole sloped
            ' outline.
            RectSpan = Rectangle.FromLTRB(x + lDrawLLZZW + lDrawLRZZW, y + lDrawZZH, x + lDrawLLZZW + lDrawLRZZW + lDrawXBW, y + lDrawZZH + lDrawSpanH)
            Graphic.DrawLine(myPen, x + lDrawLLZZW + lDrawLRZZW, y + lDrawSpanH + lDrawZZH * 3 - lDrawSteelDis, x + lDrawLLZZW + lDrawLRZZW, y + lDrawSpanH + lDrawZZH * 4)
            Graphic.DrawLine(myPen, x + lDrawLLZZW + lDrawLRZZW - lDrawSteelDis, y + lDrawSpanH + lDrawZZH + lDrawZZH * 3 - lDrawSteelDis, x + lDrawLLZZW + lDrawLRZZW + lDrawXBW + lDrawSteelDis, y + lDrawSpanH + lDrawZZH * 4 - lDrawSteelDis)
            Graphic.DrawLine(myPen, x + lDrawLLZZW + lDrawLRZZW + lDrawXBW, y + lDrawXBH + lDrawZZH + lDrawSteelDis * 5, x + lDrawLLZZW + lDrawLRZZW + lDrawXBW, y + lDrawSpanH + lDrawZZH * 4)
            Graphic.DrawLine(myPen, x + lDrawLLZZW + lDrawLRZZW + lDrawSteelDis, y + lDrawSpanH + lDrawZZH * 4 - lDrawSteelDis * 2, x + lDrawLLZZW + lDrawLRZZW - lDrawSteelDis, y + lDrawSpanH + lDrawZZH * 4)
            Graphic.DrawLine(myPen, x + lDrawLLZZW + lDrawLRZZW + lDrawXBW + lDrawSteelDis, y + lDrawSpanH + lDrawZZH * 4 - lDrawSteelDis * 2, x + lDrawLLZZW + lDrawLRZZW + lDrawXBW - lDrawSteelDis, y + lDrawSpanH + lDrawZZH * 4)
            Graphic.DrawString("第 " & iSpanID & " 跨", myFont, mySolidBrush, x + lDrawLLZZW + lDrawLRZZW + lDrawSteelDis * 10, y + lDrawZZH + lDrawSpanH + lDrawZZH * 3)
            Graphic.DrawString(SpanLength, myFont, mySolidBrush, x + lDrawLLZZW + lDrawLRZZW + lDrawSteelDis * 12, y + lDrawZZH + lDrawSpanH + lDrawZZH * 2)
            SpanLengthRect = New Rectangle(x + lDrawLLZZW + lDrawLRZZW + lDrawSteelDis * 12, y + lDrawZZH + lDrawSpanH + lDrawZZH * 2, myFont.Height * 4, myFont.Height)
            ' Top bars run toward the free end and turn down lDrawSteelDis before it, mirroring
            ' the span-1 drawing.
            If Len(sTTFullSteel) > 0 And blnShowTTFullSteel = True Then
                Graphic.DrawLine(mySteelPen, x + lDrawLLZZW + lDrawLRZZW, y + lDrawZZH + lDrawSteelDis, x + lDrawLLZZW + lDrawLRZZW + lDrawXBW - lDrawSteelDis, y + lDrawZZH + lDrawSteelDis)
                Graphic.DrawLine(mySteelPen, x + lDrawLLZZW + lDrawLRZZW + lDrawXBW - lDrawSteelDis, y + lDrawZZH + lDrawSteelDis, x + lDrawLLZZW + lDrawLRZZW + lDrawXBW - lDrawSteelDis, y + lDrawZZH + lDrawXBH - lDrawSteelDis)
            End If
            If Len(sLTopSteel) > 0 And blnShowLTopSteel = True Then
                Graphic.DrawLine(mySteelPen, x + lDrawLLZZW + lDrawLRZZW, y + lDrawZZH + lDrawSteelDis, x + lDrawLLZZW + lDrawLRZZW + lDrawXBW - lDrawSteelDis, y + lDrawZZH + lDrawSteelDis)
                Graphic.DrawLine(mySteelPen, x + lDrawLLZZW + lDrawLRZZW + lDrawXBW - lDrawSteelDis, y + lDrawZZH + lDrawSteelDis, x + lDrawLLZZW + lDrawLRZZW + lDrawXBW - lDrawSteelDis, y + lDrawZZH + lDrawXBH - lDrawSteelDis)
            End If
            If Len(sTBFullSteel) > 0 And blnShowTBFullSteel = True Then
                Graphic.DrawLine(mySteelPen, x + lDrawLLZZW + lDrawLRZZW, y + lDrawZZH + lDrawSteelDis * 2, x + lDrawLLZZW + lDrawLRZZW + lBianboLen, y + lDrawZZH + lDrawSteelDis * 2)
            End If
            If Len(sLBotSteel) > 0 And blnShowLBotSteel = True Then
                Graphic.DrawLine(mySteelPen, x + lDrawLLZZW + lDrawLRZZW, y + lDrawZZH + lDrawSteelDis * 2, x + lDrawLLZZW + lDrawLRZZW + lBianboLen, y + lDrawZZH + lDrawSteelDis * 2)
            End If
            If Len(sBotAnchorSteel) > 0 And blnShowBotAnchorSteel = True Then
                Graphic.DrawLine(mySteelPen, x + lDrawLLZZW + lDrawLRZZW, y + lDrawSpanH + lDrawZZH - lDrawSteelDis, x + lDrawLLZZW + lDrawLRZZW + lDrawXBW - lDrawSteelDis - 2, y + lDrawZZH + lDrawXBH - lDrawSteelDis)
            End If
            ' Same hook symbol as span 1 mirrored: two hooks near the free right end following the
            ' slope and three near the left column.
            If clsHook.Count > 0 And blnShowClsHook = True Then
                For index = 1 To 2
                    Graphic.DrawLine(mySteelPen, x + lDrawLLZZW + lDrawLRZZW + lDrawXBW - lDrawSteelDis * 4 * index, _
                                                y + lDrawZZH + lDrawSteelDis, x + lDrawLLZZW + lDrawLRZZW + lDrawXBW - lDrawSteelDis * 4 * index, y + lDrawZZH + lDrawXBH - lDrawSteelDis * 2 + (lDrawSteelDis - 1) * index)
                Next
                '下部筋由于是中间的因此调整其排布方式
                For index = 1 To 3
                    Graphic.DrawLine(mySteelPen, x + lDrawLLZZW + lDrawLRZZW + lDrawSteelDis * 4 * index, _
                                                y + lDrawZZH + lDrawSteelDis, x + lDrawLLZZW + lDrawLRZZW + lDrawSteelDis * 4 * index, y + lDrawZZH + lDrawSpanH - lDrawSteelDis * 2 - (lDrawSteelDis - 1) * (index - 2))
                Next
            End If
            If Len(sMTFullSteel) > 0 And blnShowMTFullSteel = True Then
                Graphic.DrawLine(mySteelPen, x + lDrawLLZZW + lDrawLRZZW, y + lDrawZZH + lDrawSteelDis * 4, x + lDrawLLZZW + lDrawLRZZW + lDrawXBW - lDrawSteelDis, y + lDrawZZH + lDrawSteelDis * 4)
            End If
            If Len(sMBFullSteel) > 0 And blnShowMBFullSteel = True Then
                Graphic.DrawLine(mySteelPen, x + lDrawLLZZW + lDrawLRZZW, y + lDrawZZH + lDrawSteelDis * 6, x + lDrawLLZZW + lDrawLRZZW + lDrawXBW - lDrawSteelDis, y + lDrawZZH + lDrawSteelDis * 6)
            End If
            ' Bracket for the bottom end bars next to the left column, labelled with
            ' lLBDuanDianLenght above it.
            Graphic.DrawLine(myPen, x + lDrawLLZZW + lDrawLRZZW, y + lDrawZZH - 3 * lDrawSteelDis, x + lDrawLLZZW + lDrawLRZZW, y + lDrawZZH - lDrawSteelDis)
            Graphic.DrawLine(myPen, x + lDrawLLZZW + lDrawLRZZW, y + lDrawZZH - 2 * lDrawSteelDis, x + lDrawLLZZW + lDrawLRZZW + lBianboLen, y + lDrawZZH - 2 * lDrawSteelDis)
            Graphic.DrawLine(myPen, x + lDrawLLZZW + lDrawLRZZW + lBianboLen, y + lDrawZZH - 3 * lDrawSteelDis, x + lDrawLLZZW + lDrawLRZZW + lBianboLen, y + lDrawZZH - lDrawSteelDis)
            Graphic.DrawString(lLBDuanDianLenght, myFont, mySolidBrush, x + lDrawLLZZW + lDrawLRZZW, y - lDrawSteelDis)
            LBFuJinDuanDianRect = New Rectangle(x + lDrawLLZZW + lDrawLRZZW, y - lDrawSteelDis, myFont.Height * 3, myFont.Height)
            ' Passes an origin near the free end so that the dashed rectangle drawn by
            ' DrawCiLiangRightXB sits close to it.
            DrawCiLiangRightXB(x + lDrawLLZZW + lDrawLRZZW + lDrawXBW - lDrawLCiLiangW - 2 * lDrawSteelDis, y + lDrawZZH, lDrawSpanW, lDrawSpanH, Graphic)
        End If
    End Sub
    ''' <summary>
    ''' Draws a normal rectangular span between two columns: left column, beam outline, right
    ''' column, then bars, hooks, the DiaoJin symbol, the span length dimension, the hook length
    ''' dimensions at both ends and the four DuanDian labels above.
    ''' </summary>
    Private Sub DrawJuXingSpan(ByVal x As Long, ByVal y As Long, ByRef Graphic As Graphics)
        Dim myPen As Pen
        Dim BottomPen As New Pen(corBeamLineColor)
        Dim mySteelPen As New Pen(corSteelColor)
        Dim mySolidBrush As New System.Drawing.SolidBrush(corTxtColor)
        Dim myFont As Font
        Dim index As Integer
        Dim lTFuJinLen, lBFuJinLen As Long
        myFont = New Font("宋体", FontSize, FontStyle.Regular)
        myPen = New Pen(corLineColor)
        ' Drawn top end-bar length: lDrawSpanW times the sComTDuanDian fraction when below 1,
        ' otherwise a fixed third, since a length value cannot be placed proportionally;
        ' lDrawSpanW 200 with 1/3 gives about 67.
        lTFuJinLen = lDrawSpanW * IIf(GetFractionValue(ParentBeamClass.sComTDuanDian) < 1, GetFractionValue(ParentBeamClass.sComTDuanDian), 1 / 3)
        ' Same rule for the bottom end bars with a fixed quarter as fallback: lDrawSpanW 200 gives
        ' 50.
        lBFuJinLen = lDrawSpanW * IIf(GetFractionValue(ParentBeamClass.sComBDuanDian) < 1, GetFractionValue(ParentBeamClass.sComBDuanDian), 1 / 4)
        index = 0
        mySteelPen.Width = iSteelLineW
        BottomPen.Width = iBeamLineW
        ' DrawLZZ and DrawRZZ draw their own bar segments through the columns, so the lines here
        ' start and end exactly at the column faces.
        DrawLZZ(x, y, Graphic)
        Graphic.DrawLine(BottomPen, x + lDrawLLZZW + lDrawLRZZW, y + lDrawZZH, x + lDrawLLZZW + lDrawLRZZW + lDrawSpanW, y + lDrawZZH)
        Graphic.DrawLine(BottomPen, x + lDrawLLZZW + lDrawLRZZW, y + lDrawZZH + lDrawSpanH, x + lDrawLLZZW + lDrawLRZZW + lDrawSpanW, y + lDrawZZH + lDrawSpanH)
        RectSpan = Rectangle.FromLTRB(x + lDrawLLZZW + lDrawLRZZW, y + lDrawZZH, x + lDrawLLZZW + lDrawLRZZW + lDrawSpanW, y + lDrawZZH + lDrawSpanH)
        DrawRZZ(x + lDrawLLZZW + lDrawLRZZW + lDrawSpanW, y, Graphic)
        If Len(sTTFullSteel) > 0 And blnShowTTFullSteel = True Then
            Graphic.DrawLine(mySteelPen, x + lDrawLLZZW + lDrawLRZZW, y + lDrawZZH + lDrawSteelDis, x + lDrawLLZZW + lDrawLRZZW + lDrawSpanW, y + lDrawZZH + lDrawSteelDis)
        End If
        If Len(sLTopSteel) > 0 And blnShowLTopSteel = True Then
            Graphic.DrawLine(mySteelPen, x + lDrawLLZZW + lDrawLRZZW, y + lDrawZZH + lDrawSteelDis, x + lDrawLLZZW + lDrawLRZZW + lTFuJinLen, y + lDrawZZH + lDrawSteelDis)
            ' Unjoined top bars end with a short angled stroke toward the inside of the beam.
            If blnTtoRConnect = False Then
                Graphic.DrawLine(mySteelPen, x + lDrawLLZZW + lDrawLRZZW + lTFuJinLen, y + lDrawZZH + lDrawSteelDis, x + lDrawLLZZW + lDrawLRZZW + lTFuJinLen - lDrawSteelDis, y + lDrawZZH + lDrawSteelDis * 2)
            End If
        End If
        If Len(sRTopSteel) > 0 And blnShowRTopSteel = True Then
            Graphic.DrawLine(mySteelPen, x + lDrawLLZZW + lDrawLRZZW + lDrawSpanW, y + lDrawZZH + lDrawSteelDis, x + lDrawLLZZW + lDrawLRZZW + lDrawSpanW - lTFuJinLen, y + lDrawZZH + lDrawSteelDis)
            If blnTtoRConnect = False Then
                Graphic.DrawLine(mySteelPen, x + lDrawLLZZW + lDrawLRZZW + lDrawSpanW - lTFuJinLen, y + lDrawZZH + lDrawSteelDis, x + lDrawLLZZW + lDrawLRZZW + lDrawSpanW - lTFuJinLen + lDrawSteelDis, y + lDrawZZH + lDrawSteelDis * 2)
            End If
        End If 
        ' When joining is on, one line bridges the gap between the two top bar ends, but only if
        ' both bars exist and both are shown.
        If blnTtoRConnect = True And Len(sRTopSteel) > 0 And Len(sLTopSteel) > 0 Then
            If blnShowRTopSteel = True And blnShowLTopSteel = True Then
                Graphic.DrawLine(mySteelPen, x + lDrawLLZZW + lDrawLRZZW + lTFuJinLen, y + lDrawZZH + lDrawSteelDis, x + lDrawLLZZW + lDrawLRZZW + lDrawSpanW - lTFuJinLen, y + lDrawZZH + lDrawSteelDis)
            End If
        End If
        If Len(sLBotSteel) > 0 And blnShowLBotSteel = True Then
            Graphic.DrawLine(mySteelPen, x + lDrawLLZZW + lDrawLRZZW, y + lDrawZZH + lDrawSteelDis * 2, x + lDrawLLZZW + lDrawLRZZW + lBFuJinLen, y + lDrawZZH + lDrawSteelDis * 2)
        End If
        If Len(sRBotSteel) > 0 And blnShowRBotSteel = True Then
            Graphic.DrawLine(mySteelPen, x + lDrawLLZZW + lDrawLRZZW + lDrawSpanW, y + lDrawZZH + lDrawSteelDis * 2, x + lDrawLLZZW + lDrawLRZZW + lDrawSpanW - lBFuJinLen, y + lDrawZZH + lDrawSteelDis * 2)
        End If
        If Len(sTBFullSteel) > 0 And blnShowTBFullSteel = True Then
            Graphic.DrawLine(mySteelPen, x + lDrawLLZZW + lDrawLRZZW, y + lDrawZZH + lDrawSteelDis * 2, x + lDrawLLZZW + lDrawLRZZW + lDrawSpanW, y + lDrawZZH + lDrawSteelDis * 2)
        End If
        ' The line drawn is wider than the gap between the top end bars by 5 × lDrawSteelDis on
        ' each side so it overlaps them, with angled end strokes.
        If Len(JiaLiSteel) > 0 And blnShowJiaLiSteel = True Then
            Graphic.DrawLine(mySteelPen, x + lDrawLLZZW + lDrawLRZZW + lTFuJinLen - lDrawSteelDis * 5, y + lDrawZZH + lDrawSteelDis, x + lDrawLLZZW + lDrawLRZZW + lDrawSpanW - lTFuJinLen + lDrawSteelDis * 5, y + lDrawZZH + lDrawSteelDis)
            Graphic.DrawLine(mySteelPen, x + lDrawLLZZW + lDrawLRZZW + lTFuJinLen - lDrawSteelDis * 5, y + lDrawZZH + lDrawSteelDis, x + lDrawLLZZW + lDrawLRZZW + lTFuJinLen - lDrawSteelDis * 4, y + lDrawZZH + lDrawSteelDis * 2)
            Graphic.DrawLine(mySteelPen, x + lDrawLLZZW + lDrawLRZZW + lDrawSpanW - lTFuJinLen + lDrawSteelDis * 5, y + lDrawZZH + lDrawSteelDis, x + lDrawLLZZW + lDrawLRZZW + lDrawSpanW - lTFuJinLen + lDrawSteelDis * 4, y + lDrawZZH + lDrawSteelDis * 2)
        End If
        If Len(Trim(sBBFullSteel)) > 0 And blnShowBBFullSteel = True Then
            Graphic.DrawLine(mySteelPen, x + lDrawLLZZW + lDrawLRZZW, y + lDrawZZH + lDrawSpanH - lDrawSteelDis, x + lDrawLLZZW + lDrawLRZZW + lDrawSpanW, y + lDrawZZH + lDrawSpanH - lDrawSteelDis)
        End If
        If Len(sBotAnchorSteel) > 0 And blnShowBotAnchorSteel = True Then
            Graphic.DrawLine(mySteelPen, x + lDrawLLZZW + lDrawLRZZW, y + lDrawZZH + lDrawSpanH - lDrawSteelDis, x + lDrawLLZZW + lDrawLRZZW + lDrawSpanW, y + lDrawZZH + lDrawSpanH - lDrawSteelDis)
        End If
        ' Bottom bar line stops 4 × lDrawSteelDis short of each column; when a bottom top-layer
        ' through bar exists it gets upturned end strokes.
        If Len(Trim(sBotSteel)) > 0 And blnShowBotSteel = True Then
            Graphic.DrawLine(mySteelPen, x + lDrawLLZZW + lDrawLRZZW + lDrawSteelDis * 4, y + lDrawZZH + lDrawSpanH - lDrawSteelDis * 2, x + lDrawLLZZW + lDrawLRZZW + lDrawSpanW - lDrawSteelDis * 4, y + lDrawZZH + lDrawSpanH - lDrawSteelDis * 2)
            If Len(Trim(sBTFullSteel)) > 0 Then
                Graphic.DrawLine(mySteelPen, x + lDrawLLZZW + lDrawLRZZW + lDrawSteelDis * 4, y + lDrawZZH + lDrawSpanH - lDrawSteelDis * 2, x + lDrawLLZZW + lDrawLRZZW + lDrawSteelDis * 5, y + lDrawZZH + lDrawSpanH - lDrawSteelDis * 3)
                Graphic.DrawLine(mySteelPen, x + lDrawLLZZW + lDrawLRZZW + lDrawSpanW - lDrawSteelDis * 4, y + lDrawZZH + lDrawSpanH - lDrawSteelDis * 2, x + lDrawLLZZW + lDrawLRZZW + lDrawSpanW - lDrawSteelDis * 5, y + lDrawZZH + lDrawSpanH - lDrawSteelDis * 3)
            End If
        End If
        If Len(Trim(sBTFullSteel)) > 0 And blnShowBTFullSteel = True Then
            Graphic.DrawLine(mySteelPen, x + lDrawLLZZW + lDrawLRZZW, y + lDrawZZH + lDrawSpanH - lDrawSteelDis * 2, x + lDrawLLZZW + lDrawLRZZW + lDrawSpanW, y + lDrawZZH + lDrawSpanH - lDrawSteelDis * 2)
        End If
        ' Hooks are drawn as a symbol: four at each end 2 × lDrawSteelDis apart, plus a middle
        ' group starting at the top end-bar length, and only when lSpanHookJMLen is positive and
        ' clsHook has entries.
        If lSpanHookJMLen > 0 And clsHook.Count > 0 And blnShowClsHook = True Then
            For index = 1 To 4
                Graphic.DrawLine(mySteelPen, x + lDrawLLZZW + lDrawLRZZW + lDrawSteelDis * 2 * index, y + lDrawZZH + lDrawSteelDis, x + lDrawLLZZW + lDrawLRZZW + lDrawSteelDis * 2 * index, y + lDrawZZH + lDrawSpanH - lDrawSteelDis)
            Next
            ' Six middle hooks at 2 × lDrawSteelDis spacing when blnHookAllJM is set, otherwise
            ' three at twice that spacing.
            If blnHookAllJM = True Then
                For index = 1 To 6
                    Graphic.DrawLine(mySteelPen, x + lDrawLLZZW + lDrawLRZZW + lTFuJinLen + lDrawSteelDis * 2 * index, y + lDrawZZH + lDrawSteelDis, x + lDrawLLZZW + lDrawLRZZW + lTFuJinLen + lDrawSteelDis * 2 * index, y + lDrawZZH + lDrawSpanH - lDrawSteelDis)
                Next
            Else
                For index = 1 To 3
                    Graphic.DrawLine(mySteelPen, x + lDrawLLZZW + lDrawLRZZW + lTFuJinLen + lDrawSteelDis * 4 * index, y + lDrawZZH + lDrawSteelDis, x + lDrawLLZZW + lDrawLRZZW + lTFuJinLen + lDrawSteelDis * 4 * index, y + lDrawZZH + lDrawSpanH - lDrawSteelDis)
                Next
            End If 
            For index = 1 To 4
                Graphic.DrawLine(mySteelPen, x + lDrawLLZZW + lDrawLRZZW + lDrawSpanW - lDrawSteelDis * 2 * index, y + lDrawZZH + lDrawSteelDis, x + lDrawLLZZW + lDrawLRZZW + lDrawSpanW - lDrawSteelDis * 2 * index, y + lDrawZZH + lDrawSpanH - lDrawSteelDis)
            Next
        End If
        If Len(sMTFullSteel) > 0 And blnShowMTFullSteel = True Then
            Graphic.DrawLine(mySteelPen, x + lDrawLLZZW + lDrawLRZZW, y + lDrawZZH + lDrawSteelDis * 4, x + lDrawLLZZW + lDrawLRZZW + lDrawSpanW, y + lDrawZZH + lDrawSteelDis * 4)
        End If
        If Len(sMBFullSteel) > 0 And blnShowMBFullSteel = True Then
            Graphic.DrawLine(mySteelPen, x + lDrawLLZZW + lDrawLRZZW, y + lDrawZZH + lDrawSteelDis * 6, x + lDrawLLZZW + lDrawLRZZW + lDrawSpanW, y + lDrawZZH + lDrawSteelDis * 6)
        End If
        DrawCiLiang(x + lDrawLLZZW + lDrawLRZZW, y + lDrawZZH, lDrawSpanW, lDrawSpanH, Graphic)
        ' Span length dimension below the beam: extension lines at both beam ends, the dimension
        ' line, slanted ticks, the span caption and the SpanLength value.
        Graphic.DrawLine(myPen, x + lDrawLLZZW + lDrawLRZZW, y + lDrawSpanH + lDrawZZH * 3 - lDrawSteelDis, x + lDrawLLZZW + lDrawLRZZW, y + lDrawSpanH + lDrawZZH * 4)
        Graphic.DrawLine(myPen, x + lDrawLLZZW + lDrawLRZZW + lDrawSpanW, y + lDrawSpanH + lDrawZZH * 3 - lDrawSteelDis, x + lDrawLLZZW + lDrawLRZZW + lDrawSpanW, y + lDrawSpanH + lDrawZZH * 4)
        Graphic.DrawLine(myPen, x + lDrawLLZZW + lDrawLRZZW - lDrawSteelDis, y + lDrawSpanH + lDrawZZH * 4 - lDrawSteelDis, x + lDrawLLZZW + lDrawLRZZW + lDrawSpanW + lDrawSteelDis, y + lDrawSpanH + lDrawZZH * 4 - lDrawSteelDis)
        Graphic.DrawLine(myPen, x + lDrawLLZZW + lDrawLRZZW - lDrawSteelDis, y + lDrawSpanH + lDrawZZH * 4, x + lDrawLLZZW + lDrawLRZZW + lDrawSteelDis, y + lDrawSpanH + lDrawZZH * 4 - lDrawSteelDis * 2)
        Graphic.DrawLine(myPen, x + lDrawLLZZW + lDrawLRZZW + lDrawSpanW - lDrawSteelDis, y + lDrawSpanH + lDrawZZH * 4, x + lDrawLLZZW + lDrawLRZZW + lDrawSpanW + lDrawSteelDis, y + lDrawSpanH + lDrawZZH * 4 - lDrawSteelDis * 2)
        Graphic.DrawString("第 " & iSpanID & " 跨", myFont, mySolidBrush, x + lDrawLLZZW + lDrawLRZZW + lDrawSteelDis * 10, y + lDrawZZH + lDrawSpanH + lDrawZZH * 3)
        Graphic.DrawString(SpanLength, myFont, mySolidBrush, x + lDrawLLZZW + lDrawLRZZW + lDrawSteelDis * 12, y + lDrawZZH + lDrawSpanH + lDrawZZH * 2)
        SpanLengthRect = New Rectangle(x + lDrawLLZZW + lDrawLRZZW + lDrawSteelDis * 12, y + lDrawZZH + lDrawSpanH + lDrawZZH * 2, myFont.Height * 3, myFont.Height)
        '跨长，钩筋长
        Graphic.DrawLine(myPen, x + lDrawLLZZW + lDrawLRZZW, y + lDrawSpanH + lDrawZZH + lDrawSteelDis, x + lDrawLLZZW + lDrawLRZZW, y + lDrawSpanH + lDrawZZH * 2 + lDrawSteelDis)
        ' Hook length dimension under the beam start, 8 × lDrawSteelDis wide to match the four end
        ' hooks drawn 2 × lDrawSteelDis apart; its text area goes to HookJMRect.
        Graphic.DrawLine(myPen, x + lDrawLLZZW + lDrawLRZZW, y + lDrawSpanH + lDrawZZH * 2, x + lDrawLLZZW + lDrawLRZZW + lDrawSteelDis * 2 * 4, y + lDrawSpanH + lDrawZZH * 2)
        Graphic.DrawLine(myPen, x + lDrawLLZZW + lDrawLRZZW + lDrawSteelDis * 2 * 4, y + lDrawSpanH + lDrawZZH + lDrawSteelDis, x + lDrawLLZZW + lDrawLRZZW + lDrawSteelDis * 2 * 4, y + lDrawSpanH + lDrawZZH * 2 + lDrawSteelDis)
        Graphic.DrawString(lSpanHookJMLen, myFont, mySolidBrush, x + lDrawLLZZW + lDrawLRZZW, y + lDrawSpanH + lDrawZZH + lDrawSteelDis)
        HookJMRect = New Rectangle(x + lDrawLLZZW + lDrawLRZZW, y + lDrawSpanH + lDrawZZH + lDrawSteelDis, myFont.Height * 3, myFont.Height)

        ' The right-end copy of the hook length is drawn in gray and gets no recorded rectangle;
        ' the brush colour is restored afterwards for the remaining labels.
        mySolidBrush.Color = Color.Gray
        Graphic.DrawLine(myPen, x + lDrawLLZZW + lDrawLRZZW + lDrawSpanW - lDrawSteelDis * 2 * 4, y + lDrawSpanH + lDrawZZH + lDrawSteelDis, x + lDrawLLZZW + lDrawLRZZW + lDrawSpanW - lDrawSteelDis * 2 * 4, y + lDrawSpanH + lDrawZZH * 2 + lDrawSteelDis)
        Graphic.DrawLine(myPen, x + lDrawLLZZW + lDrawLRZZW + lDrawSpanW, y + lDrawSpanH + lDrawZZH * 2, x + lDrawLLZZW + lDrawLRZZW + lDrawSpanW - lDrawSteelDis * 2 * 4, y + lDrawSpanH + lDrawZZH * 2)
        Graphic.DrawLine(myPen, x + lDrawLLZZW + lDrawLRZZW + lDrawSpanW, y + lDrawSpanH + lDrawZZH + lDrawSteelDis, x + lDrawLLZZW + lDrawLRZZW + lDrawSpanW, y + lDrawSpanH + lDrawZZH * 2 + lDrawSteelDis)
        Graphic.DrawString(lSpanHookJMLen, myFont, mySolidBrush, x + lDrawLLZZW + lDrawLRZZW + lDrawSpanW - lDrawSteelDis * 2 * 4, y + lDrawSpanH + lDrawZZH + lDrawSteelDis)
        mySolidBrush.Color = corTxtColor

        ' Bottom DuanDian brackets sit between y and the beam top, lBFuJinLen wide, with their
        ' values written at y − lDrawSteelDis.
        Graphic.DrawLine(myPen, x + lDrawLLZZW + lDrawLRZZW, y + lDrawZZH - 3 * lDrawSteelDis, x + lDrawLLZZW + lDrawLRZZW, y + lDrawZZH - lDrawSteelDis)
        Graphic.DrawLine(myPen, x + lDrawLLZZW + lDrawLRZZW, y + lDrawZZH - 2 * lDrawSteelDis, x + lDrawLLZZW + lDrawLRZZW + lBFuJinLen, y + lDrawZZH - 2 * lDrawSteelDis)
        Graphic.DrawLine(myPen, x + lDrawLLZZW + lDrawLRZZW + lBFuJinLen, y + lDrawZZH - 3 * lDrawSteelDis, x + lDrawLLZZW + lDrawLRZZW + lBFuJinLen, y + lDrawZZH - lDrawSteelDis)
        Graphic.DrawString(lLBDuanDianLenght, myFont, mySolidBrush, x + lDrawLLZZW + lDrawLRZZW, y - lDrawSteelDis)
        LBFuJinDuanDianRect = New Rectangle(x + lDrawLLZZW + lDrawLRZZW, y - lDrawSteelDis, myFont.Height * 3, myFont.Height)

        Graphic.DrawLine(myPen, x + lDrawLLZZW + lDrawLRZZW + lDrawSpanW - lBFuJinLen, y + lDrawZZH - 3 * lDrawSteelDis, x + lDrawLLZZW + lDrawLRZZW + lDrawSpanW - lBFuJinLen, y + lDrawZZH - lDrawSteelDis)
        Graphic.DrawLine(myPen, x + lDrawLLZZW + lDrawLRZZW + lDrawSpanW - lBFuJinLen, y + lDrawZZH - 2 * lDrawSteelDis, x + lDrawLLZZW + lDrawLRZZW + lDrawSpanW, y + lDrawZZH - 2 * lDrawSteelDis)
        Graphic.DrawLine(myPen, x + lDrawLLZZW + lDrawLRZZW + lDrawSpanW, y + lDrawZZH - 3 * lDrawSteelDis, x + lDrawLLZZW + lDrawLRZZW + lDrawSpanW, y + lDrawZZH - lDrawSteelDis)
        Graphic.DrawString(lRBDuanDianLenght, myFont, mySolidBrush, x + lDrawLLZZW + lDrawLRZZW + lDrawSpanW - lBFuJinLen, y - lDrawSteelDis)
        RBFuJinDuanDianRect = New Rectangle(x + lDrawLLZZW + lDrawLRZZW + lDrawSpanW - lBFuJinLen, y - lDrawSteelDis, myFont.Height * 3, myFont.Height)

        ' Top DuanDian brackets sit above y, lTFuJinLen wide, with their values one lDrawZZH
        ' higher so they do not overlap the bottom labels.
        Graphic.DrawLine(myPen, x + lDrawLLZZW + lDrawLRZZW, y - 3 * lDrawSteelDis, x + lDrawLLZZW + lDrawLRZZW, y - lDrawSteelDis)
        Graphic.DrawLine(myPen, x + lDrawLLZZW + lDrawLRZZW, y - 2 * lDrawSteelDis, x + lDrawLLZZW + lDrawLRZZW + lTFuJinLen, y - 2 * lDrawSteelDis)
        Graphic.DrawLine(myPen, x + lDrawLLZZW + lDrawLRZZW + lTFuJinLen, y - 3 * lDrawSteelDis, x + lDrawLLZZW + lDrawLRZZW + lTFuJinLen, y - lDrawSteelDis)
        Graphic.DrawString(lLTDuanDianLenght, myFont, mySolidBrush, x + lDrawLLZZW + lDrawLRZZW, y - lDrawZZH - lDrawSteelDis)
        LDFuJinDuanDianRect = New Rectangle(x + lDrawLLZZW + lDrawLRZZW, y - lDrawZZH - lDrawSteelDis, myFont.Height * 3, myFont.Height)

        Graphic.DrawLine(myPen, x + lDrawLLZZW + lDrawLRZZW + lDrawSpanW - lTFuJinLen, y - 3 * lDrawSteelDis, x + lDrawLLZZW + lDrawLRZZW + lDrawSpanW - lTFuJinLen, y - lDrawSteelDis)
        Graphic.DrawLine(myPen, x + lDrawLLZZW + lDrawLRZZW + lDrawSpanW - lTFuJinLen, y - 2 * lDrawSteelDis, x + lDrawLLZZW + lDrawLRZZW + lDrawSpanW, y - 2 * lDrawSteelDis)
        Graphic.DrawLine(myPen, x + lDrawLLZZW + lDrawLRZZW + lDrawSpanW, y - 3 * lDrawSteelDis, x + lDrawLLZZW + lDrawLRZZW + lDrawSpanW, y - lDrawSteelDis)
        Graphic.DrawString(lRTDuanDianLenght, myFont, mySolidBrush, x + lDrawLLZZW + lDrawLRZZW + lDrawSpanW - lTFuJinLen, y - lDrawZZH - lDrawSteelDis)
        RDFuJinDuanDianRect = New Rectangle(x + lDrawLLZZW + lDrawLRZZW + lDrawSpanW - lTFuJinLen, y - lDrawZZH - lDrawSteelDis, myFont.Height * 3, myFont.Height)
    End Sub
    ''' <summary>
    ''' Draws only the dash-dot-dot rectangle for the left side of a sloped span, at lDrawSteelDis
    ''' from x and 2 × lDrawSteelDis below y; nothing is drawn when blnShowDiaoJin is False or
    ''' iLCiLiangW is not positive.
    ''' </summary>
    Private Sub DrawCiLiangLeftXB(ByVal x As Long, ByVal y As Long, ByVal w As Integer, ByVal h As Integer, ByRef Graphic As Graphics)
        Dim CiLiangLine As Pen
        Dim mySteelPen As New Pen(corSteelColor)
        Dim SteelDis As Integer
        If blnShowDiaoJin = False Then Exit Sub
        CiLiangLine = New Pen(corBeamLineColor)
        CiLiangLine.Width = iBeamLineW
        SteelDis = lDrawSteelDis
        '左侧
        If iLCiLiangW > 0 Then
            CiLiangLine.DashStyle = System.Drawing.Drawing2D.DashStyle.DashDotDot
            Graphic.DrawRectangle(CiLiangLine, New Rectangle(x + SteelDis, y + lDrawSteelDis * 2, lDrawLCiLiangW, lDrawSteelDis * 3))
        End If
    End Sub
    ''' <summary>
    ''' Right-side counterpart of DrawCiLiangLeftXB, sized by lDrawRCiLiangW and gated by
    ''' iRCiLiangW.
    ''' </summary>
    Private Sub DrawCiLiangRightXB(ByVal x As Long, ByVal y As Long, ByVal w As Integer, ByVal h As Integer, ByRef Graphic As Graphics)
        Dim CiLiangLine As Pen
        Dim mySteelPen As New Pen(corSteelColor)
        Dim SteelDis As Integer
        If blnShowDiaoJin = False Then Exit Sub
        CiLiangLine = New Pen(corBeamLineColor)
        CiLiangLine.Width = iBeamLineW
        SteelDis = lDrawSteelDis
        If iRCiLiangW > 0 Then
            CiLiangLine.DashStyle = System.Drawing.Drawing2D.DashStyle.DashDotDot
            Graphic.DrawRectangle(CiLiangLine, New Rectangle(x + SteelDis, y + lDrawSteelDis * 2, lDrawRCiLiangW, lDrawSteelDis * 3))
        End If
    End Sub
    ''' <summary>
    ''' Draws the DiaoJin bar shape and dashed rectangle for a rectangular span. When both sides
    ''' have a DiaoJin string or a positive width, each side gets its own symbol near its end; when
    ''' only one side has data, a single symbol is centred in the span. Nothing is drawn when
    ''' blnShowDiaoJin is False.
    ''' </summary>
    Private Sub DrawCiLiang(ByVal x As Long, ByVal y As Long, ByVal w As Integer, ByVal h As Integer, ByRef Graphic As Graphics)
        Dim CiLiangLine As Pen
        Dim mySteelPen As Pen
        Dim SteelDis As Integer
        Dim CiLiangWid As Integer
        If blnShowDiaoJin = False Then Exit Sub
        mySteelPen = New Pen(corSteelColor)
        CiLiangLine = New Pen(corBeamLineColor)
        CiLiangLine.Width = iBeamLineW
        mySteelPen.Width = iSteelLineW
        SteelDis = lDrawSteelDis
        '左侧
        If (sLDiaoJin.Length > 0 Or iLCiLiangW > 0) And (sRDiaoJin.Length > 0 Or iRCiLiangW) Then

            ' Five segments form the bar: flat at the top, down a slope, along the bottom under
            ' the rectangle, up a slope, flat again; the bottom run is 2 × SteelDis plus the
            ' rectangle width long.
            If sLDiaoJin.Length > 0 Then
                Graphic.DrawLine(mySteelPen, x + SteelDis, y + lDrawSteelDis, x + SteelDis * 3, y + lDrawSteelDis)
                Graphic.DrawLine(mySteelPen, x + SteelDis * 3, y + lDrawSteelDis, x + SteelDis * 6, y + h - lDrawSteelDis)
                Graphic.DrawLine(mySteelPen, x + SteelDis * 6, y + h - lDrawSteelDis, x + SteelDis * 8 + lDrawLCiLiangW, y + h - lDrawSteelDis)
                Graphic.DrawLine(mySteelPen, x + SteelDis * 8 + lDrawLCiLiangW, y + h - lDrawSteelDis, x + SteelDis * 11 + lDrawLCiLiangW, y + lDrawSteelDis)
                Graphic.DrawLine(mySteelPen, x + SteelDis * 11 + lDrawLCiLiangW, y + lDrawSteelDis, x + SteelDis * 13 + lDrawLCiLiangW, y + lDrawSteelDis)
            End If
            ' The rectangle sits between the two slopes, starting 7 × SteelDis from x and 4 ×
            ' lDrawSteelDis below y.
            If iLCiLiangW > 0 Then
                CiLiangLine.DashStyle = System.Drawing.Drawing2D.DashStyle.DashDotDot
                Graphic.DrawRectangle(CiLiangLine, New Rectangle(x + SteelDis * 6 + SteelDis, y + lDrawSteelDis * 4, lDrawLCiLiangW, lDrawSteelDis * 3))
            End If
            ' Right side is the mirror image measured back from x + w.
            If sRDiaoJin.Length > 0 Then
                Graphic.DrawLine(mySteelPen, x + w - SteelDis, y + lDrawSteelDis, x + w - SteelDis * 3, y + lDrawSteelDis)
                Graphic.DrawLine(mySteelPen, x + w - SteelDis * 3, y + lDrawSteelDis, x + w - SteelDis * 6, y + h - lDrawSteelDis)
                Graphic.DrawLine(mySteelPen, x + w - SteelDis * 6, y + h - lDrawSteelDis, x + w - (SteelDis * 8 + lDrawRCiLiangW), y + h - lDrawSteelDis)
                Graphic.DrawLine(mySteelPen, x + w - (SteelDis * 8 + lDrawRCiLiangW), y + h - lDrawSteelDis, x + w - (SteelDis * 11 + lDrawRCiLiangW), y + lDrawSteelDis)
                Graphic.DrawLine(mySteelPen, x + w - (SteelDis * 11 + lDrawRCiLiangW), y + lDrawSteelDis, x + w - (SteelDis * 13 + lDrawRCiLiangW), y + lDrawSteelDis)
            End If
            If iRCiLiangW > 0 Then
                CiLiangLine.DashStyle = System.Drawing.Drawing2D.DashStyle.DashDotDot
                Graphic.DrawRectangle(CiLiangLine, New Rectangle(x + w - (SteelDis * 6 + SteelDis + lDrawRCiLiangW), y + lDrawSteelDis * 4, lDrawRCiLiangW, lDrawSteelDis * 3))
            End If
        ElseIf sLDiaoJin.Length > 0 Or iLCiLiangW > 0 Or sRDiaoJin.Length > 0 Or iRCiLiangW > 0 Then
            ' CiLiangWid stays 0 when only a DiaoJin string is given, so the bar is drawn without
            ' room for a rectangle and no rectangle follows.
            If iLCiLiangW > 0 Then
                CiLiangWid = lDrawLCiLiangW
            ElseIf iRCiLiangW > 0 Then
                CiLiangWid = lDrawRCiLiangW
            End If
            ' Shifts x so the symbol, which spans from SteelDis to 13 × SteelDis + CiLiangWid, is
            ' centred: w 200, SteelDis 5 and width 20 give an offset of 55, so the symbol runs
            ' from 60 to 140, centred on 100.
            x = x + w / 2 - SteelDis * 7 - CiLiangWid / 2
            If sLDiaoJin.Length > 0 Or sRDiaoJin.Length > 0 Then
                Graphic.DrawLine(mySteelPen, x + SteelDis, y + lDrawSteelDis, x + SteelDis * 3, y + lDrawSteelDis)
                Graphic.DrawLine(mySteelPen, x + SteelDis * 3, y + lDrawSteelDis, x + SteelDis * 6, y + h - lDrawSteelDis)
                Graphic.DrawLine(mySteelPen, x + SteelDis * 6, y + h - lDrawSteelDis, x + SteelDis * 8 + CiLiangWid, y + h - lDrawSteelDis)
                Graphic.DrawLine(mySteelPen, x + SteelDis * 8 + CiLiangWid, y + h - lDrawSteelDis, x + SteelDis * 11 + CiLiangWid, y + lDrawSteelDis)
                Graphic.DrawLine(mySteelPen, x + SteelDis * 11 + CiLiangWid, y + lDrawSteelDis, x + SteelDis * 13 + CiLiangWid, y + lDrawSteelDis)
            End If
            ' One rectangle for whichever side supplied the width, the left one taking precedence
            ' when both are positive.
            If CiLiangWid > 0 Then
                CiLiangLine.DashStyle = System.Drawing.Drawing2D.DashStyle.DashDotDot
                Graphic.DrawRectangle(CiLiangLine, New Rectangle(x + SteelDis * 6 + SteelDis, y + lDrawSteelDis * 4, CiLiangWid, lDrawSteelDis * 3))
            End If
        End If
    End Sub
    ''' <summary>
    ''' Draws the left column of a span and the bar runs through it. Span 1 closes the outer face
    ''' and bends each layer down or up inside it; later spans leave the face open except for short
    ''' stubs and run bars straight through. Both cases then draw break lines, the column width
    ''' dimension, a dash-dot axis and the two width values.
    ''' </summary>
    Private Sub DrawLZZ(ByVal x As Long, ByVal y As Long, ByRef Graphic As Graphics)
        Dim JiaoJiPen, mySteelPen, BotPen As Pen
        Dim mySolidBrush As New System.Drawing.SolidBrush(corTxtColor)
        Dim myFont As Font
        Dim lTanCiHui As Long
        BotPen = New Pen(corBeamLineColor)
        mySteelPen = New Pen(corSteelColor)
        JiaoJiPen = New Pen(corLineColor)
        myFont = New Font("宋体", FontSize, FontStyle.Regular)
        ' Bend length is two fifths of the drawn depth: lDrawSpanH 50 gives 20.
        lTanCiHui = lDrawSpanH * 2 / 5
        mySteelPen.Width = iSteelLineW
        BotPen.Width = iBeamLineW
        JiaoJiPen.Width = iLineW
        ' First span: each layer bends at a different inset (1, 2, 3 or 4 × lDrawSteelDis) so the
        ' hooked ends do not overlap.
        If iSpanID = 1 Then
            ' Full-height outer face, from the column top down through lDrawZZH above and below
            ' the beam.
            Graphic.DrawLine(BotPen, x, y, x, y + lDrawZZH * 2 + lDrawSpanH)
            If Len(sTTFullSteel) > 0 And blnShowTTFullSteel = True Then
                Graphic.DrawLine(mySteelPen, x + lDrawSteelDis, y + lDrawZZH + lDrawSteelDis, x + lDrawLLZZW + lDrawLRZZW, y + lDrawSteelDis + lDrawZZH)
                ' Top bars bend downward by lTanCiHui; the bottom layers bend upward below.
                Graphic.DrawLine(mySteelPen, x + lDrawSteelDis, y + lDrawZZH + lDrawSteelDis, x + lDrawSteelDis, y + lDrawZZH + lDrawSteelDis + lTanCiHui)
            End If
            If Len(sLTopSteel) > 0 And blnShowLTopSteel = True Then
                Graphic.DrawLine(mySteelPen, x + lDrawSteelDis, y + lDrawZZH + lDrawSteelDis, x + lDrawLLZZW + lDrawLRZZW, y + lDrawSteelDis + lDrawZZH)
                Graphic.DrawLine(mySteelPen, x + lDrawSteelDis, y + lDrawZZH + lDrawSteelDis, x + lDrawSteelDis, y + lDrawZZH + lDrawSteelDis + lTanCiHui)
            End If
            If Len(sTBFullSteel) > 0 And blnShowTBFullSteel = True Then
                ' Middle through bars are drawn straight from the 2 × lDrawSteelDis inset with no
                ' bend.
                Graphic.DrawLine(mySteelPen, x + lDrawSteelDis * 2, y + lDrawZZH + lDrawSteelDis * 2, x + lDrawLLZZW + lDrawLRZZW, y + lDrawSteelDis * 2 + lDrawZZH)
                Graphic.DrawLine(mySteelPen, x + lDrawSteelDis * 2, y + lDrawZZH + lDrawSteelDis * 2, x + lDrawSteelDis * 2, y + lDrawZZH + lDrawSteelDis * 2 + lTanCiHui)
            End If
            If Len(sLBotSteel) > 0 And blnShowLBotSteel = True Then
                Graphic.DrawLine(mySteelPen, x + lDrawSteelDis * 2, y + lDrawZZH + lDrawSteelDis * 2, x + lDrawLLZZW + lDrawLRZZW, y + lDrawSteelDis * 2 + lDrawZZH)
                Graphic.DrawLine(mySteelPen, x + lDrawSteelDis * 2, y + lDrawZZH + lDrawSteelDis * 2, x + lDrawSteelDis * 2, y + lDrawZZH + lDrawSteelDis * 2 + lTanCiHui)
            End If
            If Len(sBotAnchorSteel) > 0 And blnShowBotAnchorSteel = True Then
                Graphic.DrawLine(mySteelPen, x + lDrawSteelDis * 3, y + lDrawSpanH + lDrawZZH - lDrawSteelDis, x + lDrawLLZZW + lDrawLRZZW, y + lDrawSpanH + lDrawZZH - lDrawSteelDis)
                Graphic.DrawLine(mySteelPen, x + lDrawSteelDis * 3, y + lDrawSpanH + lDrawZZH - lDrawSteelDis, x + lDrawSteelDis * 3, y + lDrawSpanH + lDrawZZH - lDrawSteelDis - lTanCiHui)
            End If
            If Len(sBBFullSteel) > 0 And blnShowBBFullSteel = True Then
                Graphic.DrawLine(mySteelPen, x + lDrawSteelDis * 3, y + lDrawSpanH + lDrawZZH - lDrawSteelDis, x + lDrawLLZZW + lDrawLRZZW, y + lDrawSpanH + lDrawZZH - lDrawSteelDis)
                Graphic.DrawLine(mySteelPen, x + lDrawSteelDis * 3, y + lDrawSpanH + lDrawZZH - lDrawSteelDis, x + lDrawSteelDis * 3, y + lDrawSpanH + lDrawZZH - lDrawSteelDis - lTanCiHui)
            End If
            If Len(sBTFullSteel) > 0 And blnShowBTFullSteel = True Then
                Graphic.DrawLine(mySteelPen, x + lDrawSteelDis * 4, y + lDrawSpanH + lDrawZZH - lDrawSteelDis * 2, x + lDrawLLZZW + lDrawLRZZW, y + lDrawSpanH + lDrawZZH - lDrawSteelDis * 2)
                Graphic.DrawLine(mySteelPen, x + lDrawSteelDis * 4, y + lDrawSpanH + lDrawZZH - lDrawSteelDis * 2, x + lDrawSteelDis * 4, y + lDrawSpanH + lDrawZZH - lDrawSteelDis * 2 - lTanCiHui)
            End If
            If Len(sMTFullSteel) > 0 And blnShowMTFullSteel = True Then
                Graphic.DrawLine(mySteelPen, x + lDrawSteelDis * 2, y + lDrawZZH + lDrawSteelDis * 4, x + lDrawLLZZW + lDrawLRZZW, y + lDrawSteelDis * 4 + lDrawZZH)
            End If
            If Len(sMBFullSteel) > 0 And blnShowMBFullSteel = True Then
                Graphic.DrawLine(mySteelPen, x + lDrawSteelDis * 2, y + lDrawZZH + lDrawSteelDis * 6, x + lDrawLLZZW + lDrawLRZZW, y + lDrawSteelDis * 6 + lDrawZZH)
            End If
        Else
            ' Later spans only show column stubs above and below the beam, because the beam runs
            ' through the column.
            Graphic.DrawLine(BotPen, x, y, x, y + lDrawZZH)
            Graphic.DrawLine(BotPen, x, y + lDrawSpanH + lDrawZZH, x, y + lDrawSpanH + lDrawZZH * 2)
            If Len(sTTFullSteel) > 0 And blnShowTTFullSteel = True Then
                Graphic.DrawLine(mySteelPen, x, y + lDrawZZH + lDrawSteelDis, x + lDrawLLZZW + lDrawLRZZW, y + lDrawSteelDis + lDrawZZH)
            End If
            If Len(sLTopSteel) > 0 And blnShowLTopSteel = True Then
                Graphic.DrawLine(mySteelPen, x, y + lDrawZZH + lDrawSteelDis, x + lDrawLLZZW + lDrawLRZZW, y + lDrawSteelDis + lDrawZZH)
            End If
            If Len(sTBFullSteel) > 0 And blnShowTBFullSteel = True Then
                Graphic.DrawLine(mySteelPen, x, y + lDrawZZH + lDrawSteelDis * 2, x + lDrawLLZZW + lDrawLRZZW, y + lDrawSteelDis * 2 + lDrawZZH)
            End If
            If Len(sLBotSteel) > 0 And blnShowLBotSteel = True Then
                Graphic.DrawLine(mySteelPen, x, y + lDrawZZH + lDrawSteelDis * 2, x + lDrawLLZZW + lDrawLRZZW, y + lDrawSteelDis * 2 + lDrawZZH)
            End If
            If Len(sBTFullSteel) > 0 And blnShowBTFullSteel = True Then
                ' On span 2 after a sloped first span, the bottom bars start here with an upward
                ' bend instead of running through from span 1.
                If iSpanID = 2 And blnAXBSpan = True Then
                    Graphic.DrawLine(mySteelPen, x + lDrawSteelDis * 2, y + lDrawSpanH + lDrawZZH - lDrawSteelDis * 2, x + lDrawSteelDis * 2, y + lDrawSpanH + lDrawZZH - lTanCiHui - lDrawSteelDis)
                    Graphic.DrawLine(mySteelPen, x + lDrawSteelDis * 2, y + lDrawSpanH + lDrawZZH - lDrawSteelDis * 2, x + lDrawLLZZW + lDrawLRZZW, y + lDrawSpanH + lDrawZZH - lDrawSteelDis * 2)
                Else
                    Graphic.DrawLine(mySteelPen, x, y + lDrawSpanH + lDrawZZH - lDrawSteelDis * 2, x + lDrawLLZZW + lDrawLRZZW, y + lDrawSpanH + lDrawZZH - lDrawSteelDis * 2)
                End If
            End If
            If Len(sBotAnchorSteel) > 0 And blnShowBotAnchorSteel = True Then
                If iSpanID = 2 And blnAXBSpan = True Then
                    Graphic.DrawLine(mySteelPen, x + lDrawSteelDis, y + lDrawSpanH + lDrawZZH - lDrawSteelDis, x + lDrawSteelDis, y + lDrawSpanH + lDrawZZH - lTanCiHui)
                    Graphic.DrawLine(mySteelPen, x + lDrawSteelDis, y + lDrawSpanH + lDrawZZH - lDrawSteelDis, x + lDrawLLZZW + lDrawLRZZW, y + lDrawSpanH + lDrawZZH - lDrawSteelDis)
                Else
                    ' Otherwise the anchor bar passes through and gets a short angled stroke near
                    ' the column face.
                    Graphic.DrawLine(mySteelPen, x, y + lDrawSpanH + lDrawZZH - lDrawSteelDis, x + lDrawLLZZW + lDrawLRZZW, y + lDrawSpanH + lDrawZZH - lDrawSteelDis)
                    Graphic.DrawLine(mySteelPen, x + lDrawSteelDis, y + lDrawSpanH + lDrawZZH - lDrawSteelDis, x + lDrawSteelDis * 2, y + lDrawSpanH + lDrawZZH - lDrawSteelDis * 2)
                End If
            End If
            If Len(sBBFullSteel) > 0 And blnShowBBFullSteel = True Then
                If iSpanID = 2 And blnAXBSpan = True Then
                    Graphic.DrawLine(mySteelPen, x + lDrawSteelDis, y + lDrawSpanH + lDrawZZH - lDrawSteelDis, x + lDrawSteelDis, y + lDrawSpanH + lDrawZZH - lTanCiHui)
                    Graphic.DrawLine(mySteelPen, x + lDrawSteelDis, y + lDrawSpanH + lDrawZZH - lDrawSteelDis, x + lDrawLLZZW + lDrawLRZZW, y + lDrawSpanH + lDrawZZH - lDrawSteelDis)
                Else
                    Graphic.DrawLine(mySteelPen, x, y + lDrawSpanH + lDrawZZH - lDrawSteelDis, x + lDrawLLZZW + lDrawLRZZW, y + lDrawSpanH + lDrawZZH - lDrawSteelDis)
                    If Len(sBotAnchorSteel) > 0 And blnShowBotAnchorSteel = True Then
                        Graphic.DrawLine(mySteelPen, x + lDrawSteelDis, y + lDrawSpanH + lDrawZZH - lDrawSteelDis, x + lDrawSteelDis * 2, y + lDrawSpanH + lDrawZZH - lDrawSteelDis * 2)
                    End If
                End If
            End If
            If Len(sMTFullSteel) > 0 And blnShowMTFullSteel = True Then
                Graphic.DrawLine(mySteelPen, x, y + lDrawZZH + lDrawSteelDis * 4, x + lDrawLLZZW + lDrawLRZZW, y + lDrawSteelDis * 4 + lDrawZZH)
            End If
            If Len(sMBFullSteel) > 0 And blnShowMBFullSteel = True Then
                Graphic.DrawLine(mySteelPen, x, y + lDrawZZH + lDrawSteelDis * 6, x + lDrawLLZZW + lDrawLRZZW, y + lDrawSteelDis * 6 + lDrawZZH)
            End If
        End If
        ' Right face of the left column is drawn only above and below the beam, where the beam
        ' does not cover it.
        Graphic.DrawLine(BotPen, x + lDrawLLZZW + lDrawLRZZW, y, x + lDrawLLZZW + lDrawLRZZW, y + lDrawZZH)
        Graphic.DrawLine(BotPen, x + lDrawLLZZW + lDrawLRZZW, y + lDrawSpanH + lDrawZZH, x + lDrawLLZZW + lDrawLRZZW, y + lDrawSpanH + lDrawZZH * 2)
        ' Break symbols at the top and bottom ends of the column show that it continues beyond the
        ' drawing.
        DrawJieDuanLine(x, y, lDrawLLZZW + lDrawLRZZW, Graphic)
        DrawJieDuanLine(x, y + lDrawSpanH + lDrawZZH * 2, lDrawLLZZW + lDrawLRZZW, Graphic)
        Graphic.DrawLine(JiaoJiPen, x, y + lDrawSpanH + lDrawZZH * 3 - lDrawSteelDis, x, y + lDrawSpanH + lDrawZZH * 4)
        Graphic.DrawLine(JiaoJiPen, x + lDrawLLZZW + lDrawLRZZW, y + lDrawSpanH + lDrawZZH * 3 - lDrawSteelDis, x + lDrawLLZZW + lDrawLRZZW, y + lDrawSpanH + lDrawZZH * 4)
        Graphic.DrawLine(JiaoJiPen, x - lDrawSteelDis, y + lDrawSpanH + lDrawZZH * 4 - lDrawSteelDis, x + lDrawLLZZW + lDrawLRZZW + lDrawSteelDis, y + lDrawSpanH + lDrawZZH * 4 - lDrawSteelDis)
        Graphic.DrawLine(JiaoJiPen, x - lDrawSteelDis, y + lDrawSpanH + lDrawZZH * 4, x + lDrawSteelDis, y + lDrawSpanH + lDrawZZH * 4 - lDrawSteelDis * 2)
        Graphic.DrawLine(JiaoJiPen, x + lDrawLLZZW + lDrawLRZZW - lDrawSteelDis, y + lDrawSpanH + lDrawZZH * 4, x + lDrawLLZZW + lDrawLRZZW + lDrawSteelDis, y + lDrawSpanH + lDrawZZH * 4 - lDrawSteelDis * 2)
        ' Dash style is set only after the solid lines are drawn, so only the axis line is dashed;
        ' moving this earlier would dash the dimension lines too.
        JiaoJiPen.DashStyle = System.Drawing.Drawing2D.DashStyle.DashDot
        Graphic.DrawLine(JiaoJiPen, x + lDrawLLZZW, y - lDrawSteelDis * 2, x + lDrawLLZZW, y + lDrawSpanH + lDrawZZH * 4 + lDrawSteelDis * 2)
        ' LLWidth and LRWidth are written at the left face and at the axis, and their text areas
        ' recorded for later lookup.
        Graphic.DrawString(LLWidth, myFont, mySolidBrush, x, y + lDrawZZH + lDrawSpanH + lDrawZZH * 2)
        LLWidthRect = New Rectangle(x, y + lDrawZZH + lDrawSpanH + lDrawZZH * 2, myFont.Height * 2, myFont.Height)
        Graphic.DrawString(LRWidth, myFont, mySolidBrush, x + lDrawLLZZW, y + lDrawZZH + lDrawSpanH + lDrawZZH * 2)
        LRWidthRect = New Rectangle(x + lDrawLLZZW, y + lDrawZZH + lDrawSpanH + lDrawZZH * 2, myFont.Height * 2, myFont.Height)
    End Sub
    ''' <summary>
    ''' Right-column counterpart of DrawLZZ with x at the beam end: the last span closes the outer
    ''' face and bends the bars, other spans pass them through, with a special bottom bend when the
    ''' next span is a sloped last span.
    ''' </summary>
    Private Sub DrawRZZ(ByVal x As Long, ByVal y As Long, ByRef Graphic As Graphics)
        Dim myPen, JiaoJiPen, mySteelPen As Pen
        Dim mySolidBrush As New System.Drawing.SolidBrush(corTxtColor)
        Dim myFont As Font
        Dim lTanCiHui As Long
        myPen = New Pen(corBeamLineColor)
        mySteelPen = New Pen(corSteelColor)
        JiaoJiPen = New Pen(corLineColor)
        myFont = New Font("宋体", FontSize, FontStyle.Regular)
        lTanCiHui = lDrawSpanH * 2 / 5
        myPen.Width = iBeamLineW
        mySteelPen.Width = iSteelLineW
        ' Stubs of the column's inner face above and below the beam.
        Graphic.DrawLine(myPen, x, y, x, y + lDrawZZH)
        Graphic.DrawLine(myPen, x, y + lDrawSpanH + lDrawZZH, x, y + lDrawSpanH + lDrawZZH * 2)
        ' Last span: outer face at full height, top layers bending down and bottom layers bending
        ' up at insets of 1 to 4 × lDrawSteelDis from that face.
        If iSpanID = iSpanIDs Then
            Graphic.DrawLine(myPen, x + lDrawRLZZW + lDrawRRZZW, y, x + lDrawRLZZW + lDrawRRZZW, y + lDrawZZH * 2 + lDrawSpanH)
            If Len(sTTFullSteel) > 0 And blnShowTTFullSteel = True Then
                Graphic.DrawLine(mySteelPen, x, y + lDrawZZH + lDrawSteelDis, x + lDrawRLZZW + lDrawRRZZW - lDrawSteelDis, y + lDrawSteelDis + lDrawZZH)
                Graphic.DrawLine(mySteelPen, x + lDrawRLZZW + lDrawRRZZW - lDrawSteelDis, y + lDrawSteelDis + lDrawZZH, x + lDrawRLZZW + lDrawRRZZW - lDrawSteelDis, y + lDrawZZH + lDrawSteelDis + lTanCiHui)
            End If
            If Len(sRTopSteel) > 0 And blnShowRTopSteel = True Then
                Graphic.DrawLine(mySteelPen, x, y + lDrawZZH + lDrawSteelDis, x + lDrawRLZZW + lDrawRRZZW - lDrawSteelDis, y + lDrawSteelDis + lDrawZZH)
                Graphic.DrawLine(mySteelPen, x + lDrawRLZZW + lDrawRRZZW - lDrawSteelDis, y + lDrawSteelDis + lDrawZZH, x + lDrawRLZZW + lDrawRRZZW - lDrawSteelDis, y + lDrawZZH + lDrawSteelDis + lTanCiHui)
            End If
            If Len(sTBFullSteel) > 0 And blnShowTBFullSteel = True Then
                Graphic.DrawLine(mySteelPen, x, y + lDrawZZH + lDrawSteelDis * 2, x + lDrawRLZZW + lDrawRRZZW - lDrawSteelDis * 2, y + lDrawSteelDis * 2 + lDrawZZH)
                Graphic.DrawLine(mySteelPen, x + lDrawRLZZW + lDrawRRZZW - lDrawSteelDis * 2, y + lDrawSteelDis * 2 + lDrawZZH, x + lDrawRLZZW + lDrawRRZZW - lDrawSteelDis * 2, y + lDrawZZH + lDrawSteelDis * 2 + lTanCiHui)
            End If
            If Len(sRBotSteel) > 0 And blnShowRBotSteel = True Then
                Graphic.DrawLine(mySteelPen, x, y + lDrawZZH + lDrawSteelDis * 2, x + lDrawRLZZW + lDrawRRZZW - lDrawSteelDis * 2, y + lDrawSteelDis * 2 + lDrawZZH)
                Graphic.DrawLine(mySteelPen, x + lDrawRLZZW + lDrawRRZZW - lDrawSteelDis * 2, y + lDrawSteelDis * 2 + lDrawZZH, x + lDrawRLZZW + lDrawRRZZW - lDrawSteelDis * 2, y + lDrawZZH + lDrawSteelDis * 2 + lTanCiHui)
            End If
            If Len(sBotAnchorSteel) > 0 And blnShowBotAnchorSteel = True Then
                Graphic.DrawLine(mySteelPen, x, y + lDrawSpanH + lDrawZZH - lDrawSteelDis, x + lDrawRLZZW + lDrawRRZZW - lDrawSteelDis * 3, y + lDrawSpanH + lDrawZZH - lDrawSteelDis)
                ' The upward bend of bottom bars is only drawn when this span has no XBSectHeight.
                If iXBSectHeight = 0 Then
                    Graphic.DrawLine(mySteelPen, x + lDrawRLZZW + lDrawRRZZW - lDrawSteelDis * 3, y + lDrawSpanH + lDrawZZH - lDrawSteelDis, x + lDrawRLZZW + lDrawRRZZW - lDrawSteelDis * 3, y + lDrawSpanH + lDrawZZH - lDrawSteelDis - lTanCiHui)
                End If
            End If
            If Len(sBBFullSteel) > 0 And blnShowBBFullSteel = True Then
                Graphic.DrawLine(mySteelPen, x, y + lDrawSpanH + lDrawZZH - lDrawSteelDis, x + lDrawRLZZW + lDrawRRZZW - lDrawSteelDis * 3, y + lDrawSpanH + lDrawZZH - lDrawSteelDis)
                If iXBSectHeight = 0 Then
                    Graphic.DrawLine(mySteelPen, x + lDrawRLZZW + lDrawRRZZW - lDrawSteelDis * 3, y + lDrawSpanH + lDrawZZH - lDrawSteelDis, x + lDrawRLZZW + lDrawRRZZW - lDrawSteelDis * 3, y + lDrawSpanH + lDrawZZH - lDrawSteelDis - lTanCiHui)
                End If
            End If
            If Len(sBTFullSteel) > 0 And blnShowBTFullSteel = True Then
                Graphic.DrawLine(mySteelPen, x, y + lDrawSpanH + lDrawZZH - lDrawSteelDis * 2, x + lDrawRLZZW + lDrawRRZZW - lDrawSteelDis * 4, y + lDrawSpanH + lDrawZZH - lDrawSteelDis * 2)
                If iXBSectHeight = 0 Then
                    Graphic.DrawLine(mySteelPen, x + lDrawRLZZW + lDrawRRZZW - lDrawSteelDis * 4, y + lDrawSpanH + lDrawZZH - lDrawSteelDis * 2, x + lDrawRLZZW + lDrawRRZZW - lDrawSteelDis * 4, y + lDrawSpanH + lDrawZZH - lDrawSteelDis * 2 - lTanCiHui)
                End If
            End If
            If Len(sMTFullSteel) > 0 And blnShowMTFullSteel = True Then
                Graphic.DrawLine(mySteelPen, x, y + lDrawZZH + lDrawSteelDis * 4, x + lDrawRLZZW + lDrawRRZZW - lDrawSteelDis * 2, y + lDrawSteelDis * 4 + lDrawZZH)
            End If
            If Len(sMBFullSteel) > 0 And blnShowMBFullSteel = True Then
                Graphic.DrawLine(mySteelPen, x, y + lDrawZZH + lDrawSteelDis * 6, x + lDrawRLZZW + lDrawRRZZW - lDrawSteelDis * 2, y + lDrawSteelDis * 6 + lDrawZZH)
            End If
        Else
            ' Not the last span: outer face stubs only, with bars running straight through to the
            ' next span.
            Graphic.DrawLine(myPen, x + lDrawRLZZW + lDrawRRZZW, y, x + lDrawRLZZW + lDrawRRZZW, y + lDrawZZH)
            Graphic.DrawLine(myPen, x + lDrawRLZZW + lDrawRRZZW, y + lDrawSpanH + lDrawZZH, x + lDrawRLZZW + lDrawRRZZW, y + lDrawSpanH + lDrawZZH * 2)
            If Len(sTTFullSteel) > 0 And blnShowTTFullSteel = True Then
                Graphic.DrawLine(mySteelPen, x, y + lDrawZZH + lDrawSteelDis, x + lDrawRLZZW + lDrawRRZZW, y + lDrawSteelDis + lDrawZZH)
            End If
            If Len(sRTopSteel) > 0 And blnShowRTopSteel = True Then
                Graphic.DrawLine(mySteelPen, x, y + lDrawZZH + lDrawSteelDis, x + lDrawRLZZW + lDrawRRZZW, y + lDrawSteelDis + lDrawZZH)
            End If
            If Len(sTBFullSteel) > 0 And blnShowTBFullSteel = True Then
                Graphic.DrawLine(mySteelPen, x, y + lDrawZZH + lDrawSteelDis * 2, x + lDrawRLZZW + lDrawRRZZW, y + lDrawSteelDis * 2 + lDrawZZH)
            End If
            If Len(sRBotSteel) > 0 And blnShowRBotSteel = True Then
                Graphic.DrawLine(mySteelPen, x, y + lDrawZZH + lDrawSteelDis * 2, x + lDrawRLZZW + lDrawRRZZW, y + lDrawSteelDis * 2 + lDrawZZH)
            End If
            If Len(sBTFullSteel) > 0 And blnShowBTFullSteel = True Then
                ' When the next span is the sloped last span, bottom bars stop at this column with
                ' an upward bend instead of continuing.
                If iSpanID = iSpanIDs - 1 And blnZXBSpan = True Then
                    Graphic.DrawLine(mySteelPen, x + lDrawRLZZW + lDrawRRZZW - lDrawSteelDis * 2, y + lDrawSpanH + lDrawZZH - lDrawSteelDis * 2, x + lDrawRLZZW + lDrawRRZZW - lDrawSteelDis * 2, y + lDrawSpanH + lDrawZZH - lTanCiHui - lDrawSteelDis * 2)
                    Graphic.DrawLine(mySteelPen, x, y + lDrawSpanH + lDrawZZH - lDrawSteelDis * 2, x + lDrawRLZZW + lDrawRRZZW - lDrawSteelDis * 2, y + lDrawSpanH + lDrawZZH - lDrawSteelDis * 2)
                Else
                    Graphic.DrawLine(mySteelPen, x, y + lDrawSpanH + lDrawZZH - lDrawSteelDis * 2, x + lDrawRLZZW + lDrawRRZZW, y + lDrawSpanH + lDrawZZH - lDrawSteelDis * 2)
                End If
            End If
            If Len(sBotAnchorSteel) > 0 And blnShowBotAnchorSteel = True Then
                If iSpanID = iSpanIDs - 1 And blnZXBSpan = True Then
                    Graphic.DrawLine(mySteelPen, x + lDrawRLZZW + lDrawRRZZW - lDrawSteelDis, y + lDrawSpanH + lDrawZZH - lDrawSteelDis, x + lDrawRLZZW + lDrawRRZZW - lDrawSteelDis, y + lDrawSpanH + lDrawZZH - lTanCiHui - lDrawSteelDis)
                    Graphic.DrawLine(mySteelPen, x - lDrawSteelDis, y + lDrawSpanH + lDrawZZH - lDrawSteelDis, x + lDrawRLZZW + lDrawRRZZW, y + lDrawSpanH + lDrawZZH - lDrawSteelDis)
                Else
                    Graphic.DrawLine(mySteelPen, x, y + lDrawSpanH + lDrawZZH - lDrawSteelDis, x + lDrawRLZZW + lDrawRRZZW, y + lDrawSpanH + lDrawZZH - lDrawSteelDis)
                    Graphic.DrawLine(mySteelPen, x + lDrawRLZZW + lDrawRRZZW - lDrawSteelDis, y + lDrawSpanH + lDrawZZH - lDrawSteelDis, x + lDrawRLZZW + lDrawRRZZW - lDrawSteelDis * 2, y + lDrawSpanH + lDrawZZH - lDrawSteelDis * 2)
                End If
            End If
            If Len(sBBFullSteel) > 0 And blnShowBBFullSteel = True Then
                If iSpanID = iSpanIDs - 1 And blnZXBSpan = True Then
                    Graphic.DrawLine(mySteelPen, x + lDrawRLZZW + lDrawRRZZW - lDrawSteelDis, y + lDrawSpanH + lDrawZZH - lDrawSteelDis, x + lDrawRLZZW + lDrawRRZZW - lDrawSteelDis, y + lDrawSpanH + lDrawZZH - lTanCiHui - lDrawSteelDis)
                    Graphic.DrawLine(mySteelPen, x - lDrawSteelDis, y + lDrawSpanH + lDrawZZH - lDrawSteelDis, x + lDrawRLZZW + lDrawRRZZW, y + lDrawSpanH + lDrawZZH - lDrawSteelDis)
                Else
                    Graphic.DrawLine(mySteelPen, x, y + lDrawSpanH + lDrawZZH - lDrawSteelDis, x + lDrawRLZZW + lDrawRRZZW, y + lDrawSpanH + lDrawZZH - lDrawSteelDis)
                    If Len(sBotAnchorSteel) > 0 And blnShowBotAnchorSteel = True Then
                        Graphic.DrawLine(mySteelPen, x + lDrawRLZZW + lDrawRRZZW - lDrawSteelDis, y + lDrawSpanH + lDrawZZH - lDrawSteelDis, x + lDrawRLZZW + lDrawRRZZW - lDrawSteelDis * 2, y + lDrawSpanH + lDrawZZH - lDrawSteelDis * 2)
                    End If
                End If
            End If
            If Len(sMTFullSteel) > 0 And blnShowMTFullSteel = True Then
                Graphic.DrawLine(mySteelPen, x, y + lDrawZZH + lDrawSteelDis * 4, x + lDrawRLZZW + lDrawRRZZW, y + lDrawSteelDis * 4 + lDrawZZH)
            End If
            If Len(sMBFullSteel) > 0 And blnShowMBFullSteel = True Then
                Graphic.DrawLine(mySteelPen, x, y + lDrawZZH + lDrawSteelDis * 6, x + lDrawRLZZW + lDrawRRZZW, y + lDrawSteelDis * 6 + lDrawZZH)
            End If
        End If
        ' Break lines, width dimension, dashed axis at lDrawRLZZW and the RLWidth and RRWidth
        ' labels follow the same pattern as DrawLZZ, with the dash set after the solid lines.
        DrawJieDuanLine(x, y, lDrawRLZZW + lDrawRRZZW, Graphic)
        DrawJieDuanLine(x, y + lDrawSpanH + lDrawZZH * 2, lDrawRLZZW + lDrawRRZZW, Graphic)
        Graphic.DrawLine(JiaoJiPen, x, y + lDrawSpanH + lDrawZZH * 3 - lDrawSteelDis, x, y + lDrawSpanH + lDrawZZH * 4)
        Graphic.DrawLine(JiaoJiPen, x + lDrawRLZZW + lDrawRRZZW, y + lDrawSpanH + lDrawZZH * 3 - lDrawSteelDis, x + lDrawRLZZW + lDrawRRZZW, y + lDrawSpanH + lDrawZZH * 4)
        Graphic.DrawLine(JiaoJiPen, x - lDrawSteelDis, y + lDrawSpanH + lDrawZZH * 4 - lDrawSteelDis, x + lDrawRLZZW + lDrawRRZZW + lDrawSteelDis, y + lDrawSpanH + lDrawZZH * 4 - lDrawSteelDis)
        Graphic.DrawLine(JiaoJiPen, x - lDrawSteelDis, y + lDrawSpanH + lDrawZZH * 4, x + lDrawSteelDis, y + lDrawSpanH + lDrawZZH * 4 - lDrawSteelDis * 2)
        Graphic.DrawLine(JiaoJiPen, x + lDrawRLZZW + lDrawRRZZW - lDrawSteelDis, y + lDrawSpanH + lDrawZZH * 4, x + lDrawRLZZW + lDrawRRZZW + lDrawSteelDis, y + lDrawSpanH + lDrawZZH * 4 - lDrawSteelDis * 2)
        JiaoJiPen.DashStyle = System.Drawing.Drawing2D.DashStyle.DashDot
        Graphic.DrawLine(JiaoJiPen, x + lDrawRLZZW, y - lDrawSteelDis * 2, x + lDrawRLZZW, y + lDrawSpanH + lDrawZZH * 4 + lDrawSteelDis * 2)
        Graphic.DrawString(RLWidth, myFont, mySolidBrush, x, y + lDrawZZH + lDrawSpanH + lDrawZZH * 2)
        RLWidthRect = New Rectangle(x, y + lDrawZZH + lDrawSpanH + lDrawZZH * 2, myFont.Height * 2, myFont.Height)
        Graphic.DrawString(RRWidth, myFont, mySolidBrush, x + lDrawRLZZW, y + lDrawZZH + lDrawSpanH + lDrawZZH * 2)
        RRWidthRect = New Rectangle(x + lDrawRLZZW, y + lDrawZZH + lDrawSpanH + lDrawZZH * 2, myFont.Height * 2, myFont.Height)
    End Sub
    ''' <summary>
    ''' Draws a break symbol across a column edge: a straight line with a zigzag in its middle
    ''' fifth, extended 10 units past each end regardless of the drawing scale.
    ''' </summary>
    Private Sub DrawJieDuanLine(ByVal x As Long, ByVal y As Long, ByVal Width As Long, ByRef Graphic As Graphics)
        Dim MyCountPen As New Pen(corBeamLineColor)
        Dim SteelDis As Long = 10
        Dim Width2 As Long
        Dim Width3 As Long
        ' Width 50 gives Width2 10 and Width3 6 (6.25 rounded), so the zigzag runs from 20 to 30
        ' along the line and rises and falls 6 units.
        Width2 = Width / 5
        Width3 = Width / 8
        MyCountPen.Width = iBeamLineW
        Graphic.DrawLine(MyCountPen, x - SteelDis, y, x + Width2 * 2, y)
        Graphic.DrawLine(MyCountPen, x + Width2 * 2, y, x + Width2 * 2, y + Width3)
        Graphic.DrawLine(MyCountPen, x + Width2 * 2, y + Width3, x + Width2 * 3, y - Width3)
        Graphic.DrawLine(MyCountPen, x + Width2 * 3, y - Width3, x + Width2 * 3, y)
        Graphic.DrawLine(MyCountPen, x + Width2 * 3, y, x + Width + SteelDis, y)
    End Sub
    ''' <summary>
    ''' Draws a vertical dimension of given Height placed lLen to the left of x, with extension
    ''' lines, a dimension line, two slanted ticks and the text; returns the text position and a
    ''' rough text width of FontSize per character.
    ''' </summary>
    Private Function DrawShuZhiBiaoZhu(ByVal x As Long, ByVal y As Long, ByVal Height As Long, ByVal lLen As Long, ByVal sTxt As String, ByRef Graphic As Graphics) As cls_DrawPos
        Dim MyCountPen As New Pen(corLineColor)
        Dim myFont As New Font("宋体", FontSize, FontStyle.Regular)
        Dim mySolidBrush As New System.Drawing.SolidBrush(corTxtColor)
        Dim SteelDis As Integer = lDrawSteelDis
        Dim DrawPos As New cls_DrawPos
        MyCountPen.Width = iLineW
        ' The overshoot SteelDis takes the sign of lLen so extension lines pass the dimension line
        ' on the correct side when lLen is zero or negative.
        SteelDis = IIf(lLen > 0, SteelDis, 0 - SteelDis)
        Graphic.DrawLine(MyCountPen, x, y, x - lLen - SteelDis, y)
        Graphic.DrawLine(MyCountPen, x, y + Height, x - lLen - SteelDis, y + Height)
        ' Negating again under the same test restores the original lDrawSteelDis for the ticks and
        ' text offset.
        SteelDis = IIf(lLen > 0, SteelDis, 0 - SteelDis)
        Graphic.DrawLine(MyCountPen, x - lLen, y - SteelDis, x - lLen, y + Height + SteelDis)
        Graphic.DrawLine(MyCountPen, x - lLen - SteelDis, y + SteelDis, x - lLen + SteelDis, y - SteelDis)
        Graphic.DrawLine(MyCountPen, x - lLen - SteelDis, y + Height + SteelDis, x - lLen + SteelDis, y + Height - SteelDis)
        Graphic.DrawString(sTxt, myFont, mySolidBrush, x - lLen + SteelDis, y + Math.Abs(Height - FontSize) / 2)
        DrawPos.X = x - lLen + SteelDis
        DrawPos.Y = y + Math.Abs(Height - FontSize) / 2
        ' Deep is only an estimate: 4 characters at FontSize 10 give 40, regardless of the real
        ' glyph widths.
        DrawPos.Deep = FontSize * sTxt.Length
        Return DrawPos
    End Function
    ''' <summary>
    ''' Horizontal counterpart of DrawShuZhiBiaoZhu: extension lines go down by Height from y at x
    ''' and x + lLen, the dimension line runs between them, and the text is written just past its
    ''' start.
    ''' </summary>
    Private Function DrawShuiPingBiaoZhu(ByVal x As Long, ByVal y As Long, ByVal Height As Long, ByVal lLen As Long, ByVal sTxt As String, ByRef Graphic As Graphics) As cls_DrawPos
        Dim MyCountPen As New Pen(corLineColor)
        Dim myFont As New Font("宋体", FontSize, FontStyle.Regular)
        Dim mySolidBrush As New System.Drawing.SolidBrush(corTxtColor)
        Dim SteelDis As Integer = lDrawSteelDis
        Dim DrawPos As New cls_DrawPos
        MyCountPen.Width = iLineW
        ' The overshoot flips once for a non-positive lLen and once for a non-positive Height, so
        ' the extension lines pass the dimension line on the correct side; lLen positive with
        ' Height negative gives −lDrawSteelDis.
        SteelDis = IIf(lLen > 0, SteelDis, 0 - SteelDis)
        SteelDis = IIf(Height > 0, SteelDis, 0 - SteelDis)
        Graphic.DrawLine(MyCountPen, x, y, x, y + Height + SteelDis)
        Graphic.DrawLine(MyCountPen, x + lLen, y, x + lLen, y + Height + SteelDis)
        ' The same two flips applied again cancel out, returning SteelDis to lDrawSteelDis for the
        ' ticks and text.
        SteelDis = IIf(lLen > 0, SteelDis, 0 - SteelDis)
        SteelDis = IIf(Height > 0, SteelDis, 0 - SteelDis)
        Graphic.DrawLine(MyCountPen, x - SteelDis, y + Height, x + lLen + SteelDis, y + Height)
        Graphic.DrawLine(MyCountPen, x - SteelDis, y + Height + SteelDis, x + SteelDis, y + Height - SteelDis)
        Graphic.DrawLine(MyCountPen, x + lLen - SteelDis, y + Height + SteelDis, x + lLen + SteelDis, y + Height - SteelDis)
        Graphic.DrawString(sTxt, myFont, mySolidBrush, x + SteelDis, y + Height + SteelDis)
        DrawPos.X = x + SteelDis
        DrawPos.Y = y + Height + SteelDis
        DrawPos.Deep = FontSize * sTxt.Length
        Return DrawPos
    End Function
    ''' <summary>
    ''' Empty constructor; field initialisers supply every default, and the span's data comes from
    ''' the property setters, LoadSpanData or InitSpanData.
    ''' </summary>
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Loads default span data from BEAMSPANDATA.INI in the directory returned by
    ''' clsPara.GetDirOrFile, one value per line in the order WriteSpanData writes them. Every value
    ''' goes through its property setter, so setter rules apply. Any exception is caught and
    ''' ignored, leaving the values read so far in place.
    ''' </summary>
    Public Sub LoadSpanData()
        Dim SpanFileStream As System.IO.FileStream
        Dim myStream As System.IO.StreamReader
        Try
            ' When Dir finds no such file, defaults are set and written out so the next load finds
            ' a file.
            If Dir(clsPara.GetDirOrFile(CurExeDir, cls_CountPara.DirOrFile.iDir) & "\BEAMSPANDATA.INI", FileAttribute.Normal) = "" Then
                Call InitSpanData()
                Call WriteSpanData()
                Exit Sub
            End If
            ' The file is opened for reading only; the OpenOrCreate mode does not matter here
            ' because the file was found to exist just before.
            SpanFileStream = New System.IO.FileStream(clsPara.GetDirOrFile(CurExeDir, cls_CountPara.DirOrFile.iDir) & "\BEAMSPANDATA.INI", FileMode.OpenOrCreate, FileAccess.Read)
            myStream = New System.IO.StreamReader(SpanFileStream)
            myStream.BaseStream.Seek(0, IO.SeekOrigin.Begin)
            ' The 25 reads must stay in the same order as the 25 writes in WriteSpanData; adding
            ' or moving a line on one side shifts every later value.
            sLTopSteel = myStream.ReadLine
            sLBotSteel = myStream.ReadLine
            sRTopSteel = myStream.ReadLine
            sRBotSteel = myStream.ReadLine
            lSpanHookJMDis = myStream.ReadLine
            lSpanHookDis = myStream.ReadLine
            iHookGrade = myStream.ReadLine
            sngHookDiameter = myStream.ReadLine
            sJiaLiSteel = myStream.ReadLine
            sBotSteel = myStream.ReadLine
            sBotAnchorSteel = myStream.ReadLine
            sMYaoLaSteel = myStream.ReadLine

            sTTFullSteel = myStream.ReadLine
            sTBFullSteel = myStream.ReadLine
            sBTFullSteel = myStream.ReadLine
            sBBFullSteel = myStream.ReadLine
            sMTFullSteel = myStream.ReadLine
            sMBFullSteel = myStream.ReadLine
            ' Numeric lines are converted implicitly from the read string under Option Strict Off;
            ' a line that is not a number throws and ends the load at that point.
            lSpanLength = myStream.ReadLine
            iLLWidth = myStream.ReadLine
            iLRWidth = myStream.ReadLine
            iRLWidth = myStream.ReadLine
            iRRWidth = myStream.ReadLine
            iSectWidth = myStream.ReadLine
            ' Read last, so the lSpanHookJMLen fill from sngComHookJMLen uses the loaded height.
            iSectHeight = myStream.ReadLine
            ' Reader and stream are closed only on success.
            myStream.Close()
            SpanFileStream.Close()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Saves the current span values to BEAMSPANDATA.INI, one per line, in the fixed order
    ''' LoadSpanData expects; any exception is caught and ignored, so a failed save is not reported.
    ''' </summary>
    Public Sub WriteSpanData()
        Dim SpanFileStream As System.IO.FileStream
        Dim myStream As System.IO.StreamWriter
        Try
            ' Writing starts at the beginning of the existing file.
            SpanFileStream = New System.IO.FileStream(clsPara.GetDirOrFile(CurExeDir, cls_CountPara.DirOrFile.iDir) & "\BEAMSPANDATA.INI", FileMode.OpenOrCreate, FileAccess.Write)
            myStream = New System.IO.StreamWriter(SpanFileStream)
            myStream.BaseStream.Seek(0, IO.SeekOrigin.Begin)
            ' Values are read back through the property getters, so on a guarded end span the
            ' stored private fields are what gets saved.
            myStream.WriteLine(sLTopSteel)
            myStream.WriteLine(sLBotSteel)
            myStream.WriteLine(sRTopSteel)
            myStream.WriteLine(sRBotSteel)
            myStream.WriteLine(lSpanHookJMDis)
            myStream.WriteLine(lSpanHookDis)
            myStream.WriteLine(Me.iHookGrade)
            myStream.WriteLine(Me.sngHookDiameter)
            myStream.WriteLine(Me.sJiaLiSteel)
            myStream.WriteLine(Me.sBotSteel)
            myStream.WriteLine(Me.sBotAnchorSteel)
            myStream.WriteLine(Me.sMYaoLaSteel)

            myStream.WriteLine(sTTFullSteel)
            myStream.WriteLine(sTBFullSteel)
            myStream.WriteLine(sBTFullSteel)
            myStream.WriteLine(sBBFullSteel)
            myStream.WriteLine(sMTFullSteel)
            myStream.WriteLine(sMBFullSteel)
            myStream.WriteLine(lSpanLength)
            myStream.WriteLine(iLLWidth)
            myStream.WriteLine(iLRWidth)
            myStream.WriteLine(iRLWidth)
            myStream.WriteLine(iRRWidth)
            myStream.WriteLine(iSectWidth)
            myStream.WriteLine(iSectHeight)
            myStream.Close()
            SpanFileStream.Close()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Resets the span to built-in default values through the property setters, so the side effects
    ''' of each setter run as usual, including CountDuanDian from lSpanLength and the hook length
    ''' fill from iSectHeight.
    ''' </summary>
    Public Sub InitSpanData()
        sLTopSteel = "2B18"
        sLBotSteel = "2B18"
        sRTopSteel = "2B18"
        sRBotSteel = "2B18"
        lSpanHookJMDis = 100
        lSpanHookDis = 200
        iHookGrade = 1
        sngHookDiameter = 10
        sJiaLiSteel = "2B12"
        sBotSteel = ""
        sBotAnchorSteel = "2B20"
        sMYaoLaSteel = "A10-100"
        sTTFullSteel = "2B20"
        sTBFullSteel = "2B20"
        sBTFullSteel = "2B20"
        sBBFullSteel = "2B20"
        sMTFullSteel = "2B18"
        sMBFullSteel = "2B18"
        ' Runs CountDuanDian with SpanLength 6000; DuanDian lengths still zero or negative become
        ' fractions of 6000 or fixed lengths per the ParentBeamClass settings, for example 1500
        ' for a fraction of 0.25.
        lSpanLength = 6000
        iLLWidth = 200
        iLRWidth = 200
        iRLWidth = 200
        iRRWidth = 200
        iSectWidth = 400
        ' Set last so a still-empty lSpanHookJMLen is filled from sngComHookJMLen using the 500
        ' height: a factor of 1.5 gives 750.
        iSectHeight = 500
    End Sub
End Class
