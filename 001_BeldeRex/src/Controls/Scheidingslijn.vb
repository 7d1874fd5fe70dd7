' Panel that draws a separator line: horizontal, with an optional title at its left, or vertical,
' without one. Every property setter refreshes the panel. The Paint handler first syncs an
' internal Label (text, colour, position) and then draws the line after it, so a horizontal line
' starts past the label's width. The line is either a two-tone dark and light pair or a single
' active-border line, chosen by the XP mode and, in automatic mode, by the OS version. The title
' can come from a language object: setting TaalWaarde or Taal, or that object's NieuwBestand
' event, looks up the key and writes Titel.
Namespace Controls
#Region "Scheidingslijn"

    ''' <summary>
    ''' Dit paneel kan gebruikt worden als scheidingslijn, in verschillende uitvoeringen
    ''' </summary>
    Public Class Scheidingslijn
        Inherits System.Windows.Forms.Panel

#Region "XPModus"
        ''' <summary>
        ''' Het te gebruiken XP-stijl
        ''' </summary>
        Public Enum XPStijl
            Nooit
            Automatisch
            Altijd
        End Enum

        ''' <summary>
        ''' Zet het XP-model van de lijn
        ''' </summary>
        ''' <param name="modus">De lijn kan nimmer/automatisch/altijd in XP-style getekend worden</param>
        Public Sub XPModus(ByVal modus As XPStijl)
            ' Unlike the WindowsXPModus property, Altijd and Automatisch also set the title colour
            ' to ActiveCaption, which enables the label. Nooit keeps the current colour.
            Select Case modus
                Case XPStijl.Altijd, XPStijl.Automatisch
                    Me.Kleur = Drawing.SystemColors.ActiveCaption
                    Me._xp = modus
                Case XPStijl.Nooit
                    Me._xp = modus
            End Select
            Me.Refresh()
        End Sub

#End Region

#Region "Plaatsing"
        ''' <summary>
        ''' Het alignement van de lijn        
        ''' </summary>
        Public Enum plaatsing
            horizontaal
            verticaal
        End Enum
#End Region

#Region "Eigenschappen"

        ''' <summary>
        ''' De kleur van de tekst van de lijn
        ''' </summary>
        ''' <value>kleur</value>
        <System.ComponentModel.DefaultValue(GetType(System.Drawing.Color), "Control"), _
        System.ComponentModel.Category("Uiterlijk"), _
        System.ComponentModel.Description("De kleur van de tekst")> _
        Public Property Kleur() As System.Drawing.Color
            Get
                Return Me._tc
            End Get
            Set(ByVal value As System.Drawing.Color)
                Me._tc = value
                ' The Control colour means no chosen colour, so the label is disabled and shows
                ' system-drawn disabled text rather than this colour.
                If Object.Equals(value, System.Drawing.SystemColors.Control) Then
                    Me.lbl.Enabled = False
                Else
                    Me.lbl.Enabled = True
                End If
                Me.Refresh()
            End Set
        End Property
        ''' <summary>
        ''' Matches Kleur's DefaultValue; the constructor disables the label to agree with it.
        ''' </summary>
        Private _tc As System.Drawing.Color = System.Drawing.SystemColors.Control

        ''' <summary>
        ''' De titel van de lijn
        ''' </summary>
        ''' <value>titel</value>
        <System.ComponentModel.Category("Uiterlijk"), _
        System.ComponentModel.Description("De titel van de lijn")> _
        Public Property Titel() As String
            Get
                Return Me._titel
            End Get
            Set(ByVal value As String)
                Me._titel = value
                Me.Refresh()
            End Set
        End Property
        ''' <summary>
        ''' Unset until assigned; titelAanpassen copies it into the label on each paint.
        ''' </summary>
        Private _titel As String

        ''' <summary>
        ''' De plaats van de lijn
        ''' </summary>
        ''' <value>verticaal of horizontaal</value>
        <System.ComponentModel.Description("De plaatsing van de lijn"), _
            System.ComponentModel.Category("Uiterlijk"), _
            System.ComponentModel.DefaultValue(GetType(plaatsing), "horizontaal")> _
        Public Property Plaats() As plaatsing
            Get
                Return Me._plaats
            End Get
            Set(ByVal value As plaatsing)
                Me._plaats = value
                Me.Refresh()
            End Set
        End Property
        Private _plaats As plaatsing = plaatsing.horizontaal

        ''' <summary>
        ''' De witruimte tot de omliggende componenten
        ''' </summary>
        ''' <value>in pixels</value>
        <System.ComponentModel.Description("De witruimte van de lijn"), _
            System.ComponentModel.Category("Uiterlijk"), _
            System.ComponentModel.DefaultValue(5)> _
        Public Property Witruimte() As Integer
            Get
                Return Me._witruimte
            End Get
            Set(ByVal value As Integer)
                Me._witruimte = value
                Me.Refresh()
            End Set
        End Property
        ''' <summary>
        ''' Used at both ends of a line and as the label's left offset.
        ''' </summary>
        Private _witruimte As Integer = 5

        ''' <summary>
        ''' De kleur van de lijn
        ''' </summary>
        ''' <value>Niet Zichtbaar/Zichtbaar onder Windowsversies lager dan XP</value>
        <System.ComponentModel.Description("De kleur van de lijn"), _
            System.ComponentModel.Category("Uiterlijk"), _
            System.ComponentModel.DefaultValue(GetType(XPStijl), "Automatisch")> _
        Public Property WindowsXPModus() As XPStijl
            Get
                Return Me._xp
            End Get
            Set(ByVal value As XPStijl)
                Me._xp = value
                Me.Refresh()
            End Set
        End Property
        ''' <summary>
        ''' Read by TekenLijn on every paint; the default, Automatisch, picks the style from the OS
        ''' version.
        ''' </summary>
        Private _xp As XPStijl = XPStijl.Automatisch

#Region "Taal"
        ''' <summary>
        ''' De taal
        ''' </summary>
        <System.ComponentModel.Browsable(False)> _
        Public WriteOnly Property Taal() As BeldeRex.Taal.CLSTaal
            Set(ByVal value As BeldeRex.Taal.CLSTaal)
                Me._ct = value
                Me.ZetTaal()
            End Set
        End Property

        ''' <summary>
        ''' De waarde in de taalpakketten
        ''' </summary>
        <System.ComponentModel.Category("Taal"), _
            System.ComponentModel.Description("De aangekoppelde waarde uit een taalbestand")> _
        Public Property TaalWaarde() As String
            Get
                Return Me._tlw
            End Get
            Set(ByVal value As String)
                ' Clears the title first, so with no language object yet, or an empty key, the
                ' title stays blank.
                Me._tlw = value
                Me.Titel = ""
                If Not Me._ct Is Nothing Then
                    Me.ZetTaal()
                End If
            End Set
        End Property
        Private _tlw As String

        Private WithEvents _ct As BeldeRex.Taal.CLSTaal
        ''' <summary>
        ''' A newly loaded language file re-reads the title for the same key.
        ''' </summary>
        Private Sub _ct_NieuwBestand(ByVal sender As Object, ByVal e As System.EventArgs) Handles _ct.NieuwBestand
            Me.ZetTaal()
        End Sub

        ''' <summary>
        ''' An empty or unset key leaves the title unchanged; otherwise a language object must
        ''' already be assigned.
        ''' </summary>
        Private Sub ZetTaal()
            If Me._tlw <> "" Then
                Me.Titel = Me._ct.Waarde(Me._tlw)
            End If
        End Sub
#End Region
#End Region

#Region "Variabelen"
        ''' <summary>
        ''' Child label that shows the title. Its width pushes the start of a horizontal line to the
        ''' right.
        ''' </summary>
        Private lbl As System.Windows.Forms.Label = New Label
#End Region

#Region "Methodes"

        ''' <summary>
        ''' The dark line starts after the margin plus the label width and stops one margin before
        ''' the right edge: width 200, margin 5 and label 40 give x from 45 to 45 + 200 - 10 - 40 =
        ''' 195. The light line lies one pixel below.
        ''' </summary>
        Private Sub TekenLijn(ByVal g As System.Drawing.Graphics, ByVal beginPunt As System.Drawing.PointF, ByVal lengte As Single)
            Dim donkerpen As New System.Drawing.Pen(System.Drawing.SystemColors.ControlDark, 1)
            Dim lichtpen As New System.Drawing.Pen(System.Drawing.SystemColors.ControlLightLight, 1)
            Dim actiepen As New System.Drawing.Pen(System.Drawing.SystemColors.ActiveBorder, 1)
            Dim startLicht, eindDonker, eindLicht As System.Drawing.PointF

            beginPunt.X += Me.Witruimte + Me.lbl.Width
            eindDonker = New System.Drawing.PointF(beginPunt.X + lengte - (Me.Witruimte * 2) - Me.lbl.Width, beginPunt.Y)
            startLicht = New System.Drawing.PointF(beginPunt.X, beginPunt.Y + 1)
            eindLicht = New System.Drawing.PointF(eindDonker.X, eindDonker.Y + 1)

            Select Case Me._xp
                Case XPStijl.Nooit
                    g.DrawLine(donkerpen, beginPunt, eindDonker)
                    g.DrawLine(lichtpen, startLicht, eindLicht)
                Case XPStijl.Altijd
                    g.DrawLine(actiepen, beginPunt, eindDonker)
                Case Else
                    Dim versie As String
                    ' Compares "major.minor" as a number against 5.0.
                    versie = System.Environment.OSVersion.Version.Major & "." & System.Environment.OSVersion.Version.Minor
                    ' Version 5.1 gives 5.1 > 5.0 and a single line; 5.0 gives the two-tone pair.
                    If Val(versie) > 5.0 Then
                        g.DrawLine(actiepen, beginPunt, eindDonker)
                    Else
                        g.DrawLine(donkerpen, beginPunt, eindDonker)
                        g.DrawLine(lichtpen, startLicht, eindLicht)
                    End If
            End Select
            donkerpen.Dispose()
            lichtpen.Dispose()
            actiepen.Dispose()

        End Sub

        ''' <summary>
        ''' Vertical lines are always two-tone, whatever the XP mode, with the light line one pixel
        ''' to the right.
        ''' </summary>
        Private Sub TekenLijn(ByVal g As System.Drawing.Graphics, ByVal beginPunt As System.Drawing.PointF, ByVal eindPunt As System.Drawing.PointF)
            Dim donkerpen As New System.Drawing.Pen(System.Drawing.SystemColors.ControlDark, 1)
            Dim lichtpen As New System.Drawing.Pen(System.Drawing.SystemColors.ControlLightLight, 1)
            Dim startLicht, eindLicht As System.Drawing.PointF



            ' For example, height 100 with margin 5 draws from y = 5 to y = 95.
            beginPunt.Y += Me.Witruimte
            eindPunt.Y -= Me.Witruimte
            startLicht = New System.Drawing.PointF(beginPunt.X + 1, beginPunt.Y)
            eindLicht = New System.Drawing.PointF(eindPunt.X + 1, eindPunt.Y)

            g.DrawLine(donkerpen, beginPunt, eindPunt)
            g.DrawLine(lichtpen, startLicht, eindLicht)
            donkerpen.Dispose()
            lichtpen.Dispose()

        End Sub

        ''' <summary>
        ''' The label is updated before drawing so the line uses its current width. Horizontal lines
        ''' sit at half height, vertical ones at half width.
        ''' </summary>
        Private Sub Scheidingslijn_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
            titelAanpassen()
            If Me.Plaats = plaatsing.horizontaal Then
                Me.TekenLijn(e.Graphics, New System.Drawing.PointF(0, CSng(Me.Height / 2)), CSng(Me.Width))
            Else
                Me.TekenLijn(e.Graphics, New System.Drawing.PointF(CSng(Me.Width / 2), 0), New System.Drawing.PointF(CSng(Me.Width / 2), CSng(Me.Height)))
            End If
        End Sub

        ''' <summary>
        ''' Vertical lines clear the label text so no title shows. Centring uses CInt: height 30 and
        ''' label height 13 give Top = CInt(8.5) = 8.
        ''' </summary>
        Private Sub titelAanpassen()
            lbl.ForeColor = Me.Kleur
            If Me.Plaats = plaatsing.horizontaal Then
                lbl.Text = Me.Titel
            Else
                lbl.Text = ""
            End If
            lbl.Top = CInt(Me.Height / 2 - lbl.Height / 2)
            lbl.Left = Me.Witruimte
        End Sub
#End Region

#Region "New"
        ''' <summary>
        ''' The label is added as a child, anchored left and disabled to match the default Control
        ''' colour. ResizeRedraw makes every resize repaint the line.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.lbl.AutoSize = True
            Me.lbl.Anchor = System.Windows.Forms.AnchorStyles.Left
            Me.lbl.FlatStyle = System.Windows.Forms.FlatStyle.System
            MyBase.Controls.Add(Me.lbl)
            Me.lbl.Enabled = False
            Me.ResizeRedraw = True
            If Not Me._tlw Is Nothing Then
                Me.ZetTaal()
            End If
        End Sub
#End Region

    End Class
#End Region
End Namespace
