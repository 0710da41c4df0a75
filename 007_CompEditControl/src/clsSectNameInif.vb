' Groups a name, a file path and an image into one object.
#Region "Imports statements"

Imports System
Imports ClassGraphics
Imports System.Math

#End Region

Public Class clsSectNameInif
#Region "DeclVar"


    Public sName As String
    Public sFilePath As String
    ''' <summary>
    ''' The constructor does not set this, so it stays Nothing until assigned.
    ''' </summary>
    Public image As Image

#End Region

#Region "Const&Distr"

    Public Sub New()
        sName = ""
        sFilePath = ""
    End Sub
#End Region
End Class
