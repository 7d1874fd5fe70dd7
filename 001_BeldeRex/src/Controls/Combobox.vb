' Extends a combo box with type-ahead completion from its own items, loading and saving those
' items as lines of a text file, and clipboard helpers. Completion runs in OnTextChanged and is
' governed by _AutoComplete. Delete, Backspace and losing focus switch it off; any other key
' switches it back on. Bestand, BestandOpenen and BestandOpslaan share the file name in _best,
' which the parameterless overloads reuse.
Imports System.Windows.Forms

Namespace Controls
Public Class Combobox

    Public Sub New()
        MyBase.New()

        'Deze aanroep is vereist door de Windows Form-ontwerper.
        InitializeComponent()

    End Sub

    Dim _AutoComplete As Boolean = True
    Dim _best As String = ""
    Dim _ziurl As Boolean = False

    <System.ComponentModel.Category("Bestanden")> _
    <System.ComponentModel.DefaultValue("")> _
    <System.ComponentModel.Description("Geef aan welk bestand je wilt gebruiken")> _
    Property Bestand() As String
        Get
            Return _best
        End Get
        Set(ByVal value As String)
            If value = "" Then
                _best = ""
            Else
                _best = value
                BestandOpenen(value)
            End If
        End Set
    End Property

    <System.ComponentModel.Category("Behavior")> _
    <System.ComponentModel.DefaultValue(False)> _
    <System.ComponentModel.Description("Zoek in de URLs die in de auto-aanvullen staan.")> _
    Public Property ZoekInUrls() As Boolean
        Get
            Return _ziurl
        End Get
        Set(ByVal value As Boolean)
            _ziurl = value
        End Set
    End Property

    <System.ComponentModel.Category("Behavior")> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Description("Kan er naar de control geplakt worden.")> _
    Public ReadOnly Property KanPlakken() As Boolean
        Get
            ' With no data object the ?. yields Nothing, which equals "" in VB, so the result is
            ' False, the same as for empty text.
            Dim iets As String = Clipboard.GetDataObject?.GetData(DataFormats.Text, False)
            If iets = "" Then Return False
            Return True
        End Get
    End Property

    Protected Overrides Sub OnKeyDown(ByVal e As System.Windows.Forms.KeyEventArgs)
        ' True for every key except Delete and Backspace, so deleting text does not immediately
        ' complete it again.
        _AutoComplete = Not (e.KeyCode = Keys.Delete) And Not (e.KeyCode = Keys.Back)
        MyBase.OnKeyDown(e)
    End Sub

    Private Function checkURL(ByVal url As String) As String
        Dim prot As String = LCase(Strings.Left(url, 6))
        Select Case prot
            Case "http:/", "https:", "file:/", "ftp://"
                Return url
            Case Else
                Return "http://" & url
        End Select
    End Function

    Protected Overrides Sub OnTextChanged(ByVal e As System.EventArgs)
        Try
            Dim frm As Form = Me.FindForm()
            If _AutoComplete Then
                Dim i As Integer
                Dim hp As String = Me.Text
                If _ziurl Then
                    hp = checkURL(hp)
                End If
                i = Me.FindString(hp)
                If i >= 0 And frm.ActiveControl Is Me Then
                    ' Setting SelectedIndex changes Text and re-enters this method; the flag stops
                    ' that nested call from completing again.
                    _AutoComplete = False
                    Me.SelectedIndex = i
                    _AutoComplete = True
                    ' Highlights the completed tail from the end of the typed text, so the next
                    ' keystroke replaces it.
                    Me.Select(hp.Length, Me.Text.Length)
                End If
            End If
            MyBase.OnTextChanged(e)
        Catch ex As Exception
            'onthoud
        End Try
    End Sub

    Private Sub Combobox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LostFocus
        _AutoComplete = False
    End Sub

    Sub BestandOpenen(ByVal Best As String)
        If _best <> Best Then
            _best = Best
        End If
        Try
            ' The items are cleared first, so a file that fails to open leaves the list empty, and
            ' a failure while reading keeps the lines read so far.
            Me.Items.Clear()
            FileOpen(1, Best, OpenMode.Input)
            Me.SelectedIndex = -1
            Do Until EOF(1)
                Me.Items.Add(LineInput(1))
            Loop
        Catch
            'Onthoud.
        End Try
        ' Runs outside the Try, so file number 1 is closed on success and failure alike.
        FileClose(1)
    End Sub

    Sub BestandOpenen()
        BestandOpenen(_best)
    End Sub

    Sub BestandOpslaan(ByVal Best As String)
        If _best <> Best Then
            _best = Best
        End If
        Dim i As Integer
        Try
            Dim tel As Integer = Me.Items.Count - 1
            FileOpen(1, Best, OpenMode.Output)
            For i = 0 To tel
                ' Writes one line per item, using its display text, so BestandOpenen reads the
                ' same list back.
                PrintLine(1, Me.GetItemText(Me.Items.Item(i)))
            Next
        Catch
            'Onthoud.
        End Try
        FileClose(1)
    End Sub

    Sub BestandOpslaan()
        BestandOpslaan(_best)
    End Sub

    Sub Knippen()
        Clipboard.SetDataObject(Me.SelectedText)
        Me.SelectedText = ""
    End Sub

    Sub Plakken()
        Dim pl As String = Clipboard.GetDataObject?.GetData(DataFormats.Text, False)
        Me.SelectedText = pl
    End Sub

    Sub Kopiëren()
        Clipboard.SetDataObject(Me.SelectedText)
    End Sub

    Function Controleer(ByVal item As String) As Boolean
        ' The search ignores case, so "Abc" counts as present when "abc" is listed; True means
        ' nothing was added.
        If Me.FindStringExact(item) = -1 Then
            Me.Items.Add(item)
            Return False
        End If
        Return True
    End Function

    Protected Overrides Sub RefreshItem(ByVal index As Integer)
        MyBase.RefreshItem(index)
    End Sub

    Protected Overrides Sub SetItemsCore(ByVal items As System.Collections.IList)
        MyBase.SetItemsCore(items)
    End Sub
End Class
End Namespace
