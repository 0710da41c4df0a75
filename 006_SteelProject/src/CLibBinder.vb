'Binds the types that a library file (.CLIB, .SLIB) or a slab model file may hold: the program's
'own classes, the ArrayLists and Hashtables that carry them and the plain values in their fields.
'A formatter that reads such a file takes this binder, so a file naming any other type is not read.
'008 compiles this file too.
Public Class CLibBinder
    Inherits System.Runtime.Serialization.SerializationBinder

    Private Shared ReadOnly sOwnAssemblies() As String = {"ClassGraphics", "CompEditControl", "SteelProject", "BoardProject"}
    Private Shared ReadOnly FileTypes() As Type = {GetType(ArrayList), GetType(Hashtable), GetType(String), GetType(Date), GetType(Color), GetType(PointF)}

    Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
        Dim t As Type = Type.GetType(typeName & ", " & assemblyName)
        If t Is Nothing OrElse Not blnFileType(t) Then Throw New System.Runtime.Serialization.SerializationException("文件中有不能读取的类型: " & typeName)
        Return t
    End Function

    Private Shared Function blnFileType(ByVal t As Type) As Boolean
        If t.IsArray Then Return blnFileType(t.GetElementType())
        If t.IsPrimitive OrElse t.IsEnum Then Return True
        If Array.IndexOf(sOwnAssemblies, t.Assembly.GetName().Name) >= 0 Then Return True
        Return Array.IndexOf(FileTypes, t) >= 0
    End Function
End Class
