' Keeps the list of hollows and adds a new rectangular or circular hollow only when no matching
' one is already stored.
Option Strict Off
Option Explicit On

Imports System.Drawing.Drawing2D
<Serializable()> _
Public Class cls_Hollows
    Public Hollows As New ArrayList


    Public ReadOnly Property arrHollows() As ArrayList
        Get
            arrHollows = Hollows
        End Get

    End Property

    ''' <summary>
    ''' Compares the new object with every stored hollow of exactly the same type. Rectangles match
    ''' when start points differ by at most 1 on each axis and width, height and angle are exactly
    ''' equal; circles match the same way using centre, radius and angle. A match returns without
    ''' adding: a 50x20 rectangle at (100,100) blocks one at (100.8,99.5) but not one at
    ''' (101.5,100). Objects of any other type are always added.
    ''' </summary>
    Public Sub AddHollows(ByVal obj As Object)

        Dim arrHl As Object

        For Each arrHl In Hollows
            If obj.GetType Is arrHl.GetType Then
                If obj.GetType Is GetType(cls_RectHollow) Then
                    If Math.Abs(CType(obj, cls_RectHollow).HollowStartP.X - CType(arrHl, cls_RectHollow).HollowStartP.X) <= 1 And _
                      Math.Abs(CType(obj, cls_RectHollow).HollowStartP.Y - CType(arrHl, cls_RectHollow).HollowStartP.Y) <= 1 And _
                     CType(obj, cls_RectHollow).HollowWidth = CType(arrHl, cls_RectHollow).HollowWidth And _
                     CType(obj, cls_RectHollow).HollowHeigth = CType(arrHl, cls_RectHollow).HollowHeigth And CType(obj, cls_RectHollow).RotateAngle = CType(arrHl, cls_RectHollow).RotateAngle Then
                        Exit Sub
                    End If
                ElseIf obj.GetType Is GetType(cls_CirlceHollow) Then
                    If Math.Abs(CType(obj, cls_CirlceHollow).pCenter.X - CType(arrHl, cls_CirlceHollow).pCenter.X) <= 1 And _
                      Math.Abs(CType(obj, cls_CirlceHollow).pCenter.Y - CType(arrHl, cls_CirlceHollow).pCenter.Y) <= 1 And _
                     CType(obj, cls_CirlceHollow).HolloWr = CType(arrHl, cls_CirlceHollow).HolloWr And _
                     CType(obj, cls_CirlceHollow).RotateAngle = CType(arrHl, cls_CirlceHollow).RotateAngle Then
                        Exit Sub
                    End If
                End If

            End If
        Next

        arrHollows.Add(obj)
    End Sub

End Class
