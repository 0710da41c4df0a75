''' <summary>
''' A serializable record of eleven integer fields, all starting at zero, with no methods; their
''' meaning comes only from the code that fills and reads them.
''' </summary>
<Serializable()> Public Class CMaoGuData
    Public iMaoGu As Integer = 0
    Public iRow As Integer = 0
    Public iCol As Integer = 0
    Public iGrade As Integer = 0
    Public iTopHNT As Integer = 0
    Public iDownHNT As Integer = 0
    Public iPuTongGJ As Integer = 0
    Public iTopDia As Integer = 0
    Public iDownDia As Integer = 0
    Public iTopKangZheng As Integer = 0
    Public iDownKangZheng As Integer = 0
End Class
