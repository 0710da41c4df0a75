' Holds eleven public integer values for one record, each set to zero by the parameterless
' constructor; public fields plus that constructor are what XmlSerializer, whose namespace is
' imported, can work with.
Imports System.Xml.Serialization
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
    ''' These assignments repeat Integer's default of 0, and declaring this constructor keeps a
    ''' parameterless one available even if constructors with parameters are added later.
    ''' </summary>
    Public Sub New()
        iMaoGu = 0
        iRow = 0
        iCol = 0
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
