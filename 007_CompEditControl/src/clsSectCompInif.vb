' Holds a name and an untyped list, both set in the constructor so neither starts as Nothing.
#Region "Imports statements"

Imports System
Imports System.Collections
Imports ClassGraphics
Imports CTII
Imports System.Math

#End Region

Public Class clsSectCompInif
#Region "DeclVar"

    Public sName As String
    ''' <summary>
    ''' Untyped ArrayList, so items need a cast when read.
    ''' </summary>
    Public arrSectTypeInif As ArrayList

#End Region

#Region "Const&Distr"
    Public Sub New()
        sName = ""
        arrSectTypeInif = New ArrayList
    End Sub
#End Region
End Class
