''' <summary>
''' Shows a coloured message bar whose text, colours and close icon are set through zetInfo;
''' clicking the icon or middle-clicking the text hides it.
''' </summary>
Public Class ucInfoBalk

#Region "Events"
    Private Sub pcbInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbInfo.Click
        Me.Visible = False
    End Sub

    Private Sub lblInfo_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblInfo.MouseDown
        ' Only the middle button hides the bar; left and right clicks on the text do nothing.
        If e.Button = MouseButtons.Middle Then
            Me.Visible = False
        End If
    End Sub
#End Region

#Region "Methods"
    ''' <summary>
    ''' Visible is left unchanged here, so a bar hidden by a click stays hidden until the caller
    ''' shows it.
    ''' </summary>
    Public Sub zetInfo(ByVal info As String, ByVal tekstkleur As Color, ByVal achtergrond As Color, Optional ByVal Sluitknop As Boolean = True)
        Me.lblInfo.Text = info
        Me.lblInfo.ForeColor = tekstkleur
        Me.BackColor = achtergrond
        ' The close icon is shown or hidden on every call.
        If Sluitknop = False Then
            Me.pcbInfo.Visible = False
        Else
            Me.pcbInfo.Visible = True
        End If
    End Sub
#End Region

End Class
