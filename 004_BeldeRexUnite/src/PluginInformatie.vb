Imports BeldeRex.Unite.Plugin
Imports System.Reflection
''' <summary>
''' Finds plugin DLLs in the plugins folder beside the executable and keeps one PluginInformatie for
''' each IPlugin type. Their OpenURL requests are passed on as NieuweUrl.
''' </summary>
Public Class clPluginLader
    Public Event NieuweUrl(ByVal sender As Object, ByVal e As OpenURLEventArgs)
    ''' <summary>
    ''' The start types of PluginInformatie.StartType, in the order of the start-mode combo.
    ''' </summary>
    Public Enum startMode
        handmatig
        automatisch
        uitgesloten
    End Enum
    WithEvents tl As BeldeRex.Taal.CLSTaal
    Dim Plugins As New System.Collections.ArrayList
    ''' <summary>
    ''' Plugins are loaded here but none are started until ActiveerPlugins runs.
    ''' </summary>
    Public Sub New(ByVal tl As BeldeRex.Taal.CLSTaal)
        Me.tl = tl
        LaadPlugins()
    End Sub
    Public Sub LaadPlugins()
        Try
            Dim plpad As String = AppPad()
            If IO.Directory.Exists(plpad & "\plugins") Then
                Dim Bestanden() As String = IO.Directory.GetFiles(plpad & "\plugins", "*.dll")
                Dim a As Integer, t As Type, ass As Assembly
                For a = 0 To Bestanden.Length - 1
                    ' Every type in every DLL is created once just to test for IPlugin. Types
                    ' without a usable parameterless constructor throw and are skipped, and so is a
                    ' DLL that cannot be loaded or listed; the next DLL is still scanned.
                    Try
                        ass = Assembly.LoadFile(Bestanden(a))
                        For Each t In ass.GetTypes
                            Try
                                Dim cplugin As Object = Activator.CreateInstance(t)
                                If TypeOf cplugin Is IPlugin Then
                                    Dim P As New PluginInformatie
                                    AddHandler P.handleEvent, AddressOf URLEvent
                                    P.Object = cplugin
                                    P.Bestand = Bestanden(a)
                                    ' The assembly full name and the class name together are the key
                                    ' matched against lines in plugins.renvobex.
                                    P.Assembly = ass.FullName
                                    P.ClassName = t.Name
                                    Plugins.Add(P)
                                End If
                            Catch ex As Exception
                            End Try
                        Next
                    Catch ex As Exception
                    End Try
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' plugins.renvobex is resolved against the current directory. Each line reads
    ''' "assembly;class;start type". Lines with fewer than three fields, or a non-numeric start
    ''' type, are skipped. Plugins without a matching line are never started.
    ''' </summary>
    Public Sub ActiveerPlugins()
        If IO.File.Exists("plugins.renvobex") Then
            Dim nr As Integer = FreeFile()
            Try
                FileOpen(nr, "plugins.renvobex", OpenMode.Input, OpenAccess.Default, OpenShare.Default)
                While Not EOF(nr)
                    Dim l As String = LineInput(nr)
                    For i As Integer = 0 To Plugins.Count - 1
                        If TypeOf Plugins.Item(i) Is PluginInformatie Then
                            Dim p As PluginInformatie = Plugins.Item(i)
                            Dim it() As String = Split(l, ";")
                            Dim t As Integer
                            Try
                                t = it(2)
                                If it(0) = p.Assembly AndAlso it(1) = p.ClassName Then
                                    p.Start(t)
                                End If
                            Catch ex As Exception
                            End Try
                        End If
                    Next
                End While
            Finally
                ' Runs even when reading throws. The exception still leaves this method
                ' afterwards.
                FileClose(nr)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Overwrites plugins.renvobex with one "assembly;class;start type" line per loaded plugin, in
    ''' the format ActiveerPlugins reads.
    ''' </summary>
    Public Sub AssembliesOpslaan()
        Dim nr As Integer = FreeFile()
        FileOpen(nr, "plugins.renvobex", OpenMode.Output, OpenAccess.Default, OpenShare.Default)
        For i As Integer = 0 To Plugins.Count - 1
            If TypeOf Plugins.Item(i) Is PluginInformatie Then
                Dim p As PluginInformatie = Plugins.Item(i)
                PrintLine(nr, p.Assembly & ";" & p.ClassName & ";" & CStr(p.StartType))
            End If
        Next
        FileClose(nr)
    End Sub
    Private Sub URLEvent(ByVal sender As Object, ByVal e As OpenURLEventArgs)
        RaiseEvent NieuweUrl(sender, e)
    End Sub
    Public Function GeefPluginsArrayList() As System.Collections.ArrayList
        Try
            Return Plugins
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Image 1 marks a started plugin and 0 a stopped one. Start type uitgesloten overrides both
    ''' with image 2. After an error a message is shown and Nothing is returned.
    ''' </summary>
    Public Function GeefPluginsListViewItems(Optional ByVal selind As Integer = -1) As System.Collections.ArrayList
        Dim lvilst As New System.Collections.ArrayList
        Try
            For i As Integer = 0 To Plugins.Count - 1
                If TypeOf Plugins.Item(i) Is PluginInformatie Then
                    Dim p As PluginInformatie = Plugins.Item(i)
                    Dim lvi As New ListViewItem
                    lvi.Text = p.Naam
                    If p.Gestart Then
                        lvi.ImageIndex = 1
                    Else
                        lvi.ImageIndex = 0
                    End If
                    Select Case p.StartType
                        Case startMode.handmatig
                            lvi.SubItems.Add(tl.Waarde("ha"))
                        Case startMode.automatisch
                            lvi.SubItems.Add(tl.Waarde("aut"))
                        Case startMode.uitgesloten
                            lvi.SubItems.Add(tl.Waarde("uit"))
                            lvi.ImageIndex = 2
                    End Select
                    lvi.SubItems.Add(p.Bestand)
                    lvi.SubItems.Add(p.Copyrights)
                    ' selind is a position in Plugins. The default of -1 selects nothing.
                    If i = selind Then
                        lvi.Selected = True
                    End If
                    lvilst.Add(lvi)
                End If
            Next
            Return lvilst
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Function
    Public Sub OntlaadPlugin(ByVal Plugin As PluginInformatie)
        ' The object reference is dropped only if the plugin still reports itself started after
        ' Stop. The loaded assembly stays in the application domain after removal.
        Plugin.Stop(False)
        If Plugin.Gestart Then
            Plugin.Object = Nothing
        End If
        Plugins.Remove(Plugin)
    End Sub
    ''' <summary>
    ''' Returns Nothing for an index out of range or for an entry that is not a PluginInformatie.
    ''' </summary>
    Public Function GeefItem(ByVal index As Integer) As PluginInformatie
        Try
            Dim o As Object = Plugins.Item(index)
            If TypeOf o Is PluginInformatie Then
                Return CType(o, PluginInformatie)
            End If
        Catch ex As Exception
        End Try
    End Function
    Public Sub ZetTaal(ByVal taal As String)
        For l As Integer = 0 To Plugins.Count - 1
            If TypeOf Plugins.Item(l) Is PluginInformatie Then
                Dim p As PluginInformatie = Plugins.Item(l)
                p.ZetTaal(taal)
            End If
        Next
    End Sub
    Public Sub Config(ByVal index As Integer)
        If TypeOf Plugins.Item(index) Is PluginInformatie Then
            Dim p As PluginInformatie = Plugins.Item(index)
            p.Object.Config(Systeem.taal)
        End If
    End Sub
    Public Sub Config(ByVal plugin As PluginInformatie)
        Dim p As IPlugin = plugin.Object
        p.Config(Systeem.taal)
    End Sub
    Public Sub Over(ByVal index As Integer)
        If TypeOf Plugins.Item(index) Is PluginInformatie Then
            Dim p As PluginInformatie = Plugins.Item(index)
            p.Object.About()
        End If
    End Sub
    Public Sub Over(ByVal plugin As PluginInformatie)
        Dim p As IPlugin = plugin.Object
        p.About()
    End Sub
    Public ReadOnly Property AantalPlugins() As Integer
        Get
            Return Plugins.Count
        End Get
    End Property
    ''' <summary>
    ''' When the language object loads a new file, every plugin receives the current language.
    ''' </summary>
    Private Sub tl_NieuwBestand(ByVal sender As Object, ByVal e As System.EventArgs) Handles tl.NieuwBestand
        ZetTaal(tl.Huidig)
    End Sub
End Class
''' <summary>
''' Wraps one plugin instance with its source file, assembly name, class name and start type.
''' </summary>
Public Class PluginInformatie
    Public Delegate Sub URLEventHandler(ByVal sender As Object, ByVal e As OpenURLEventArgs)
    Public Event handleEvent As URLEventHandler
    Public WithEvents [Object] As BeldeRex.Unite.Plugin.IPlugin
    Dim _best, _assembly, _cn As String
    Dim _st As Integer
    ''' <summary>
    ''' Start type automatisch starts the plugin on activation. Uitgesloten stops a started plugin
    ''' as soon as it is set and keeps Start from starting it.
    ''' </summary>
    Public Property StartType() As Integer
        Get
            Return _st
        End Get
        Set(ByVal Value As Integer)
            _st = Value
            If Value = clPluginLader.startMode.uitgesloten AndAlso Gestart Then
                [Stop](False)
            End If
        End Set
    End Property
    Public Property ClassName() As String
        Get
            Return _cn
        End Get
        Set(ByVal Value As String)
            _cn = Value
        End Set
    End Property
    Public Property Bestand() As String
        Get
            Return _best
        End Get
        Set(ByVal Value As String)
            _best = Value
        End Set
    End Property
    Protected Friend Property Assembly() As String
        Get
            Return _assembly
        End Get
        Set(ByVal Value As String)
            _assembly = Value
        End Set
    End Property
    ''' <summary>
    ''' These members read through Object, so they need it to be set.
    ''' </summary>
    Public ReadOnly Property Gestart() As Boolean
        Get
            Return [Object].IsStarted
        End Get
    End Property
    Public ReadOnly Property Copyrights() As String
        Get
            Return [Object].Copyrights
        End Get
    End Property
    Public ReadOnly Property Naam() As String
        Get
            Return [Object].Naam
        End Get
    End Property
    Public ReadOnly Property AantalMenuItems() As Integer
        Get
            Return MenuItems.MenuItems.Count
        End Get
    End Property
    Public ReadOnly Property MenuItems() As System.Windows.Forms.MenuItem
        Get
            Return [Object].MenuItems
        End Get
    End Property
    ''' <summary>
    ''' When ST is given it is stored first, which stops the plugin for uitgesloten, and the plugin
    ''' is started only for automatisch. Without ST, the plugin starts unless it is uitgesloten.
    ''' The language is applied in every case.
    ''' </summary>
    Public Sub Start(Optional ByVal ST As Integer = -1)
        If ST <> -1 Then
            StartType = ST
            If ST = clPluginLader.startMode.automatisch Then
                [Object].Start()
            End If
        ElseIf StartType <> clPluginLader.startMode.uitgesloten Then
            [Object].Start()
        End If
        ZetTaal(Systeem.taal)
    End Sub
    Public Sub ZetTaal(ByVal taal As String)
        [Object].SetLanguage(taal)
    End Sub
    Public Sub [Stop](Optional ByVal stil As Boolean = False)
        [Object].Stop(stil)
    End Sub
    ''' <summary>
    ''' The event is raised again with this wrapper as sender, so listeners can tell which plugin
    ''' asked for the URL.
    ''' </summary>
    Private Sub Object_OpenURL(ByVal sender As Object, ByVal e As BeldeRex.Unite.Plugin.OpenURLEventArgs) Handles [Object].OpenURL
        RaiseEvent handleEvent(Me, e)
    End Sub
End Class
