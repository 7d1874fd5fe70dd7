''' <summary>
''' A dialog for plugin settings that keeps the language name passed to its constructor and, on
''' load, sets its title, checkbox caption and cancel button text for "nederlands" or "english" (any
''' letter case); any other language leaves the designer captions unchanged.
''' </summary>
Public Class FrmConfig

    Private tl As String

    Public Sub New(ByVal taal As String)

        InitializeComponent()

        tl = taal

    End Sub

    Private Sub FrmConfig_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Select Case LCase(tl)
            Case "nederlands"
                Text = "Config - BeldeRex Web Links"
                chkSorteer.Text = "Sorteer op het aantal bezoeken."
                knpAnnu.Text = "Annuleren"
            Case "english"
                Text = "Config - BeldeRex Web Links"
                chkSorteer.Text = "Sort on count of visits."
                knpAnnu.Text = "Cancel"
        End Select
    End Sub
End Class
