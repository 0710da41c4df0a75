' Serializable record holding a name, a timestamp and string data.
Imports System.Runtime.Serialization.Formatters.Binary

Namespace ClassGraphics
<Serializable()> Public Class CInitData
    Public sName As String
    Public tDate As DateTime
    Public sData As String
End Class
End Namespace
