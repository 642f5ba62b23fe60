' The scanner station's activation authority: there is no activation service here, so no station is ever activated.
Public Class ActivationChecker
    Implements IDisposable

    ''' <summary>Never "activated": the gate stays shut.</summary>
    Public Function getStatus() As String
        Return "not activated"
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub
End Class
