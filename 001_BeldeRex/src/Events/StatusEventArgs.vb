' Carries a single busy flag; clsMappen raises Begin with True and Klaar with False.
Namespace Events
Public Class StatusEventArgs

    Inherits System.EventArgs

    Private _bezig As Boolean

    Public ReadOnly Property Bezig() As Boolean
        Get
            Return _bezig
        End Get
    End Property

    Public Sub New(ByVal bezig As Boolean)
        _bezig = bezig
    End Sub
End Class
End Namespace
