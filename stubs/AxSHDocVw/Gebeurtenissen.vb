' Stand-in for the event argument classes of the web browser control (AxSHDocVw): only the
' fields that the program reads and writes.
Namespace AxSHDocVw
    Public Class DWebBrowserEvents2_BeforeNavigate2Event
        Public uRL As String
        Public cancel As Boolean
        Public Sub New(ByVal uRL As String)
            Me.uRL = uRL
        End Sub
    End Class

    Public Class DWebBrowserEvents2_NavigateComplete2Event
    End Class

    ''' <summary>
    ''' Empty here, so a handler gets neither pDisp nor uRL, which the real event carries to tell
    ''' which frame finished; this stub raises it once per page, as it has no frames.
    ''' </summary>
    Public Class DWebBrowserEvents2_DocumentCompleteEvent
    End Class

    Public Class DWebBrowserEvents2_NavigateErrorEvent
        Public pDisp As Object
        Public statusCode As Integer
        Public Sub New(ByVal pDisp As Object, ByVal statusCode As Integer)
            Me.pDisp = pDisp
            Me.statusCode = statusCode
        End Sub
    End Class

    Public Class DWebBrowserEvents2_NewWindow2Event
        Public ppDisp As Object
        Public cancel As Boolean
    End Class

    Public Class DWebBrowserEvents2_ProgressChangeEvent
        Public progress As Integer
        Public progressMax As Integer
        Public Sub New(ByVal progress As Integer, ByVal progressMax As Integer)
            Me.progress = progress
            Me.progressMax = progressMax
        End Sub
    End Class

    Public Class DWebBrowserEvents2_StatusTextChangeEvent
        Public text As String
        Public Sub New(ByVal text As String)
            Me.text = text
        End Sub
    End Class

    Public Class DWebBrowserEvents2_SetSecureLockIconEvent
        Public secureLockIcon As Integer
        Public Sub New(ByVal secureLockIcon As Integer)
            Me.secureLockIcon = secureLockIcon
        End Sub
    End Class

    Public Class DWebBrowserEvents2_CommandStateChangeEvent
        Public command As Integer
        Public enable As Boolean
        Public Sub New(ByVal command As Integer, ByVal enable As Boolean)
            Me.command = command
            Me.enable = enable
        End Sub
    End Class

    Public Class DWebBrowserEvents2_WindowClosingEvent
    End Class

    ''' <summary>
    ''' The loaded page as the program reads it late-bound: title, location.href,
    ''' documentElement.innerHTML and domain.
    ''' </summary>
    Public Class Document
        Public Property title As String = ""
        Public Property location As New Locatie
        Public Property documentElement As New Element
        Public Property domain As String = ""
    End Class

    Public Class Locatie
        Public Property href As String = ""
    End Class

    Public Class Element
        Public Property innerHTML As String = ""
    End Class
End Namespace
