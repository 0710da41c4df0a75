''' <summary>
''' Plain data holders whose names default to empty; two own untyped ArrayLists created on
''' construction, and the third holds a file path and an image.
''' </summary>
Public Class clsSectCompInif
    Public sName As String = ""
    Public arrSectTypeInif As New ArrayList
End Class

Public Class clsSectTypeInif
    Public sName As String = ""
    Public arrSectNameInif As New ArrayList
End Class

Public Class clsSectNameInif
    Public sName As String = ""
    Public sFilePath As String = ""
    Public image As System.Drawing.Image
End Class
