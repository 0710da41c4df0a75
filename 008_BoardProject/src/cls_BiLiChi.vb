''' <summary>
''' Applies one scale factor to every drawing element in a list. SetTuYuanScale walks arrTY, matches
''' each item's exact runtime type against the known element classes, and calls that class's
''' Scale(sgd), which changes the element in place. Items of any other type are passed over without
''' error, and the list itself is not replaced.
''' </summary>
<Serializable()> Public Class cls_BiLiChi


    Public Sub SetTuYuanScale(ByVal sgd As Double, ByRef arrTY As ArrayList)
        Dim h As Object
        Dim aArc As ARCSEG
        Dim aLine As LINESEG

        For Each h In arrTY
            ' GetType Is compares exact types, so an object of a class derived from one of these
            ' matches none of the branches and stays unscaled. Because the types are exact, the
            ' order of the branches has no effect.
            If h.GetType Is GetType(cls_Line) Then
                DirectCast(h, cls_Line).Scale(sgd)
            ElseIf h.GetType Is GetType(cls_Polygon) Then
                DirectCast(h, cls_Polygon).Scale(sgd)
            ElseIf h.GetType Is GetType(cls_Rectangle) Then
                DirectCast(h, cls_Rectangle).Scale(sgd)
            ElseIf h.GetType Is GetType(cls_Circle) Then
                DirectCast(h, cls_Circle).Scale(sgd)
            ElseIf h.GetType Is GetType(cls_Arc) Then
                DirectCast(h, cls_Arc).Scale(sgd)
            ElseIf h.GetType Is GetType(cls_Arc2P) Then
                DirectCast(h, cls_Arc2P).Scale(sgd)
            ElseIf h.GetType Is GetType(cls_Arc3P) Then
                DirectCast(h, cls_Arc3P).Scale(sgd)
            ElseIf h.GetType Is GetType(cls_CirlceHollow) Then
                DirectCast(h, cls_CirlceHollow).Scale(sgd)
            ElseIf h.GetType Is GetType(cls_RectHollow) Then
                DirectCast(h, cls_RectHollow).Scale(sgd)
            ElseIf h.GetType Is GetType(cls_PolygonHollow) Then
                DirectCast(h, cls_PolygonHollow).Scale(sgd)
            ElseIf h.GetType Is GetType(cls_ZhiZuoJin) Then
                DirectCast(h, cls_ZhiZuoJin).Scale(sgd)
            ElseIf h.GetType Is GetType(cls_BuBanJin) Then
                DirectCast(h, cls_BuBanJin).Scale(sgd)
            ElseIf h.GetType Is GetType(cls_MaDengJin) Then
                DirectCast(h, cls_MaDengJin).Scale(sgd)
            End If
        Next


    End Sub

End Class
