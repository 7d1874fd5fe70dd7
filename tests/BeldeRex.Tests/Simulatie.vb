Imports System.Reflection

''' <summary>
''' What a user's mouse does, through the controls' own protected On... methods.
''' </summary>
Module Simulatie
    Sub Roep(ByVal doel As Object, ByVal methode As String, ByVal ParamArray args As Object())
        Dim t As Type = doel.GetType()
        Do Until t.GetMethod(methode, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public, Nothing, args.Select(Function(a) a.GetType()).ToArray(), Nothing) IsNot Nothing
            t = t.BaseType
        Loop
        t.GetMethod(methode, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public, Nothing, args.Select(Function(a) a.GetType()).ToArray(), Nothing).Invoke(doel, args)
    End Sub

    Sub KlikKnop(ByVal balk As ToolBar, ByVal knop As ToolBarButton)
        Roep(balk, "OnButtonClick", New ToolBarButtonClickEventArgs(knop))
    End Sub

    ''' <summary>
    ''' The mouse goes down on tab index (or, for -1, right of the last tab on the strip).
    ''' </summary>
    Sub MuisOpTab(ByVal tabs As BeldeRex.Controls.TabControl, ByVal index As Integer, ByVal knop As MouseButtons, Optional ByVal kliks As Integer = 1)
        Dim r As Rectangle = tabs.GetTabRect(index)
        Roep(tabs, "OnMouseDown", New MouseEventArgs(knop, kliks, r.X + r.Width \ 2, r.Y + r.Height \ 2, 0))
    End Sub

    Sub KlikPaneel(ByVal balk As StatusBar, ByVal paneel As StatusBarPanel, ByVal knop As MouseButtons, ByVal kliks As Integer)
        Roep(balk, "OnPanelClick", New StatusBarPanelClickEventArgs(paneel, knop, kliks, 1, 1))
    End Sub

    Sub Popup(ByVal menu As Menu)
        Roep(menu, "OnPopup", EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' The page in the browser control asks for a new window, as a script's window.open does.
    ''' </summary>
    Function NieuwVenster(ByVal axw As AxSHDocVw.AxWebBrowser) As AxSHDocVw.DWebBrowserEvents2_NewWindow2Event
        Dim e As New AxSHDocVw.DWebBrowserEvents2_NewWindow2Event
        Dim handler As [Delegate] = CType(GetType(AxSHDocVw.AxWebBrowser).GetField("NewWindow2Event", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(axw), [Delegate])
        handler.DynamicInvoke(axw, e)
        Return e
    End Function

    ''' <summary>
    ''' The browser control reports how far its load is.
    ''' </summary>
    Sub Voortgang(ByVal axw As AxSHDocVw.AxWebBrowser, ByVal voortgang As Integer, ByVal maximum As Integer)
        Dim handler As [Delegate] = CType(GetType(AxSHDocVw.AxWebBrowser).GetField("ProgressChangeEvent", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(axw), [Delegate])
        handler.DynamicInvoke(axw, New AxSHDocVw.DWebBrowserEvents2_ProgressChangeEvent(voortgang, maximum))
    End Sub
End Module
