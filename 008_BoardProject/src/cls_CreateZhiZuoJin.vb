' Turns mouse picks on drawing segments into cls_ZhiZuoJin objects and appends them to arrGangJin.
' A picked segment is grown into a chain of end-to-end segments: collinear lines, or arcs with the
' same centre. In mode 0 one click builds an object from that chain. In mode 1 two clicks pick a
' start chain and an end chain, the two chains must share no segment, and the object is ordered by
' the click positions. MouseMove highlights the chain under the cursor and sets the prompt, and
' RButtonDown drops a pending first pick; m_Step, the two chain lists and m_LPos/m_RPos carry
' state from the first click to the second.
Option Strict Off
Option Explicit On
Imports System.Drawing.Drawing2D
Imports Microsoft.VisualBasic.compatibility
Imports Microsoft.VisualBasic
Imports System.Math
Imports System.Drawing
Imports System.Windows.Forms

<Serializable()> Public Class cls_CreateZhiZuoJin
    Inherits cls_Base
    Private strGJ As String
    ''' <summary>
    ''' Chains from the first and second mode-1 clicks. Each declarator gets its own new, empty
    ''' list.
    ''' </summary>
    Private arrPrveObj, arrNextObj As New ArrayList
    ''' <summary>
    ''' Count of hits in the current pick sequence: 0 means idle, 1 means a mode-1 start pick is
    ''' held.
    ''' </summary>
    Private m_Step As Integer
    Private m_LPos, m_RPos As PointF

    Public Sub LButtonDown(ByRef g As Graphics, ByVal aPos As PointF, ByVal X As Integer, ByVal Y As Integer, ByVal sngScale As Single)
        ' The mode is read again on every click. If the mode changes between the two mode-1
        ' clicks, the next hit in mode 0 resets m_Step, so the held start pick is dropped.
        Dim intFW As Integer = frmZhiZuoJin.GetBuZhiFanWei

        Dim tmpObj, obj As Object
        tmpObj = GetOnPointTuYuan(aPos, sngScale, obj)
        If IsNothing(tmpObj) = False Then
            ' Incremented for every hit in any mode. Mode 0 sets it back to zero at once, so only
            ' mode 1 ever sees 2.
            m_Step = m_Step + 1
            If intFW = 0 Then
                Dim clsZZJ As New cls_ZhiZuoJin
                clsZZJ.arrObjLeft = GetHomeZhouXianObj(tmpObj)
                frmZhiZuoJin.SetZhiZhuoJinData(clsZZJ)
                clsZZJ.iBuZhiFanWei = intFW
                ' Mode 0 places the object from the single click point. CountPos's return value is
                ' not checked here, so the object is always added.
                clsZZJ.CountPos(aPos)
                arrGangJin.Add(clsZZJ)
                m_Step = 0
            ElseIf intFW = 1 Then
                If m_Step = 1 Then
                    arrPrveObj = GetHomeZhouXianObj(tmpObj)
                    m_LPos = aPos
                ElseIf m_Step = 2 Then
                    ' Reset before the overlap test so that an early Exit Sub still leaves the
                    ' next click starting a fresh pair.
                    m_Step = 0
                    m_RPos = aPos
                    arrNextObj = GetHomeZhouXianObj(tmpObj)

                    Dim objTemp As Object
                    ' If both clicks land on the same chain, every segment of the second chain is
                    ' already in the first, so no object is made.
                    For Each objTemp In arrNextObj
                        If arrPrveObj.Contains(objTemp) = True Then
                            Exit Sub
                        End If
                    Next

                    Dim clsZZJ As New cls_ZhiZuoJin
                    frmZhiZuoJin.SetZhiZhuoJinData(clsZZJ)

                    ' The object is kept only when GetLeftRightObjArr, and through it CountPos,
                    ' reports success.
                    If GetLeftRightObjArr(clsZZJ) Then
                        clsZZJ.iBuZhiFanWei = intFW
                        arrGangJin.Add(clsZZJ)
                    End If
                End If
            ElseIf intFW = 2 Then

            End If
        End If
    End Sub

    Public Sub MouseMove(ByRef picDrawBoard As PictureBox, ByRef g As Graphics, ByVal aPos As PointF, ByVal X As Integer, ByVal Y As Integer, ByVal sngScale As Single)
        ' Refreshing first wipes the previous frame's highlight before the chain under the cursor
        ' is marked again.
        picDrawBoard.Refresh()
        If IsNothing(OnTuYuanPointF(aPos, sngScale)) = False Then
        Else
        End If

        Dim tmpObj, obj As Object
        tmpObj = GetOnPointTuYuan(aPos, sngScale, obj)

        If IsNothing(tmpObj) = False Then
            Dim arrZhuZuo As ArrayList = GetHomeZhouXianObj(tmpObj)
            ' tmpObj is reused as the loop variable, so after the loop it no longer holds the hit
            ' segment.
            For Each tmpObj In arrZhuZuo
                If tmpObj.GetType Is GetType(LINESEG) Then
                    CType(tmpObj, LINESEG).DrawMode = GraphicDrawMode.Selected
                ElseIf tmpObj.GetType Is GetType(ARCSEG) Then
                    CType(tmpObj, ARCSEG).DrawMode = GraphicDrawMode.Selected
                End If
            Next
        End If

        ' The prompt text follows the mode, and in mode 1 it also follows m_Step: 0 asks for the
        ' start pick and 1 asks for the end pick.
        Select Case frmZhiZuoJin.GetBuZhiFanWei
            Case 0
                labTS.Text = "单击左键选择布置负筋的支座"
            Case 1
                If m_Step = 0 Then
                    labTS.Text = "单击左键选择布置负筋的起始支座"
                ElseIf m_Step = 1 Then
                    labTS.Text = "单击左键选择布置负筋的结束支座"
                End If
            Case 2

        End Select
    End Sub

    Public Sub RButtonDown(ByRef picDrawBoard As PictureBox)
        ' A repaint is needed only when a first pick is pending. m_Step is cleared in every case
        ' so the next left click starts over.
        If m_Step = 1 Then
            picDrawBoard.Refresh()
        End If
        m_Step = 0
    End Sub
    ''' <summary>
    ''' Returns the picked segment first, followed by the chain walked from its s end and then from
    ''' its e end. For example, with collinear lines A–B–C and B picked, the result is [B, A, C],
    ''' assuming A touches B's s end. Any other object type comes back alone in the list.
    ''' </summary>
    Private Function GetHomeZhouXianObj(ByRef obj As Object) As ArrayList
        Dim tmpArr As New ArrayList
        Dim arr1 As New ArrayList
        If obj Is Nothing Then
            Return Nothing
        End If
        tmpArr.Add(obj)

        If obj.GetType Is GetType(LINESEG) Then
            Dim objTmp As Object
            Dim tmp As LINESEG = CType(obj, LINESEG)
            ' GetHomeZhouXianObj1 takes its segment ByRef and advances it along the chain. A
            ' separate variable is passed and reset before the second walk so that obj itself
            ' stays the picked segment.
            Dim objStart As Object = obj
            arr1 = GetHomeZhouXianObj1(objStart, tmp.s)
            For Each objTmp In arr1
                tmpArr.Add(objTmp)
            Next
            objStart = obj
            arr1 = GetHomeZhouXianObj1(objStart, tmp.e)
            For Each objTmp In arr1
                tmpArr.Add(objTmp)
            Next
        ElseIf obj.GetType Is GetType(ARCSEG) Then
            Dim objTmp As ARCSEG
            Dim obj1 As Object
            objTmp = CType(obj, ARCSEG)
            Dim objStart As Object = obj
            arr1 = GetHomeZhouXianObj1(objStart, objTmp.s)
            For Each obj1 In arr1
                tmpArr.Add(obj1)
            Next
            objStart = obj
            arr1 = GetHomeZhouXianObj1(objStart, objTmp.e)
            For Each obj1 In arr1
                tmpArr.Add(obj1)
            Next
        End If
        Return tmpArr
    End Function

    Private Function GetHomeZhouXianObj1(ByRef obj As Object, ByVal p As PointF) As ArrayList
        Dim tmpArr As New ArrayList
        Dim objTmp As Object
        Dim objFirst As Object = obj
        ' Ends when GetNextZhiZuo finds no continuation or the chain closes back on its first
        ' segment. bse picks whichever end of the new segment lies away from the shared point,
        ' so the walk keeps moving outward.
        While 1 = 1
            ' Because obj is ByRef, the caller's variable ends up holding the last segment
            ' reached.
            objTmp = GetNextZhiZuo(obj, p)
            If objTmp Is Nothing OrElse objTmp Is objFirst Then
                Exit While
            Else
                tmpArr.Add(objTmp)
                If objTmp.GetType Is GetType(LINESEG) Then
                    If CType(objTmp, LINESEG).bse = True Then
                        obj = objTmp
                        p = CType(objTmp, LINESEG).e
                    Else
                        obj = objTmp
                        p = CType(objTmp, LINESEG).s
                    End If
                ElseIf objTmp.GetType Is GetType(ARCSEG) Then
                    If CType(objTmp, ARCSEG).bse = True Then
                        obj = objTmp
                        p = CType(objTmp, ARCSEG).e
                    Else
                        obj = objTmp
                        p = CType(objTmp, ARCSEG).s
                    End If
                End If
            End If
        End While
        Return tmpArr
    End Function

    ''' <summary>
    ''' Returns a continuation only when exactly two primitives meet at p and both are the same kind
    ''' as the current segment. A line never continues into an arc, and an arc never continues into
    ''' a line.
    ''' </summary>
    Private Function GetNextZhiZuo(ByRef obj As Object, ByVal p As PointF) As Object
        Dim arr As New ArrayList
        If obj.GetType Is GetType(LINESEG) Then
            clsTuYuans.GetPointFTuanYuan(p, arr)
            If arr.Count = 2 Then
                If arr.Item(0).GetType Is GetType(LINESEG) And arr.Item(1).GetType Is GetType(LINESEG) Then
                    Dim angle1, angle2 As Single
                    ' Only the first entry that differs from obj is examined. If arr(0) is not
                    ' obj, arr(1) is never checked.
                    If arr.Item(0) IsNot obj Then
                        ' Angles are rounded to two decimals before comparing, with a tolerance of
                        ' 1. For example, 45.004 and 45.996 become 45.00 and 46.00, a difference
                        ' of 1, so the chain continues; 45.00 against 46.01 stops it.
                        angle1 = CSng(Val(alpha180Angle(obj)).ToString("0.00"))
                        angle2 = CSng(Val(alpha180Angle(arr.Item(0))).ToString("0.00"))
                        If Abs(angle1 - angle2) <= 1 Then
                            Return arr.Item(0)
                        End If
                    ElseIf arr.Item(1) IsNot obj Then
                        angle1 = CSng(Val(alpha180Angle(obj)).ToString("0.00"))
                        angle2 = CSng(Val(alpha180Angle(arr.Item(1))).ToString("0.00"))
                        If Abs(angle1 - angle2) <= 1 Then
                            Return arr.Item(1)
                        End If
                    End If
                End If
            End If
        ElseIf obj.GetType Is GetType(ARCSEG) Then
            clsTuYuans.GetPointFTuanYuan(p, arr)
            If arr.Count = 2 Then
                If arr.Item(0).GetType Is GetType(ARCSEG) And arr.Item(1).GetType Is GetType(ARCSEG) Then
                    If arr.Item(0) IsNot obj Then
                        ' Arcs continue only when the two arcs at p have the same centre.
                        If DistPtoP(CType(arr.Item(0), ARCSEG).pCenter, CType(arr.Item(1), ARCSEG).pCenter) = 0 Then
                            Return arr.Item(0)
                        End If
                    ElseIf arr.Item(1) IsNot obj Then
                        If DistPtoP(CType(arr.Item(0), ARCSEG).pCenter, CType(arr.Item(1), ARCSEG).pCenter) = 0 Then
                            Return arr.Item(1)
                        End If
                    End If
                End If
            End If
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Decides which pick becomes the left side. If the clicks are within 1 unit in X, the one with
    ''' the larger Y is left. Otherwise the one with the smaller X is left. When the order is
    ''' reversed, the chains and the iLeftLenght/iRigthLenght values are swapped together so each
    ''' length stays with its chain.
    ''' </summary>
    Private Function GetLeftRightObjArr(ByRef clsZZJ As cls_ZhiZuoJin) As Boolean
        If arrPrveObj.Count <= 0 And arrNextObj.Count <= 0 Then
            Return False
        End If
        With m_LPos
            ' For example, (10,20) and (10.5,80) have an X difference of 0.5, so the vertical rule
            ' applies. Since 20 is not greater than 80, the picks are swapped and CountPos
            ' receives ((10.5,80),(10,20)).
            If Abs(.X - m_RPos.X) <= 1 Then
                If .Y > m_RPos.Y Then
                    clsZZJ.arrObjLeft = arrPrveObj
                    clsZZJ.arrObjRight = arrNextObj
                    Return clsZZJ.CountPos(m_LPos, m_RPos)
                Else
                    clsZZJ.arrObjLeft = arrNextObj
                    clsZZJ.arrObjRight = arrPrveObj
                    Dim ts As Integer
                    ts = clsZZJ.iLeftLenght
                    clsZZJ.iLeftLenght = clsZZJ.iRigthLenght
                    clsZZJ.iRigthLenght = ts
                    Return clsZZJ.CountPos(m_RPos, m_LPos)
                End If
            ElseIf Abs(.Y - m_RPos.Y) <= 1 Then
                If .X < m_RPos.X Then
                    clsZZJ.arrObjLeft = arrPrveObj
                    clsZZJ.arrObjRight = arrNextObj
                    Return clsZZJ.CountPos(m_LPos, m_RPos)
                Else
                    clsZZJ.arrObjLeft = arrNextObj
                    clsZZJ.arrObjRight = arrPrveObj
                    Dim ts As Integer
                    ts = clsZZJ.iLeftLenght
                    clsZZJ.iLeftLenght = clsZZJ.iRigthLenght
                    clsZZJ.iRigthLenght = ts
                    Return clsZZJ.CountPos(m_RPos, m_LPos)
                End If
            Else
                ' The horizontal case and this general case use the same smaller-X rule. For
                ' example, (100,50) then (40,50) swap, and CountPos receives ((40,50),(100,50)).
                If .X < m_RPos.X Then
                    clsZZJ.arrObjLeft = arrPrveObj
                    clsZZJ.arrObjRight = arrNextObj
                    Return clsZZJ.CountPos(m_LPos, m_RPos)
                Else
                    clsZZJ.arrObjLeft = arrNextObj
                    clsZZJ.arrObjRight = arrPrveObj
                    Dim ts As Integer
                    ts = clsZZJ.iLeftLenght
                    clsZZJ.iLeftLenght = clsZZJ.iRigthLenght
                    clsZZJ.iRigthLenght = ts
                    Return clsZZJ.CountPos(m_RPos, m_LPos)
                End If
            End If
        End With
    End Function

    Public Sub ShowFrmZhiZuoJin(ByVal P As Point)
        ' Moves the form to P before showing it, so it first appears at the requested spot.
        frmZhiZuoJin.Location = P
        frmZhiZuoJin.Show()
    End Sub
End Class
