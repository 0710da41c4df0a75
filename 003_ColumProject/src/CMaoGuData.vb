''' <summary>
''' Plain record of public integer fields, with top and bottom pairs and no logic.
''' </summary>
Public Class CMaoGuData
    Public iMaoGu, iRow, iCol, iGrade As Integer
    Public iTopHNT, iDownHNT As Integer
    Public iPuTongGJ As Integer
    Public iTopDia, iDownDia As Integer
    Public iTopKangZheng, iDownKangZheng As Integer
End Class
