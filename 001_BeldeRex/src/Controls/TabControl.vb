Imports BeldeRex.Events

Namespace Controls
    ''' <summary>
    ''' A TabControl that remembers the tab the mouse last went down on (FocusedTab), which tabs are
    ''' fixed (FocusedTabVast), and reports clicks on tabs (TabKlik) and every change in the number
    ''' of tabs (AantalTabsWijzigd).
    ''' </summary>
    Public Class TabControl
        Inherits System.Windows.Forms.TabControl

        Public Event TabKlik(ByVal sender As Object, ByVal e As TabKlikEventArgs)
        Public Event AantalTabsWijzigd(ByVal sender As Object, ByVal e As AantalEventArgs)

        Private _focus As TabPage
        Private _vast As New List(Of TabPage)

        ''' <summary>
        ''' The tab the mouse last went down on; the selected tab until then, or once that tab is
        ''' gone.
        ''' </summary>
        <System.ComponentModel.Browsable(False)> _
        Public ReadOnly Property FocusedTab() As TabPage
            Get
                If _focus Is Nothing OrElse Not TabPages.Contains(_focus) Then Return SelectedTab
                Return _focus
            End Get
        End Property

        <System.ComponentModel.Browsable(False)> _
        Public Property FocusedTabVast() As Boolean
            Get
                Return _vast.Contains(FocusedTab)
            End Get
            Set(ByVal value As Boolean)
                _vast.Remove(FocusedTab)
                If value Then _vast.Add(FocusedTab)
            End Set
        End Property

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            Dim index As Integer = -1
            For i As Integer = 0 To TabCount - 1
                If GetTabRect(i).Contains(e.Location) Then index = i
            Next
            If index >= 0 Then _focus = TabPages(index)
            MyBase.OnMouseDown(e)
            If index >= 0 Then RaiseEvent TabKlik(Me, New TabKlikEventArgs(e.Button, e.Clicks, e.Location, index))
        End Sub

        Protected Overrides Sub OnControlAdded(ByVal e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            RaiseEvent AantalTabsWijzigd(Me, New AantalEventArgs(TabPages.Count))
        End Sub

        Protected Overrides Sub OnControlRemoved(ByVal e As ControlEventArgs)
            MyBase.OnControlRemoved(e)
            _vast.Remove(e.Control)
            RaiseEvent AantalTabsWijzigd(Me, New AantalEventArgs(TabPages.Count))
        End Sub
    End Class
End Namespace
