''' <summary>
''' Shows the plugins held by a clPluginLader in a list, lets the user start, stop, configure or
''' open the About box of the selected plugin, and change its start mode. Labels come from the tl
''' language object and are set again whenever it raises NieuwBestand. A timer rebuilds the list
''' periodically, passing along the selected index. Each action looks up the plugin by the list
''' index of the first selected item, so list order must match the loader's item order.
''' </summary>
Public Class FrmPlugIns
    Sub New(ByVal tl As BeldeRex.Taal.CLSTaal, ByVal Plugins As clPluginLader)
        MyBase.New()
        InitializeComponent()
        Me.Plugins = Plugins
        ' tl must be assigned before ZetTaal runs, because ZetTaal reads every caption from it.
        Me.tl = tl
        ZetTaal()
    End Sub

    Private WithEvents tl As BeldeRex.Taal.CLSTaal
    Private Plugins As clPluginLader
    Private Sub FrmPlugIns_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        HerlaadCollectie()
        ' The timer keeps the list current while the form is open; see tmHerlaad_Tick.
        tmHerlaad.Start()
    End Sub

    ''' <summary>
    ''' selind is handed to the loader, which builds the items; entries that are not ListViewItems
    ''' are skipped.
    ''' </summary>
    Public Sub HerlaadCollectie(Optional ByVal selind As Integer = 0)
        lvPlugins.Items.Clear()
        Dim t As ArrayList = Plugins.GeefPluginsListViewItems(selind)
        Dim i As Integer = 0
        For i = 0 To t.Count - 1

            If TypeOf t(i) Is ListViewItem Then

                lvPlugins.Items.Add(t(i))

            End If
        Next
        ' After a VB For loop, i is one past the last index, so it stays 0 only when the loader
        ' returned no entries.
        If i = 0 Then
            cbbStartmode.Enabled = False

        End If
    End Sub

    Private Sub ZetTaal()
        Text = tl.Waarde("plins") & "..."
        cmhStartmode.Text = tl.Waarde("sm")
        cmhNaam.Text = tl.Waarde("nm")
        cmhBestand.Text = tl.Waarde("best")
        cmhCopyright.Text = tl.Waarde("copyr")
        knpSluit.Text = tl.Waarde("slt")
        cbbStartmode.Items.Clear()
        Dim i As Integer = cbbStartmode.SelectedIndex
        ' The item order must match the startMode values (handmatig, automatisch, uitgesloten),
        ' since the combo index and StartType are cast to each other directly.
        cbbStartmode.Items.Add(tl.Waarde("ha"))
        cbbStartmode.Items.Add(tl.Waarde("aut"))
        cbbStartmode.Items.Add(tl.Waarde("uit"))
        cbbStartmode.SelectedIndex = i
        mnOver.Text = "&" & tl.Waarde("ov") & "..."
        mnConfig.Text = "&" & tl.Waarde("conf") & "..."
    End Sub

    Private Sub tl_NieuwBestand(ByVal sender As Object, ByVal e As System.EventArgs) Handles tl.NieuwBestand
        ZetTaal()
    End Sub

    Private Sub knpStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles knpStart.Click
        Dim infItem As PluginInformatie = Plugins.GeefItem(lvPlugins.SelectedItems(0).Index)
        infItem.Start(-1)
    End Sub

    Private Sub lvPlugins_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvPlugins.SelectedIndexChanged
        ' SelectedItems(0) throws when nothing is selected, e.g. while the selection is being
        ' cleared; the Catch silently ignores that case.
        Try
            Dim huidigInfItem As PluginInformatie = Plugins.GeefItem(lvPlugins.SelectedItems(0).Index)
            ' Setting the index raises cbbStartmode_SelectedIndexChanged, which writes the same
            ' StartType back to the plugin.
            cbbStartmode.SelectedIndex = huidigInfItem.StartType
            Select Case huidigInfItem.StartType
                Case clPluginLader.startMode.handmatig, clPluginLader.startMode.automatisch
                    If huidigInfItem.Gestart Then
                        knpStart.Enabled = False
                        knpStop.Enabled = True
                    Else
                        knpStart.Enabled = True
                        knpStop.Enabled = False
                    End If
                ' An excluded plugin cannot be started here, but if it is still running it can
                ' still be stopped.
                Case clPluginLader.startMode.uitgesloten
                    knpStart.Enabled = False
                    If huidigInfItem.Gestart Then
                        knpStop.Enabled = True
                    Else
                        knpStop.Enabled = False
                    End If
            End Select
        Catch ex As Exception
            'niks
        End Try
    End Sub

    Private Sub tmHerlaad_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmHerlaad.Tick
        If lvPlugins.SelectedItems.Count = 0 Then
            HerlaadCollectie()
        Else
            ' Passing the current index lets the rebuilt list keep the user's selection across
            ' refreshes.
            HerlaadCollectie(lvPlugins.SelectedItems(0).Index)
        End If
    End Sub

    Private Sub knpStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles knpStop.Click
        Dim huidigInfItem As PluginInformatie = Plugins.GeefItem(lvPlugins.SelectedItems(0).Index)
        huidigInfItem.Stop(False)

    End Sub

    Private Sub cbbStartmode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbbStartmode.SelectedIndexChanged
        If (lvPlugins.SelectedItems.Count <> 0) Then
            Dim huidigInfItem As PluginInformatie = Plugins.GeefItem(lvPlugins.SelectedItems(0).Index)
            ' Example: choosing the third entry gives index 2, which becomes startMode value 2.
            huidigInfItem.StartType = CType(cbbStartmode.SelectedIndex, clPluginLader.startMode)
        End If
    End Sub

    Private Sub FrmPlugIns_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' The loader's save step runs only here, when the form closes, not after each change.
        Plugins.AssembliesOpslaan()
    End Sub

    Private Sub mnConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnConfig.Click
        If (lvPlugins.SelectedItems.Count <> 0) Then
            Plugins.Config(lvPlugins.SelectedItems(0).Index)
        End If
    End Sub

    Private Sub mnOver_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnOver.Click
        If (lvPlugins.SelectedItems.Count <> 0) Then
            Plugins.Over(lvPlugins.SelectedItems(0).Index)
        End If
    End Sub

    Private Sub ctmnItem_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmnItem.Popup
        If (lvPlugins.SelectedItems.Count <> 0) Then
            ' About and Config are offered only for a selected plugin that is not excluded.
            If (Plugins.GeefItem(lvPlugins.SelectedItems(0).Index).StartType = clPluginLader.startMode.uitgesloten) Then
                mnOver.Enabled = False
                mnConfig.Enabled = False
            Else
                mnOver.Enabled = True
                mnConfig.Enabled = True
            End If
        Else
            mnOver.Enabled = False
            mnConfig.Enabled = False
        End If
    End Sub
End Class
