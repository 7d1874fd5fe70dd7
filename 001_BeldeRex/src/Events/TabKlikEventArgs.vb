' Describes a mouse click on a tab: the button, the click count, the position and the tab index,
' all fixed at construction and read-only. Both constructors store the position as separate X and
' Y, so they give equal results for equal coordinates. Punt builds a new Point from those two
' fields each time it is read.
Namespace Events
Public Class TabKlikEventArgs
    Inherits System.EventArgs

    Private _knop As System.Windows.Forms.MouseButtons
    Private _kliks As Integer
    Private _x As Integer
    Private _y As Integer
    ''' <summary>
    ''' _ti holds whatever index the raiser passes; nothing here checks it against a tab count.
    ''' </summary>
    Private _ti As Integer

    Public Sub New(ByVal knop As System.Windows.Forms.MouseButtons, ByVal kliks As Integer, ByVal x As Integer, ByVal y As Integer, ByVal ti As Integer)
        _knop = knop
        _kliks = kliks
        _x = x
        _y = y
        _ti = ti
    End Sub

    Public Sub New(ByVal knop As System.Windows.Forms.MouseButtons, ByVal kliks As Integer, ByVal punt As System.Drawing.Point, ByVal ti As Integer)
        _knop = knop
        _kliks = kliks
        _x = punt.X
        _y = punt.Y
        _ti = ti
    End Sub

    Public ReadOnly Property Knop() As System.Windows.Forms.MouseButtons
        Get
            Return _knop
        End Get
    End Property

    Public ReadOnly Property Kliks() As Integer
        Get
            Return _kliks
        End Get
    End Property

    Public ReadOnly Property X() As Integer
        Get
            Return _x
        End Get
    End Property

    Public ReadOnly Property Y() As Integer
        Get
            Return _y
        End Get
    End Property

    Public ReadOnly Property Punt() As System.Drawing.Point
        Get
            Dim pnt As New System.Drawing.Point(_x, _y)
            Return pnt
        End Get
    End Property

    Public ReadOnly Property TabIndex() As Integer
        Get
            Return _ti
        End Get
    End Property
End Class
End Namespace
