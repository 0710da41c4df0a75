' A plain holder of eleven public integer fields that callers read and write directly, with only a
' constructor that zeroes them.
Option Strict Off
Option Explicit On 
Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Public Class CMaoGuData

    Public iMaoGu As Integer
    Public iRow As Integer
    Public iCol As Integer
    Public iGrade As Integer
    Public iTopHNT As Integer
    Public iDownHNT As Integer
    Public iPuTongGJ As Integer
    Public iTopDia As Integer
    Public iDownDia As Integer
    Public iTopKangZheng As Integer
    Public iDownKangZheng As Integer

    ''' <summary>
    ''' Sets every field to zero, so a new instance reads zero until callers assign values; the -0
    ''' on iCol is still 0 for an Integer.
    ''' </summary>
    Public Sub New()
        iMaoGu = 0
        iRow = 0
        iCol = -0
        iGrade = 0
        iTopHNT = 0
        iDownHNT = 0
        iPuTongGJ = 0
        iTopDia = 0
        iDownDia = 0
        iTopKangZheng = 0
        iDownKangZheng = 0
    End Sub

End Class
