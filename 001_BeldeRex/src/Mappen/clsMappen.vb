' Collects every subfolder below Pad, at any depth, on a background thread, and reports start and
' end through Begin and Klaar. Start checks the path on the calling thread, so a missing or
' invalid Pad throws there, before any thread is created. Lezen then runs on the new thread, so
' both events are raised on that thread, not the caller's. Mappen copies the list that Lezen
' builds, so read it after Klaar.
Imports System.IO
Imports System.Threading
Imports BeldeRex.Events

Namespace Mappen
Public Class clsMappen
    Event Begin(ByVal sender As Object, ByVal e As StatusEventArgs)
    Event Klaar(ByVal sender As Object, ByVal e As StatusEventArgs)

    Public Sub New()
    End Sub

    Private _pad As String

    Private _mappen As ArrayList

    Private trd As Thread

    Public ReadOnly Property Mappen() As String()
        Get
            ' With no folders found this returns an empty array.
            Dim retVal(-1) As String
            Dim teller As Integer
            For teller = 0 To _mappen.Count - 1
                ReDim Preserve retVal(teller)
                retVal(teller) = _mappen(teller)
            Next
            Return retVal
        End Get
    End Property

    Public ReadOnly Property ThreadState() As System.Threading.ThreadState
        Get
            Return trd.ThreadState
        End Get
    End Property

    Public Property Pad() As String
        Get
            Return _pad
        End Get
        Set(ByVal value As String)
            _pad = value
        End Set
    End Property

    Public Sub Start()
        Try
            'Controle
            Directory.GetFiles(Pad)
            'De thread
            trd = New Thread(New ThreadStart(AddressOf Me.Lezen))
            trd.Start()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub Lezen()
        'De mappen opschonen
        If _mappen IsNot Nothing Then
            ' The list is emptied before Begin is raised, so during a rerun Mappen shows no stale
            ' folders.
            _mappen.Clear()
        End If
        'Begin
        RaiseEvent Begin(Me, New StatusEventArgs(True))
        Try
            'Inlezen
            _mappen = SubMappen(_pad)
        Catch ex As Exception
            ' A folder that went away after Start leaves no folders; nothing is thrown on this
            ' thread, and Klaar is still raised from Finally.
            _mappen = New ArrayList
        Finally
            'Klaar
            RaiseEvent Klaar(Me, New StatusEventArgs(False))
        End Try
    End Sub

    Private Function SubMappen(ByVal Pad As String) As ArrayList
        Try
            Dim gevonden As New ArrayList
            Dim onderliggend As ArrayList
            ' The For bound below is fixed when the loop starts, so entries appended inside it are
            ' not visited again; each recursive call has already included its own descendants.
            ' With folders A and B under Pad and A\1 under A, the list becomes A, B, A\1 and is
            ' then sorted to A, A\1, B.
            Dim teller, subteller As Integer
            '"Mapparry vullen."
            gevonden.AddRange(Directory.GetDirectories(Pad))
            '"Mapparry nalopen"
            For teller = 0 To gevonden.Count - 1
                Try
                    'Onderliggende mappen inlezen
                    onderliggend = New ArrayList
                    ' A subfolder that cannot be read throws here; the Catch skips its
                    ' descendants, but its own entry stays, and the scan continues.
                    onderliggend.AddRange(SubMappen(gevonden(teller)))
                    'Onderliggende mappen toevoegen
                    For subteller = 0 To onderliggend.Count - 1
                        gevonden.Add(onderliggend(subteller))
                    Next
                Catch ex As Exception
                End Try
            Next
            gevonden.Sort()
            Return gevonden
        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
End Namespace
