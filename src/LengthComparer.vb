''' <summary>
''' Sorts values in descending, case-insensitive order.
''' </summary>
Public Class LengthComparer
    Implements IComparer

    Public Function Compare(x As Object, y As Object) As Integer Implements IComparer.Compare
        ' Swapped arguments reverse the order, so "a" versus "B" returns positive.
        Return New CaseInsensitiveComparer().Compare(y, x)
    End Function
End Class
