''' <summary>
''' Shows the source text of a web page. StartDownload runs Download on a new thread, which fetches
''' the address into a temporary file, reads it back line by line and posts the text and status
''' messages to the form's thread through the captured synchronization context. Captions come from
''' tl and are set again whenever it raises NieuwBestand. Saving writes two HTML comment lines and
''' then the text to a file the user picks.
''' </summary>
Public Class FrmSource

	Public Sub New(ByVal tl As Taal.CLSTaal)
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call
		Me.tl = tl
		ZetTaal()
	End Sub

	Private WithEvents tl As Taal.CLSTaal
	Private url As String
	Public trd As System.Threading.Thread
	' The form's thread, where Download shows what it reads.
	Private venster As System.Threading.SynchronizationContext

	''' <summary>
	''' Runs on the thread started by StartDownload, not on the form's thread, so it hands what it
	''' shows to the form's thread.
	''' </summary>
	Private Sub Download()
		Dim wc As System.Net.WebClient
		Dim tijdelijk As String
		Dim tw As Integer

		venster.Post(Sub(s) lblURL.Text = tl.Waarde("bdld"), Nothing)

		wc = New System.Net.WebClient
		tijdelijk = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache)
		' The name is the current tick count, for example 123456.html, inside the internet cache
		' folder.
		tijdelijk = System.IO.Path.Combine(tijdelijk, Environment.TickCount & ".html")

		tw = FreeFile()

		Try
			wc.DownloadFile(url, tijdelijk)
		Catch ex As Exception
			' An address that cannot be fetched is reported in the label, not on this thread.
			venster.Post(Sub(s) lblURL.Text = tl.Waarde("fout") & ": " & ex.Message, Nothing)
			' Returning here skips reading and deleting, so the text box keeps whatever it showed
			' before.
			Exit Sub
		End Try

		FileOpen(tw, tijdelijk, OpenMode.Input)

		Dim bron As String
		While Not EOF(tw)
			' Every line, the last included, gets CR LF appended, so the text ends with a line
			' break.
			bron &= LineInput(tw) & Chr(13) & Chr(10)
		End While

		FileClose(tw)

		' The file is deleted only after it has been closed and fully read.
		System.IO.File.Delete(tijdelijk)
		venster.Post(Sub(s) txtSource.Text = bron, Nothing)

		venster.Post(Sub(s) lblURL.Text = tl.Waarde("url") & ": " & url, Nothing)
	End Sub

	Public Sub StartDownload()
		' Captured on the calling thread before the worker starts, so StartDownload must be called
		' from the form's thread for Download's posts to reach the form.
		venster = System.Threading.SynchronizationContext.Current
		trd = New System.Threading.Thread(AddressOf Download)
		trd.Start()
	End Sub
	Public Sub StartDownload(ByVal url As String)
		Me.url = url
		StartDownload()
	End Sub
	Private Sub ZetTaal()
		Text = Systeem.prog & " - " & tl.Waarde("bcv")

		tbbOpslaan.ToolTipText = tl.Waarde("knpOpslaan", "%e", "")
		mnOpsl.Text = tl.Waarde("knpOpslaan", "%e", "&")
		ctmKopie.Text = tl.Waarde("kopi", "%e", "&")
	End Sub
	Private Sub tl_NieuwBestand(ByVal sender As Object, ByVal e As System.EventArgs) Handles tl.NieuwBestand
		ZetTaal()
	End Sub

	Private Sub tbOpslaan_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbOpslaan.ButtonClick
		If e.Button Is tbbOpslaan Then OpslaanVenster()
	End Sub
	Private Sub OpslaanVenster()
		Dim opsl As New SaveFileDialog

		opsl.Filter = tl.Waarde("htmld") & " (*.html;*.htm) |*.html;*.htm"
		opsl.Title = tl.Waarde("knpOpslaan", "%e", "")

		If opsl.ShowDialog(Me) = DialogResult.OK Then
			Dim tw As Integer

			tw = FreeFile()

			FileOpen(tw, opsl.FileName, OpenMode.Output)

			' The header records the fetched address next to the text.
			PrintLine(tw, "<!-- " & Systeem.prog & " - " & tl.Waarde("url") & ":" & url & " -->")
			PrintLine(tw, "<!-- " & Date.Now & " -->")
			PrintLine(tw, txtSource.Text)

			FileClose(tw)

			MessageBox.Show(tl.Waarde("hbio"), Systeem.prog, MessageBoxButtons.OK, MessageBoxIcon.Information)
		End If
	End Sub

	Private Sub ctmKopie_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmKopie.Click
		txtSource.Copy()
	End Sub
	Private Sub ctmSource_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmSource.Popup
		' Copy is enabled only while some text is selected.
		If txtSource.SelectionLength = 0 Then
			ctmKopie.Enabled = False
		Else
			ctmKopie.Enabled = True
		End If
	End Sub
	Private Sub mnOpsl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnOpsl.Click
		OpslaanVenster()
	End Sub

End Class
