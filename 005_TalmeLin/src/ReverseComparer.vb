Public Class ReverseComparer
    Implements IComparer(Of String)

    ' Call the CompareTo() method on the passed in values in reverse
    ' order to toggle between the default ascending sort and descending.
    Public Function Compare(ByVal x As String, ByVal y As String) _
        As Integer Implements System.Collections.Generic.IComparer(Of String).Compare

        ' Throws when y is Nothing; uses culture-sensitive comparison.
        Return y.CompareTo(x)
    End Function
End Class
