Namespace Controls
Partial Class Combobox
    Inherits System.Windows.Forms.ComboBox

#Region " Windows Form-ontwerpfunctie "

    'Designer vereist voor Windows-besturingselementen.
    Private components As System.ComponentModel.IContainer

    'UserControl overschrijft de dispose-methode om de lijst met onderdelen op te schonen.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Vereist door de Windows Form-ontwerper
    'Kan worden gewijzigd met behulp van de Windows Form-ontwerper.
    'Gebruik de code-editor niet om deze te wijzigen.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        '
        'Combobox
        '
        components = New System.ComponentModel.Container

    End Sub

#End Region

End Class
End Namespace
