' Places the two end points of a support bar (LPos and RPos) against the left and right boundary
' objects, then answers hit tests against the segment between them. For two spans, the picked
' point on each side is matched to a line or arc in arrObjLeft or arrObjRight. The two points are
' moved so they lie on one cross line, and each end is pushed outward by its length times
' sngBiLiChi. For one span, both ends are measured from a single point on the left object. Scale
' multiplies the stored positions and those of every bar in arrSteels. The OnMe functions test a
' cursor cross or a rectangle against the LPos–RPos segment and set DrawMode, and CountGangJin
' picks a routine by iBuZhiFanWei.
Option Strict Off
Option Explicit On

Imports BoardProject.Mdu_Data
Imports BoardProject.Mdu_Base
Imports BoardProject.Mdu_Const
Partial Public Class cls_ZhiZuoJin
    Inherits cls_Base
#Region "属性"

    '以下为标记墙左右接合物的对象数组


    '设置布置范围型号 0双跨 1单跨


    '状态属性

#End Region

#Region "私有属性"

    '垂直于墙体中心线的支座金边线
    '墙两边支座金钢筋
#End Region

#Region "方法"
    '定位墙两边支座金对象---双跨---------------------------------------
    Private Function CountShuangZhiZhuoPosLineArc(ByVal pL As PointF, ByVal pR As PointF) As Boolean

        Dim myLeftObj As Object
        Dim myRightObj As Object

        ' Each picked point is matched to the first line or arc in its own side's list that passes
        ' through it. pL and pR are ByVal, so the moves made below change only local copies, and
        ' the results leave the function only through LPos and RPos.
        myLeftObj = GetPointfObj(arrObjLeft, pL)
        myRightObj = GetPointfObj(arrObjRight, pR)

        Dim r1 As Integer
        Dim r2 As Integer

        Dim i As Integer
        Dim page1 As Integer
        Dim page2 As Integer
        Dim page3 As Integer
        Dim page4 As Integer
        Dim page5 As Integer

        Dim myline As New LINESEG
        Dim myline1 As LINESEG
        Dim mypt1 As PointF
        Dim mypt2 As PointF
        Dim newpoint1 As PointF
        Dim newpoint2 As PointF
        Dim newmypoint1 As PointF


        ' A point that lies on no stored object returns False and leaves LPos and RPos untouched.
        If myLeftObj Is Nothing Or myRightObj Is Nothing Then
            CountShuangZhiZhuoPosLineArc = False
            Exit Function
        End If

        ' Left line with right arc. A line through pL perpendicular to the left segment is tried
        ' against the right arc first. If that fails, the radial line from pR is tried against the
        ' left segment.
        If myLeftObj.GetType Is GetType(LINESEG) And myRightObj.GetType Is GetType(ARCSEG) Then
            myline.s = pL
            ' The perpendicular is made by turning a segment end 90 degrees about pL. If pL lies
            ' within 1 unit of the start, that end would give almost no direction, so the far end
            ' is used instead.
            If DistPtoP(pL, CType(myLeftObj, LINESEG).s) > 1 Then
                myline.e = Rotate(pL, CType(myLeftObj, LINESEG).s, 90)
            Else
                myline.e = Rotate(pL, CType(myLeftObj, LINESEG).e, 90)
            End If
            ' ClPoint1 gets the arc's centre and radius plus the cross line, and fills newpoint1
            ' and newpoint2. Its Integer result is combined with a Boolean by a bitwise And, so
            ' the branch runs when the count is nonzero and at least one point lies on the arc's
            ' span.
            i = ClPoint1(CType(myRightObj, ARCSEG).pCenter, CType(myRightObj, ARCSEG).r, myline, newpoint1, newpoint2)
            If i And (OnArc(CType(myRightObj, ARCSEG), newpoint1) Or OnArc(CType(myRightObj, ARCSEG), newpoint2)) Then
                ' When both crossings lie on the arc, newpoint1 is taken.
                If OnArc(CType(myRightObj, ARCSEG), newpoint1) Then
                    pR = newpoint1
                ElseIf OnArc(CType(myRightObj, ARCSEG), newpoint2) Then
                    pR = newpoint2
                End If
            Else
                ' Fallback: the line from pR to the right arc's centre runs along its radius.
                ' Where it meets the left segment, within the segment's ends, becomes the new pL.
                ' If it misses too, the ends cannot be aligned and False is returned.
                myline.s = pR
                myline.e = CType(myRightObj, ARCSEG).pCenter
                If LineIntersect(myline, CType(myLeftObj, LINESEG), newmypoint1) And OnLine(CType(myLeftObj, LINESEG).s, CType(myLeftObj, LINESEG).e, newmypoint1) Then
                    pL = newmypoint1
                Else
                    Return False
                End If
            End If

            ' A circle of radius iLeftLenght * sngBiLiChi around the aligned pL cuts the
            ' perpendicular. This gives one candidate end on each side of pL.
            If iLeftLenght > 0 Then
                myline.s = pL
                If DistPtoP(pL, CType(myLeftObj, LINESEG).s) > 1 Then
                    myline.e = Rotate(pL, CType(myLeftObj, LINESEG).s, 90)
                Else
                    myline.e = Rotate(pL, CType(myLeftObj, LINESEG).e, 90)
                End If

                page1 = ClPoint1(pL, iLeftLenght * sngBiLiChi, myline, mypt1, mypt2)
            Else
                ' With zero length the end is pL itself. Both candidates collapse onto it so the
                ' pairing below still works unchanged.
                LPos = pL
                mypt1 = pL
                mypt2 = pL
            End If

            If iRigthLenght > 0 Then
                myline.s = pR
                ' On the arc side the extension runs along the radius from pR towards the centre.
                ' The two candidates sit on either side of pR along that radius.
                myline.e = CType(myRightObj, ARCSEG).pCenter
                page2 = ClPoint1(pR, iRigthLenght * sngBiLiChi, myline, newpoint1, newpoint2)
            Else
                RPos = pR
                newpoint1 = pR
                newpoint2 = pR
            End If

            ' Of the four left/right pairings, the one farthest apart is kept, which pushes both
            ' ends away from each other. The distances are held as Integer, so they are rounded.
            ' If two pairings share the largest value, no branch matches and LPos and RPos keep
            ' their earlier values.
            If iLeftLenght > 0 And iRigthLenght > 0 Then
                r1 = DistPtoP(mypt1, newpoint1)
                r2 = DistPtoP(mypt1, newpoint2)
                page3 = DistPtoP(mypt2, newpoint1)
                page4 = DistPtoP(mypt2, newpoint2)
                If r1 > r2 And r1 > page3 And r1 > page4 Then
                    LPos = mypt1
                    RPos = newpoint1
                ElseIf r2 > r1 And r2 > page3 And r2 > page4 Then
                    LPos = mypt1
                    RPos = newpoint2
                ElseIf page3 > r1 And page3 > r2 And page3 > page4 Then
                    LPos = mypt2
                    RPos = newpoint1
                ElseIf page4 > r1 And page4 > r2 And page4 > page3 Then
                    LPos = mypt2
                    RPos = newpoint2
                End If
            ElseIf iLeftLenght > 0 And iRigthLenght = 0 Then
                ' Only the left end moves. newpoint1 equals pR here, and RPos is already pR, so
                ' the left candidate farther from pR is chosen.
                page1 = DistPtoP(mypt1, newpoint1)
                page2 = DistPtoP(mypt2, newpoint1)
                If page1 > page2 Then
                    LPos = mypt1
                Else
                    LPos = mypt2
                End If
            ElseIf iLeftLenght = 0 And iRigthLenght > 0 Then
                ' Only the right end moves. mypt1 equals pL, so the right candidate farther from
                ' pL is taken.
                r1 = DistPtoP(mypt1, newpoint1)
                r2 = DistPtoP(mypt1, newpoint2)
                If r1 > r2 Then
                    RPos = newpoint1
                Else
                    RPos = newpoint2
                End If
            End If

        ElseIf myLeftObj.GetType Is GetType(ARCSEG) And myRightObj.GetType Is GetType(LINESEG) Then
            ' Left arc with right line, the mirror of the case above. The radial line from pL to
            ' the left arc's centre is tried first against the right segment. The perpendicular
            ' from pR, cut with the left arc, is the fallback.
            myline1 = New LINESEG
            myline1.s = pL
            myline1.e = CType(myLeftObj, ARCSEG).pCenter
            If LineIntersect(myline1, CType(myRightObj, LINESEG), newmypoint1) And OnLine(CType(myRightObj, LINESEG).s, CType(myRightObj, LINESEG).e, newmypoint1) Then
                pR = newmypoint1
            Else
                myline1.s = pR
                If DistPtoP(pR, CType(myRightObj, LINESEG).s) > 1 Then
                    myline1.e = Rotate(pR, CType(myRightObj, LINESEG).s, 90)
                Else
                    myline1.e = Rotate(pR, CType(myRightObj, LINESEG).e, 90)
                End If
                i = ClPoint1(CType(myLeftObj, ARCSEG).pCenter, CType(myLeftObj, ARCSEG).r, myline1, newpoint1, newpoint2)
                If i And (OnArc(CType(myLeftObj, ARCSEG), newpoint1) Or OnArc(CType(myLeftObj, ARCSEG), newpoint2)) Then
                    If OnArc(CType(myLeftObj, ARCSEG), newpoint1) Then
                        pL = newpoint1
                    ElseIf OnArc(CType(myLeftObj, ARCSEG), newpoint2) Then
                        pL = newpoint2
                    End If
                Else
                    Return False
                End If
            End If


            ' The left extension follows the left arc's radius through pL. The right extension
            ' follows the perpendicular to the right segment, with the same rule for choosing the
            ' segment end.
            If iLeftLenght > 0 Then
                myline1.s = pL
                myline1.e = CType(myLeftObj, ARCSEG).pCenter
                page1 = ClPoint1(pL, iLeftLenght * sngBiLiChi, myline1, mypt1, mypt2)
            Else
                LPos = pL
                mypt1 = pL
                mypt2 = pL
            End If

            If iRigthLenght > 0 Then
                myline1.s = pR
                If DistPtoP(pR, CType(myRightObj, LINESEG).s) > 1 Then
                    myline1.e = Rotate(pR, CType(myRightObj, LINESEG).s, 90)
                Else
                    myline1.e = Rotate(pR, CType(myRightObj, LINESEG).e, 90)
                End If
                page2 = ClPoint1(pR, iRigthLenght * sngBiLiChi, myline1, newpoint1, newpoint2)
            Else
                RPos = pR
                newpoint1 = pR
                newpoint2 = pR
            End If

            ' Same farthest-pair choice as above, with the same behaviour on rounded ties.
            If iLeftLenght > 0 And iRigthLenght > 0 Then
                page1 = DistPtoP(mypt1, newpoint1)
                page2 = DistPtoP(mypt1, newpoint2)
                page3 = DistPtoP(mypt2, newpoint1)
                page4 = DistPtoP(mypt2, newpoint2)
                If page1 > page2 And page1 > page3 And page1 > page4 Then
                    LPos = mypt1
                    RPos = newpoint1
                ElseIf page2 > page1 And page2 > page3 And page2 > page4 Then
                    LPos = mypt1
                    RPos = newpoint2
                ElseIf page3 > page1 And page3 > page2 And page3 > page4 Then
                    LPos = mypt2
                    RPos = newpoint1
                ElseIf page4 > page1 And page4 > page2 And page4 > page3 Then
                    LPos = mypt2
                    RPos = newpoint2
                End If
            ElseIf iLeftLenght > 0 And iRigthLenght = 0 Then
                page1 = DistPtoP(mypt1, newpoint1)
                page2 = DistPtoP(mypt2, newpoint1)
                If page1 > page2 Then
                    LPos = mypt1
                Else
                    LPos = mypt2
                End If
            ElseIf iLeftLenght = 0 And iRigthLenght > 0 Then
                page1 = DistPtoP(mypt1, newpoint1)
                page2 = DistPtoP(mypt1, newpoint2)
                If page1 > page2 Then
                    RPos = newpoint1
                Else
                    RPos = newpoint2
                End If
            End If

        End If

        ' Also reached when the pair is neither line/arc nor arc/line. In that case nothing is
        ' positioned, yet True is returned. No CreateWanGou call is made here.
        CountShuangZhiZhuoPosLineArc = True
    End Function
    ''' <summary>
    ''' Handles two arcs, and also a left arc with a right line, using the same steps as
    ''' CountShuangZhiZhuoPosLineArc.
    ''' </summary>
    Private Function CountShuangZhiZhuoPosArcArc(ByVal pL As PointF, ByVal pR As PointF) As Boolean

        Dim myLeftObj As Object
        Dim myRightObj As Object

        myLeftObj = GetPointfObj(arrObjLeft, pL)
        myRightObj = GetPointfObj(arrObjRight, pR)

        Dim r1 As Integer
        Dim r2 As Integer

        Dim i As Integer
        Dim page1 As Integer
        Dim page2 As Integer
        Dim page3 As Integer
        Dim page4 As Integer
        Dim page5 As Integer

        Dim myline As New LINESEG
        Dim myline1 As LINESEG
        Dim mypt1 As PointF
        Dim mypt2 As PointF
        Dim newpoint1 As PointF
        Dim newpoint2 As PointF
        Dim newmypoint1 As PointF


        ' A point on no stored object returns False before any position changes.
        If myLeftObj Is Nothing Or myRightObj Is Nothing Then
            CountShuangZhiZhuoPosArcArc = False
            Exit Function
        End If
        If myLeftObj.GetType Is GetType(ARCSEG) And myRightObj.GetType Is GetType(ARCSEG) Then
            myline.s = pL
            ' The radial line from pL through the left arc's centre is cut with the right arc, and
            ' the crossing becomes pR. For concentric arcs this line also passes through the right
            ' centre, so both ends end up on one shared radius.
            myline.e = CType(myLeftObj, ARCSEG).pCenter
            i = ClPoint1(CType(myRightObj, ARCSEG).pCenter, CType(myRightObj, ARCSEG).r, myline, newpoint1, newpoint2)
            If i And (OnArc(CType(myRightObj, ARCSEG), newpoint1) Or OnArc(CType(myRightObj, ARCSEG), newpoint2)) Then
                If OnArc(CType(myRightObj, ARCSEG), newpoint1) Then
                    pR = newpoint1
                Else
                    If OnArc(CType(myRightObj, ARCSEG), newpoint2) Then
                        pR = newpoint2
                    End If
                End If
            Else
                ' Fallback: the radial line from pR through the right centre is cut with the left
                ' arc to move pL. If neither arc is crossed within its span, False is returned.
                myline.s = pR
                myline.e = CType(myRightObj, ARCSEG).pCenter
                i = ClPoint1(CType(myLeftObj, ARCSEG).pCenter, CType(myLeftObj, ARCSEG).r, myline, newpoint1, newpoint2)
                If i And (OnArc(CType(myLeftObj, ARCSEG), newpoint1) Or OnArc(CType(myLeftObj, ARCSEG), newpoint2)) Then
                    If OnArc(CType(myLeftObj, ARCSEG), newpoint1) Then
                        pL = newpoint1
                    Else
                        If OnArc(CType(myLeftObj, ARCSEG), newpoint2) Then
                            pL = newpoint2
                        End If
                    End If
                Else
                    Return False
                End If
            End If
            ' Both extensions follow their own arc's radius through the aligned point, so each end
            ' is pushed inward or outward along that radius.
            If iLeftLenght > 0 Then
                myline.s = pL
                myline.e = CType(myLeftObj, ARCSEG).pCenter
                page1 = ClPoint1(pL, iLeftLenght * sngBiLiChi, myline, mypt1, mypt2)
            Else
                LPos = pL
                mypt1 = pL
                mypt2 = pL
            End If

            If iRigthLenght > 0 Then
                myline.s = pR
                myline.e = CType(myRightObj, ARCSEG).pCenter
                page2 = ClPoint1(pR, iRigthLenght * sngBiLiChi, myline, newpoint1, newpoint2)
            Else
                RPos = pR
                newpoint1 = pR
                newpoint2 = pR
            End If

            ' Farthest-pair choice: for example, pair distances 40, 80, 60 and 20 keep the pair at
            ' 80.
            If iLeftLenght > 0 And iRigthLenght > 0 Then
                page1 = DistPtoP(mypt1, newpoint1)
                page2 = DistPtoP(mypt1, newpoint2)
                page3 = DistPtoP(mypt2, newpoint1)
                page4 = DistPtoP(mypt2, newpoint2)
                If page1 > page2 And page1 > page3 And page1 > page4 Then
                    LPos = mypt1
                    RPos = newpoint1
                ElseIf page2 > page1 And page2 > page3 And page2 > page4 Then
                    LPos = mypt1
                    RPos = newpoint2
                ElseIf page3 > page1 And page3 > page2 And page3 > page4 Then
                    LPos = mypt2
                    RPos = newpoint1
                ElseIf page4 > page1 And page4 > page2 And page4 > page3 Then
                    LPos = mypt2
                    RPos = newpoint2
                End If
            ElseIf iLeftLenght > 0 And iRigthLenght = 0 Then
                page1 = DistPtoP(mypt1, newpoint1)
                page2 = DistPtoP(mypt2, newpoint1)
                If page1 > page2 Then
                    LPos = mypt1
                Else
                    LPos = mypt2
                End If
            ElseIf iLeftLenght = 0 And iRigthLenght > 0 Then
                page1 = DistPtoP(mypt1, newpoint1)
                page2 = DistPtoP(mypt1, newpoint2)
                If page1 > page2 Then
                    RPos = newpoint1
                Else
                    RPos = newpoint2
                End If
            End If
        ElseIf myLeftObj.GetType Is GetType(ARCSEG) And myRightObj.GetType Is GetType(LINESEG) Then
            ' Same left-arc/right-line handling as in CountShuangZhiZhuoPosLineArc.
            myline1 = New LINESEG
            myline1.s = pL
            myline1.e = CType(myLeftObj, ARCSEG).pCenter
            If LineIntersect(myline1, CType(myRightObj, LINESEG), newmypoint1) And OnLine(CType(myRightObj, LINESEG).s, CType(myRightObj, LINESEG).e, newmypoint1) Then
                pR = newmypoint1
            Else
                myline1.s = pR
                If DistPtoP(pR, CType(myRightObj, LINESEG).s) > 1 Then
                    myline1.e = Rotate(pR, CType(myRightObj, LINESEG).s, 90)
                Else
                    myline1.e = Rotate(pR, CType(myRightObj, LINESEG).e, 90)
                End If
                i = ClPoint1(CType(myLeftObj, ARCSEG).pCenter, CType(myLeftObj, ARCSEG).r, myline1, newpoint1, newpoint2)
                If i And (OnArc(CType(myLeftObj, ARCSEG), newpoint1) Or OnArc(CType(myLeftObj, ARCSEG), newpoint2)) Then
                    If OnArc(CType(myLeftObj, ARCSEG), newpoint1) Then
                        pL = newpoint1
                    Else
                        If OnArc(CType(myLeftObj, ARCSEG), newpoint2) Then
                            pL = newpoint2
                        End If
                    End If
                Else
                    Return False
                End If
            End If

            If iLeftLenght > 0 Then
                myline1.s = pL
                myline1.e = CType(myLeftObj, ARCSEG).pCenter
                page1 = ClPoint1(pL, iLeftLenght * sngBiLiChi, myline1, mypt1, mypt2)
            Else
                LPos = pL
                mypt1 = pL
                mypt2 = pL
            End If

            If iRigthLenght > 0 Then
                myline1.s = pR
                If DistPtoP(pR, CType(myRightObj, LINESEG).s) > 1 Then
                    myline1.e = Rotate(pR, CType(myRightObj, LINESEG).s, 90)
                Else
                    myline1.e = Rotate(pR, CType(myRightObj, LINESEG).e, 90)
                End If
                page2 = ClPoint1(pR, iRigthLenght * sngBiLiChi, myline1, newpoint1, newpoint2)
            Else
                RPos = pR
                newpoint1 = pR
                newpoint2 = pR
            End If

            If iLeftLenght > 0 And iRigthLenght > 0 Then
                page1 = DistPtoP(mypt1, newpoint1)
                page2 = DistPtoP(mypt1, newpoint2)
                page3 = DistPtoP(mypt2, newpoint1)
                page4 = DistPtoP(mypt2, newpoint2)
                If page1 > page2 And page1 > page3 And page1 > page4 Then
                    LPos = mypt1
                    RPos = newpoint1
                ElseIf page2 > page1 And page2 > page3 And page2 > page4 Then
                    LPos = mypt1
                    RPos = newpoint2
                ElseIf page3 > page1 And page3 > page2 And page3 > page4 Then
                    LPos = mypt2
                    RPos = newpoint1
                ElseIf page4 > page1 And page4 > page2 And page4 > page3 Then
                    LPos = mypt2
                    RPos = newpoint2
                End If
            ElseIf iLeftLenght > 0 And iRigthLenght = 0 Then
                page1 = DistPtoP(mypt1, newpoint1)
                page2 = DistPtoP(mypt2, newpoint1)
                If page1 > page2 Then
                    LPos = mypt1
                Else
                    LPos = mypt2
                End If
            ElseIf iLeftLenght = 0 And iRigthLenght > 0 Then
                page1 = DistPtoP(mypt1, newpoint1)
                page2 = DistPtoP(mypt1, newpoint2)
                If page1 > page2 Then
                    RPos = newpoint1
                Else
                    RPos = newpoint2
                End If
            End If
        End If

        ' A pair with a line on the left falls through to True without setting positions, and
        ' CreateWanGou is not called.
        CountShuangZhiZhuoPosArcArc = True
    End Function
    ''' <summary>
    ''' Handles two straight boundaries. It aligns the ends by perpendiculars, extends them along
    ''' the line that joins them, and then builds the hooks with CreateWanGou.
    ''' </summary>
    Private Function CountShuangZhiZhuoPosLineLine(ByVal pL As PointF, ByVal pR As PointF) As Boolean

        Dim myLeftObj As Object
        Dim myRightObj As Object

        myLeftObj = GetPointfObj(arrObjLeft, pL)
        myRightObj = GetPointfObj(arrObjRight, pR)

        Dim r1 As Integer
        Dim r2 As Integer

        Dim i As Integer
        Dim page1 As Integer
        Dim page2 As Integer
        Dim page3 As Integer
        Dim page4 As Integer
        Dim page5 As Integer

        Dim myline As New LINESEG
        Dim myline1 As LINESEG
        Dim mypt1 As PointF
        Dim mypt2 As PointF
        Dim newpoint1 As PointF
        Dim newpoint2 As PointF
        Dim newmypoint1 As PointF


        If myLeftObj Is Nothing Or myRightObj Is Nothing Then
            CountShuangZhiZhuoPosLineLine = False
            Exit Function
        End If

        If myLeftObj.GetType Is GetType(LINESEG) And myRightObj.GetType Is GetType(LINESEG) Then
            myline.s = pL
            ' Perpendicular through pL, using the far segment end when pL sits within 1 unit of
            ' the start.
            If DistPtoP(pL, CType(myLeftObj, LINESEG).s) > 1 Then
                myline.e = Rotate(pL, CType(myLeftObj, LINESEG).s, 90)
            Else
                myline.e = Rotate(pL, CType(myLeftObj, LINESEG).e, 90)
            End If
            ' OnLine keeps only crossings that lie between the right segment's ends. A crossing
            ' beyond its ends moves on to the fallback.
            If LineIntersect(myline, CType(myRightObj, LINESEG), newmypoint1) And OnLine(CType(myRightObj, LINESEG).s, CType(myRightObj, LINESEG).e, newmypoint1) Then
                pR = newmypoint1
            Else
                ' Fallback: the perpendicular through pR is tried against the left segment. If
                ' both attempts miss, the function returns False before CreateWanGou.
                myline.s = pR
                If DistPtoP(pR, CType(myRightObj, LINESEG).s) > 1 Then
                    myline.e = Rotate(pR, CType(myRightObj, LINESEG).s, 90)
                Else
                    myline.e = Rotate(pR, CType(myRightObj, LINESEG).e, 90)
                End If
                If LineIntersect(myline, CType(myLeftObj, LINESEG), newmypoint1) And OnLine(CType(myLeftObj, LINESEG).s, CType(myLeftObj, LINESEG).e, newmypoint1) Then
                    pL = newmypoint1
                Else
                    Return False
                End If
            End If

            ' Both extensions run along the line through the aligned pL and pR. Example: pL (0,0),
            ' pR (10,0), scaled left length 50, right 20. Left candidates are (-50,0) and (50,0);
            ' right candidates are (-10,0) and (30,0). Pair distances are 40, 80, 60 and 20, so
            ' LPos is (-50,0) and RPos is (30,0).
            myline.s = pL
            myline.e = pR

            If iLeftLenght > 0 Then
                page1 = ClPoint1(pL, iLeftLenght * sngBiLiChi, myline, mypt1, mypt2)
            Else
                LPos = pL
                mypt1 = pL
                mypt2 = pL
            End If

            If iRigthLenght > 0 Then
                page2 = ClPoint1(pR, iRigthLenght * sngBiLiChi, myline, newpoint1, newpoint2)
            Else
                RPos = pR
                newpoint1 = pR
                newpoint2 = pR
            End If

            If iLeftLenght > 0 And iRigthLenght > 0 Then
                r1 = DistPtoP(mypt1, newpoint1)
                r2 = DistPtoP(mypt1, newpoint2)
                page3 = DistPtoP(mypt2, newpoint1)
                page4 = DistPtoP(mypt2, newpoint2)
                If r1 > r2 And r1 > page3 And r1 > page4 Then
                    LPos = mypt1
                    RPos = newpoint1
                ElseIf r2 > r1 And r2 > page3 And r2 > page4 Then
                    LPos = mypt1
                    RPos = newpoint2
                ElseIf page3 > r1 And page3 > r2 And page3 > page4 Then
                    LPos = mypt2
                    RPos = newpoint1
                ElseIf page4 > r1 And page4 > r2 And page4 > page3 Then
                    LPos = mypt2
                    RPos = newpoint2
                End If
            ElseIf iLeftLenght > 0 And iRigthLenght = 0 Then
                ' Right length zero: newpoint1 is pR, so the left candidate farther from pR wins.
                page1 = DistPtoP(mypt1, newpoint1)
                page2 = DistPtoP(mypt2, newpoint1)
                If page1 > page2 Then
                    LPos = mypt1
                Else
                    LPos = mypt2
                End If
            ElseIf iLeftLenght = 0 And iRigthLenght > 0 Then
                r1 = DistPtoP(mypt1, newpoint1)
                r2 = DistPtoP(mypt1, newpoint2)
                If r1 > r2 Then
                    RPos = newpoint1
                Else
                    RPos = newpoint2
                End If
            End If
        End If

        ' Runs for every pairing that got past the null check, after any positions have been set.
        CreateWanGou()

        CountShuangZhiZhuoPosLineLine = True
    End Function
    '定位墙两边支座金对象---单跨---------------------------------------
    Private Function CountDanZhiZhuoPos(ByVal pL As PointF) As Boolean
        Dim myObj As Object
        ' A single span uses only the left list. Both ends are measured from this one point.
        myObj = GetPointfObj(arrObjLeft, pL)

        ' No object under pL returns False, without positioning or calling CreateWanGou.
        If myObj Is Nothing Then
            CountDanZhiZhuoPos = False
            Exit Function
        End If

        Dim page1 As Integer
        Dim newmypoint1 As PointF
        Dim newmypoint2 As PointF
        Dim myline As New LINESEG
        Dim myline1 As LINESEG

        Dim mydis1 As Integer
        Dim mydis2 As Integer

        If myObj.GetType Is GetType(LINESEG) Then
            ' Perpendicular through pL, with the same rule for choosing the segment end.
            myline.s = pL
            If DistPtoP(pL, CType(myObj, LINESEG).s) > 1 Then
                myline.e = Rotate(pL, CType(myObj, LINESEG).s, 90)
            Else
                myline.e = Rotate(pL, CType(myObj, LINESEG).e, 90)
            End If

            If iLeftLenght > 0 Then
                page1 = ClPoint1(pL, iLeftLenght * sngBiLiChi, myline, newmypoint1, newmypoint2)
                ' Only a two-point result moves LPos; otherwise it keeps its earlier value.
                If page1 = 2 Then
                    ' The angle is formatted to two decimals and converted into an Integer under
                    ' Option Strict Off. Below 90 the left end takes the smaller X; otherwise it
                    ' takes the larger Y. Example: an angle of 45 with crossings at X 3 and X 7
                    ' gives LPos at X 3.
                    mydis1 = Val(alpha180Angle(myline)).ToString("0.00")
                    If mydis1 < 90 Then
                        If newmypoint1.X < newmypoint2.X Then
                            LPos = newmypoint1
                        Else
                            LPos = newmypoint2
                        End If
                    Else
                        If newmypoint1.Y > newmypoint2.Y Then
                            LPos = newmypoint1
                        Else
                            LPos = newmypoint2
                        End If
                    End If
                End If
            Else
                LPos = pL
            End If
            If iRigthLenght > 0 Then
                ' The right end uses the same perpendicular and the opposite choice: larger X
                ' below 90, smaller Y otherwise. Left and right therefore land on opposite sides
                ' of pL.
                page1 = ClPoint1(pL, iRigthLenght * sngBiLiChi, myline, newmypoint1, newmypoint2)
                If page1 = 2 Then
                    mydis2 = Val(alpha180Angle(myline)).ToString("0.00")
                    If mydis2 < 90 Then
                        If newmypoint1.X > newmypoint2.X Then
                            RPos = newmypoint1
                        Else
                            RPos = newmypoint2
                        End If
                    Else
                        If newmypoint1.Y < newmypoint2.Y Then
                            RPos = newmypoint1
                        Else
                            RPos = newmypoint2
                        End If
                    End If
                End If
            Else
                RPos = pL
            End If
        Else
            ' For an arc, both ends lie on the radial line from pL to the centre. The left end is
            ' the crossing nearer the centre and the right end the farther one.
            If myObj.GetType Is GetType(ARCSEG) Then
                myline1 = New LINESEG
                myline1.s = pL
                myline1.e = CType(myObj, ARCSEG).pCenter
                If iLeftLenght > 0 Then
                    page1 = ClPoint1(pL, iLeftLenght * sngBiLiChi, myline1, newmypoint1, newmypoint2)
                    If page1 = 2 Then
                        If DistPtoP(newmypoint1, CType(myObj, ARCSEG).pCenter) < DistPtoP(newmypoint2, CType(myObj, ARCSEG).pCenter) Then
                            LPos = newmypoint1
                        Else
                            LPos = newmypoint2
                        End If
                    End If
                Else
                    LPos = pL
                End If
                If iRigthLenght > 0 Then
                    page1 = ClPoint1(pL, iRigthLenght * sngBiLiChi, myline1, newmypoint1, newmypoint2)
                    If page1 = 2 Then
                        If DistPtoP(newmypoint1, CType(myObj, ARCSEG).pCenter) > DistPtoP(newmypoint2, CType(myObj, ARCSEG).pCenter) Then
                            RPos = newmypoint1
                        Else
                            RPos = newmypoint2
                        End If
                    End If
                Else
                    RPos = pL
                End If
            End If
        End If
        ' Runs for a line, an arc, or any other object type found under pL.
        CreateWanGou()

        CountDanZhiZhuoPos = True
    End Function
    ''' <summary>
    ''' Returns the first LINESEG that passes OnLine or ARCSEG that passes OnArc, in list order, or
    ''' Nothing. Entries of any other type are skipped. The list is only read.
    ''' </summary>
    Private Function GetPointfObj(ByRef arrObj As ArrayList, ByVal p As PointF)
        Dim ls As Object
        Dim mygj As ARCSEG
        For Each ls In arrObj
            If ls.GetType Is GetType(LINESEG) Then
                If OnLine(CType(ls, LINESEG).s, CType(ls, LINESEG).e, p) Then
                    '如果找到对象则返回对象
                    GetPointfObj = ls
                    Exit Function
                End If
            ElseIf ls.GetType Is GetType(ARCSEG) Then
                mygj = ls
                If OnArc(mygj, p) Then
                    '如果找到对象则返回对象
                    GetPointfObj = ls
                    Exit Function
                End If
            End If
        Next
        GetPointfObj = Nothing
    End Function
    ''' <summary>
    ''' Multiplies every stored point by sgd about the origin. Calls compound, so scaling by 2 and
    ''' then by 0.5 restores the values up to floating-point rounding.
    ''' </summary>
    Public Sub Scale(ByVal sgd As Double)
        LPos.X = LPos.X * sgd
        LPos.Y = LPos.Y * sgd
        RPos.X = RPos.X * sgd
        RPos.Y = RPos.Y * sgd
        LP1.X = LP1.X * sgd
        LP1.Y = LP1.Y * sgd
        RP1.X = RP1.X * sgd
        RP1.Y = RP1.Y * sgd
        m_Lpos.X = m_Lpos.X * sgd
        m_Lpos.Y = m_Lpos.Y * sgd
        m_Rpos.X = m_Rpos.X * sgd
        m_Rpos.Y = m_Rpos.Y * sgd
        Dim myObj As DrawSteelClass
        ' Each bar in arrSteels has its ends scaled, and its arc is scaled through its own Scale
        ' method.
        For Each myObj In arrSteels
            myObj.LPos.X = myObj.LPos.X * sgd
            myObj.LPos.Y = myObj.LPos.Y * sgd
            myObj.RPos.X = myObj.RPos.X * sgd
            myObj.RPos.Y = myObj.RPos.Y * sgd
            myObj.ArcGJ.Scale(sgd)
        Next
    End Sub

    ''' <summary>
    ''' Hit-tests a cursor point against the LPos–RPos segment. A short horizontal and a short
    ''' vertical segment are centred on aPos. On a hit, aPos is moved onto the bar and DrawMode is
    ''' set to SteelSelected; a miss sets it to Steel.
    ''' </summary>
    Public Function OnMdiMeF(ByRef aPos As PointF, ByVal sngScale As Single) As Boolean
        If Not bShowZhiZhuoJin Then
            OnMdiMeF = False
            Exit Function
        End If
        Dim newline As New LINESEG
        Dim newline1 As New LINESEG
        Dim newline2 As LINESEG

        Dim newpoint1 As PointF

        Dim dim1 As Single
        ' The half-size of the cross shrinks as sngScale grows, so the tolerance stays about 4
        ' units at the current scale. Example: sngScale 2 gives a cross from X−2 to X+2.
        dim1 = 4 / sngScale
        newline1.s.X = aPos.X - dim1
        newline1.s.Y = aPos.Y
        newline1.e.X = aPos.X + dim1
        newline1.e.Y = aPos.Y

        newline2 = New LINESEG
        newline2.s.X = aPos.X
        newline2.s.Y = aPos.Y - dim1
        newline2.e.X = aPos.X
        newline2.e.Y = aPos.Y + dim1

        newline.s = LPos
        newline.e = RPos

        ' The horizontal stroke is tested first. Its crossing point is written back through the
        ' ByRef aPos.
        If Intersection(newline, newline1, newpoint1) Then
            DrawMode = GraphicDrawMode.SteelSelected
            aPos = newpoint1
            OnMdiMeF = True
        ElseIf Intersection(newline, newline2, newpoint1) Then
            DrawMode = GraphicDrawMode.SteelSelected
            aPos = newpoint1
            OnMdiMeF = True
        Else
            DrawMode = GraphicDrawMode.Steel
            OnMdiMeF = False
        End If
    End Function
    ''' <summary>
    ''' Same test as OnMdiMeF, but it only runs while the delete form has the all or support-bar
    ''' option checked.
    ''' </summary>
    Public Function OnMeF(ByRef aPos As PointF, ByVal sngScale As Single) As Boolean
        If Not bShowZhiZhuoJin Then
            OnMeF = False
            Exit Function
        End If
        ' With neither option checked, the function returns the default False and leaves DrawMode
        ' and aPos unchanged.
        If Not (frmDelGangJin.ckDelAll.Checked Or frmDelGangJin.ckDelZhiZhuoJin.Checked) Then
            Exit Function
        End If
        Dim newline As New LINESEG
        Dim newline1 As New LINESEG
        Dim newline2 As LINESEG

        Dim newpoint1 As PointF

        Dim dim1 As Single
        dim1 = 4 / sngScale
        newline1.s.X = aPos.X - dim1
        newline1.s.Y = aPos.Y
        newline1.e.X = aPos.X + dim1
        newline1.e.Y = aPos.Y

        newline2 = New LINESEG
        newline2.s.X = aPos.X
        newline2.s.Y = aPos.Y - dim1
        newline2.e.X = aPos.X
        newline2.e.Y = aPos.Y + dim1

        newline.s = LPos
        newline.e = RPos

        If Intersection(newline, newline1, newpoint1) Then
            DrawMode = GraphicDrawMode.SteelSelected
            aPos = newpoint1
            OnMeF = True
        ElseIf Intersection(newline, newline2, newpoint1) Then
            DrawMode = GraphicDrawMode.SteelSelected
            aPos = newpoint1
            OnMeF = True
        Else
            DrawMode = GraphicDrawMode.Steel
            OnMeF = False
        End If
    End Function

    ''' <summary>
    ''' Selects the bar when it crosses any edge of Rect or has an end inside it. DrawMode is
    ''' updated to match, and the first test that succeeds returns.
    ''' </summary>
    Public Function OnMeRectangle(ByVal Rect As RectangleF) As Boolean
        If Not bShowZhiZhuoJin Then
            OnMeRectangle = False
            Exit Function
        End If
        ' Same delete-form gate as OnMeF; if it fails, the default False is returned and DrawMode
        ' is left as it was.
        If Not (frmDelGangJin.ckDelAll.Checked Or frmDelGangJin.ckDelZhiZhuoJin.Checked) Then
            Exit Function
        End If
        Dim LR1 As New LINESEG
        Dim otherLR1 As New LINESEG
        Dim otherLR2 As New LINESEG
        Dim otherLR3 As New LINESEG
        Dim otherLR4 As New LINESEG

        Dim newpoint1 As PointF

        '得到方型四个点
        otherLR1.s.X = Rect.X
        otherLR1.s.Y = Rect.Y
        otherLR1.e.X = Rect.X + Rect.Width
        otherLR1.e.Y = Rect.Y

        ' Each edge starts where the previous one ends, and the last closes back at the first
        ' corner.
        otherLR2.s = otherLR1.e
        otherLR2.e.X = Rect.X + Rect.Width
        otherLR2.e.Y = Rect.Y + Rect.Height

        otherLR3.s = otherLR2.e
        otherLR3.e.X = Rect.X
        otherLR3.e.Y = Rect.Y + Rect.Height

        otherLR4.s = otherLR3.e
        otherLR4.e = otherLR1.s

        LR1.s = LPos
        LR1.e = RPos

        If Intersection(LR1, otherLR1, newpoint1) Then
            DrawMode = GraphicDrawMode.SteelSelected
            OnMeRectangle = True
            Exit Function
        End If

        If Intersection(LR1, otherLR2, newpoint1) Then
            DrawMode = GraphicDrawMode.SteelSelected
            OnMeRectangle = True
            Exit Function
        End If

        If Intersection(LR1, otherLR3, newpoint1) Then
            DrawMode = GraphicDrawMode.SteelSelected
            OnMeRectangle = True
            Exit Function
        End If

        If Intersection(LR1, otherLR4, newpoint1) Then
            DrawMode = GraphicDrawMode.SteelSelected
            OnMeRectangle = True
            Exit Function
        End If

        ' The containment checks catch a bar lying wholly inside the rectangle, which crosses no
        ' edge.
        If (Rect.Contains(LR1.s)) Then
            DrawMode = GraphicDrawMode.SteelSelected
            OnMeRectangle = True
            Exit Function
        End If

        If (Rect.Contains(LR1.e)) Then
            DrawMode = GraphicDrawMode.SteelSelected
            OnMeRectangle = True
            Exit Function
        End If

        DrawMode = GraphicDrawMode.Steel
        OnMeRectangle = False
    End Function
    ''' <summary>
    ''' Its work is done by CountGangJin0 or CountGangJin1; its own return value is never assigned.
    ''' Nothing happens when arrObjLeft is empty or when iBuZhiFanWei is neither 0 nor 1.
    ''' </summary>
    Public Function CountGangJin()

        '判断是否有纵横龙骨
        If arrObjLeft.Count <= 0 Then
            Exit Function
        End If

        If iBuZhiFanWei = 0 Then
            CountGangJin0()
        ElseIf iBuZhiFanWei = 1 Then
            CountGangJin1()
        End If
    End Function
#End Region
End Class
