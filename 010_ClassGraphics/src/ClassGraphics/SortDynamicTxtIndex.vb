' Orders CDynamicText objects by ascending Index for any sort that takes an IComparer.
Namespace ClassGraphics
Public Class SortDynamicTxtIndex
    Implements IComparer

    Public Function Compare(ByVal obj1 As Object, ByVal obj2 As Object) As Integer Implements System.Collections.IComparer.Compare
        Dim rc As CDynamicText
        Dim rc1 As CDynamicText
        Try
            ' A non-CDynamicText argument makes the cast throw and the exception is rethrown. A
            ' Nothing argument fails later, when Index is read.
            rc = CType(obj1, CDynamicText)
            rc1 = CType(obj2, CDynamicText)
        Catch exp As Exception
            Throw exp
        End Try
        If rc.Index < rc1.Index Then
            Return -1
        End If
        If rc.Index > rc1.Index Then
            Return 1
        End If
        If rc.Index = rc1.Index Then
            Return 0
        End If
    End Function
End Class
End Namespace
