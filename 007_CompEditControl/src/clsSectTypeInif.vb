' Pairs a name with an untyped list that the constructor creates empty, so callers can add items
' without a null check.
#Region "Imports statements"

Imports System
Imports System.Collections
Imports ClassGraphics
Imports System.Math

#End Region

Public Class clsSectTypeInif
#Region "DeclVar"
    Public sName As String
    Public arrSectNameInif As ArrayList
#End Region

#Region "Const&Distr"

    Public Sub New()
        sName = ""
        arrSectNameInif = New ArrayList
    End Sub
#End Region
End Class
