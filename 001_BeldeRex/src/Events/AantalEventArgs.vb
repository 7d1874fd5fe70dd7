' Carries one integer, the new count, from the raiser to handlers, fixed when constructed.
Namespace Events
Public Class AantalEventArgs
    Inherits System.EventArgs

    Private _na As Integer

    Public Sub New(ByVal na As Integer)
        _na = na
    End Sub

    Public ReadOnly Property NieuwAantal() As Integer
        Get
            Return _na
        End Get
    End Property
End Class
End Namespace
