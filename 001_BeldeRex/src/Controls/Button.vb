' Draws a button through the operating system's visual-style (theme) API instead of the base
' renderer when FlatStyle is Standard, StandardVisualStyles is on, and the common-controls library
' reports version 6 or higher with theming active. Mouse, keyboard, focus and enabled events only
' change a private draw state through ButtonDrawState, which invalidates the control when the
' value really changes. OnPaint then passes that state to the theme renderer. Before the themed
' background is drawn, the parent's back colour, background image and any Image property are
' painted into a bitmap so the area around the button looks like what lies behind it. In every
' other case painting falls back to the base class.
Namespace Controls
    Public Class Button

        Public Sub New()
            MyBase.New()

            'This call is required by the Windows Form Designer.
            InitializeComponent()

            'Add any initialization after the InitializeComponent() call

        End Sub

#Region "Enumerations"
        ''' <summary>
        ''' Values are passed straight through as the state id in DrawThemeBackground, so their
        ''' numbers must match the theme's button states. ButtonDrawState ignores any value not
        ''' defined here.
        ''' </summary>
        Private Enum e_ButtonState As Integer
            Normal = 1 'The button is not hot, pressed, focused, or disabled.
            Hot = 2 'The mouse pointer is over the button.
            Pressed = 3 'The button is pressed.
            Disabled = 4 'The button is disabled.
            Focused = 5 'The button has the keyboard focus.
        End Enum

#End Region

#Region "Private members"
        ''' <summary>
        ''' Backs StandardVisualStyles; when False, OnPaint skips the themed path and only the base
        ''' painting runs.
        ''' </summary>
        Private m_StandardVisualStyles As Boolean = True

        ''' <summary>
        ''' Starts as Normal and is written only by the ButtonDrawState setter, so every change goes
        ''' through its duplicate check and Invalidate.
        ''' </summary>
        Private m_ButtonDrawState As e_ButtonState = e_ButtonState.Normal
        ''' <summary>
        ''' Read from the system setting once, when the field is initialised. After that only
        ''' OnChangeUICues changes it, and only to True. It decides whether the accelerator letter
        ''' after an ampersand is underlined.
        ''' </summary>
        Private m_HotKey As Boolean = AcceleratorVisible()
        ''' <summary>
        ''' True between a Space key down and key up. While it is set, the mouse enter, leave and
        ''' move handlers leave the state alone, so the keyboard's Pressed look is not replaced by
        ''' Hot or Normal.
        ''' </summary>
        Private m_KeyDown As Boolean = False
        ''' <summary>
        ''' Action code passed as uAction to SystemParametersInfo in AcceleratorVisible to read the
        ''' keyboard-cues setting.
        ''' </summary>
        Private Const SPI_GETKEYBOARDCUES = 4106

#End Region

#Region "DLL methods"
        ''' <summary>
        ''' Retrieves version information for a DLL.
        ''' </summary>
        <Runtime.InteropServices.DllImport("Comctl32.dll", _
            CallingConvention:=Runtime.InteropServices.CallingConvention.StdCall)> _
        Private Shared Function DllGetVersion(ByRef pdvi As DLLVERSIONINFO) As Integer
        End Function

        ''' <summary>
        ''' Determines whether a visual style is active for the calling application. 
        ''' </summary>
        ''' <remarks>Only one visual style can be active at a time.</remarks>
        <Runtime.InteropServices.DllImport("UxTheme.dll", _
            CallingConvention:=Runtime.InteropServices.CallingConvention.StdCall)> _
        Private Shared Function IsAppThemed() As Boolean
        End Function

        ''' <summary>
        ''' Opens the specified theme data and prepares it for rendering. Resources are freed by calling the CloseThemeData function. 
        ''' </summary>
        <Runtime.InteropServices.DllImport("UxTheme.dll", _
           CharSet:=Runtime.InteropServices.CharSet.Unicode, _
            CallingConvention:=Runtime.InteropServices.CallingConvention.StdCall)> _
        Private Shared Function OpenThemeData(ByVal hwnd As IntPtr, ByVal pszClassList As String) As IntPtr
        End Function

        ''' <summary>
        ''' Closes the theme data handle. 
        ''' </summary>
        ''' <remarks>This should be called for every OpenThemeData call that succeeds to prevent resource leaks.</remarks>
        <Runtime.InteropServices.DllImport("UxTheme.dll", _
            CallingConvention:=Runtime.InteropServices.CallingConvention.StdCall)> _
        Private Shared Function CloseThemeData(ByVal hTheme As IntPtr) As Integer
        End Function

        ''' <summary>
        ''' Draws the background image defined by the visual style for the specified control part. 
        ''' </summary>
        ''' <param name="hTheme">The visual style handle.</param>
        ''' <param name="hdc">The handle used to draw the image.</param>
        ''' <param name="iPartId">The part to draw (a BP_XXX value).</param>
        ''' <param name="iStateId">The state of the part (a XX_XXX value, where XX is the part).</param>
        ''' <param name="pRect">The rectangle, in logical coordinates, in which the background image is drawn.</param>
        ''' <param name="pClipRect"> The optional rectangle used for clipping the drawing of the background image. Only that portion of the background that intersects with this rectangle will be drawn.</param>
        <Runtime.InteropServices.DllImport("UxTheme.dll", _
         CallingConvention:=Runtime.InteropServices.CallingConvention.StdCall)> _
        Private Shared Function DrawThemeBackground(ByVal hTheme As IntPtr, ByVal hdc As IntPtr, ByVal iPartId As Integer, ByVal iStateId As Integer, ByRef pRect As Rectangle, ByRef pClipRect As Rectangle) As Integer
        End Function

        ''' <summary>
        ''' Declared with a ByRef Boolean so the keyboard-cues query can write its answer directly
        ''' into a local; callers ignore the return value.
        ''' </summary>
        <Runtime.InteropServices.DllImport("user32.dll", _
            CallingConvention:=Runtime.InteropServices.CallingConvention.StdCall)> _
        Private Shared Function SystemParametersInfo(ByVal uAction As Integer, ByVal uParam As Integer, ByRef lpvParam As Boolean, ByVal fuWinIni As Integer) As Integer
        End Function

#End Region

#Region "Custom Structures"

        ''' <summary>
        ''' Field order and sizes mirror the structure DllGetVersion fills. The library reads cbSize
        ''' to know the structure's size, which is why the constructor sets it.
        ''' </summary>
        Private Structure DLLVERSIONINFO
            Public cbSize As Integer

            Public dwMajorVersion As Integer

            Public dwMinorVersion As Integer

            Public dwBuildNumber As Integer

            Public dwPlatformID As Integer

            ''' <summary>
            ''' The Owner argument is ignored. A structure cannot declare a parameterless
            ''' constructor in VB, so this one exists to fill cbSize before the structure goes to
            ''' DllGetVersion.
            ''' </summary>
            Public Sub New(ByVal Owner As Object)
                cbSize = System.Runtime.InteropServices.Marshal.SizeOf(GetType(DLLVERSIONINFO))
            End Sub
        End Structure
#End Region

#Region "Properties"
        ''' <summary>
        ''' Evaluated on every themed paint. Themed drawing needs common controls version 6 or
        ''' later. On older versions the getter assigns nothing, so the property returns its
        ''' default, False.
        ''' </summary>
        Private ReadOnly Property XPStyled() As Boolean
            Get

                Dim dvi As DLLVERSIONINFO

                dvi = New DLLVERSIONINFO(Me)
                DllGetVersion(dvi)

                If dvi.dwMajorVersion >= 6 Then

                    XPStyled = IsAppThemed()
                Else
                    '// Return not XP styled
                End If
            End Get
        End Property

        ''' <summary>
        ''' Undefined values are dropped, and setting the current value again exits early.
        ''' Invalidate, and so a repaint, happens only on a real change: repeated mouse moves that
        ''' keep setting Hot repaint once.
        ''' </summary>
        Private Property ButtonDrawState() As e_ButtonState
            Get
                Return m_ButtonDrawState
            End Get
            Set(ByVal Value As e_ButtonState)
                If System.Enum.IsDefined(GetType(e_ButtonState), Value) = True Then
                    If m_ButtonDrawState.Equals(Value) = True Then
                        Exit Property
                    Else
                        m_ButtonDrawState = Value
                        Invalidate()

                    End If

                End If
            End Set
        End Property

        ''' <summary>
        ''' Bounds is in parent coordinates. Offsetting by minus Left and minus Top moves it to the
        ''' control's own coordinates, so bounds at (40,20) of size 75x23 become (0,0) of size
        ''' 75x23, the same space as MouseEventArgs positions. Each call creates a new Region that
        ''' the caller must dispose.
        ''' </summary>
        Private ReadOnly Property ControlRegion() As Region
            Get
                Dim rect As Rectangle = Me.Bounds
                rect.Offset(0 - Me.Left, 0 - Me.Top)

                ControlRegion = New Region(rect)
            End Get
        End Property

#End Region

#Region "Public properties that can be set by the user"
        ''' <summary>
        ''' Only stores the flag without invalidating, so a change shows on the next paint.
        ''' </summary>
        <System.ComponentModel.DefaultValue(True), System.ComponentModel.Category("Appearance"), System.ComponentModel.Description("Allows Windows XP Visual Styles when Flatstyle is set to Standard.")> _
        Public Property StandardVisualStyles() As Boolean
            Get
                Return m_StandardVisualStyles
            End Get
            Set(ByVal Value As Boolean)
                m_StandardVisualStyles = Value
            End Set
        End Property
#End Region

#Region "Raises System.Windows.Forms.Control.Paint event."

        ''' <summary>
        ''' WithEvents lets the button hear its parent's Resize. A new control has no parent yet
        ''' when this initialiser runs, so OnParentChanged assigns the real parent later.
        ''' </summary>
        Private WithEvents MyParent As Control = Me.Parent
        ''' <summary>
        ''' The button's background is copied from a picture of the parent, and a centred or
        ''' stretched parent image moves or rescales when the parent resizes, so the button must
        ''' repaint.
        ''' </summary>
        Private Sub MyParent_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyParent.Resize
            Me.Invalidate()
        End Sub

        ''' <summary>
        ''' The themed path builds a picture of the parent, copies the part under the button, draws
        ''' the theme background for the current state, then the text and image, and returns without
        ''' calling the base. If the theme handle cannot be opened, the parent copy is drawn and
        ''' then the base painting runs over it.
        ''' </summary>
        Protected Overrides Sub OnPaint(ByVal pevent As System.Windows.Forms.PaintEventArgs)
            If (Me.FlatStyle = FlatStyle.Standard AndAlso m_StandardVisualStyles) Then
                If XPStyled Then
                    Dim theme As System.IntPtr

                    ' Covers the whole control in client coordinates. It is used as the theme
                    ' rectangle and clip, then inset for the text.
                    Dim rect As New Rectangle(0, 0, Me.Width, Me.Height)

                    ' Sized to the whole parent so the parent's image can be laid out in parent
                    ' coordinates before the button's slice is cut out.
                    Dim tmpBmp As New Bitmap(Me.Parent.Width, Me.Parent.Height)
                    Dim g As Graphics = Graphics.FromImage(tmpBmp)

                    'clear the bitmap
                    g.Clear(Me.Parent.BackColor)
                    If Me.Parent.BackgroundImage IsNot Nothing Then
                        Dim t As New TextureBrush(Me.Parent.BackgroundImage)
                        g.FillRectangle(t, 0, 0, tmpBmp.Width, tmpBmp.Height)
                        t.Dispose()
                    End If
                    ' Reflection lets any parent with an Image property, and optionally a
                    ' PictureBoxSizeMode property, be imitated, not only a PictureBox.
                    Dim pInfoArray As System.Reflection.PropertyInfo() = Me.Parent.[GetType]().GetProperties()
                    Dim sizemode As Boolean = False
                    Dim img As Boolean = False
                    Dim PictureBoxImage As Bitmap = Nothing
                    Dim PictureBoxSize As PictureBoxSizeMode = PictureBoxSizeMode.Normal

                    ' sizemode is detected by the property's type, img by the property name.
                    For Each pInfo As System.Reflection.PropertyInfo In pInfoArray
                        If (pInfo.PropertyType Is GetType(PictureBoxSizeMode)) Then
                            sizemode = True
                        ElseIf pInfo.Name = "Image" Then
                            img = True
                        End If
                    Next
                    If img Then
                        ' Any failure, such as a value that is Nothing or not a Bitmap, is
                        ' swallowed. PictureBoxImage then stays Nothing and nothing is drawn from
                        ' it.
                        Try
                            'image:
                            PictureBoxImage = New Bitmap(DirectCast(Me.Parent.[GetType]().InvokeMember("Image", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.GetProperty, Nothing, Me.Parent, Nothing), Bitmap))
                        Catch ex As Exception
                        End Try
                        ' SizeMode is read only when the parent has a property of that type.
                        ' Otherwise PictureBoxSize stays Normal and the image is drawn at 0,0.
                        If sizemode Then
                            Try
                                'second: SizeMode
                                PictureBoxSize = CType(Me.Parent.[GetType]().InvokeMember("SizeMode", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.GetProperty, Nothing, Me.Parent, Nothing), PictureBoxSizeMode)

                                ' For example, a 200-pixel-wide parent with a 50-pixel image
                                ' centred puts the image at x = 75.
                                If PictureBoxSize = PictureBoxSizeMode.CenterImage Then
                                    'center image
                                    g.DrawImage(PictureBoxImage, CInt(tmpBmp.Width / 2 - PictureBoxImage.Width / 2), CInt(tmpBmp.Height / 2 - PictureBoxImage.Height / 2))
                                ElseIf PictureBoxSize = PictureBoxSizeMode.StretchImage Then
                                    'stretch image
                                    Dim kopie As Bitmap = PictureBoxImage
                                    ' Rescales to the parent's size: a 50x50 image on a 200x100
                                    ' parent becomes 200x100 and is drawn at 0,0 below. The
                                    ' original copy is disposed once it is replaced.
                                    PictureBoxImage = New Bitmap(kopie, Me.Parent.Size)
                                    kopie.Dispose()

                                End If

                            Catch ex As Exception
                            End Try


                        End If
                        ' Centred images were already drawn above. Every other size mode is drawn
                        ' unscaled at the top-left corner, apart from the stretch resize.
                        If PictureBoxImage IsNot Nothing AndAlso PictureBoxSize <> PictureBoxSizeMode.CenterImage Then
                            g.DrawImage(PictureBoxImage, 0, 0)

                        End If
                        If PictureBoxImage IsNot Nothing Then PictureBoxImage.Dispose()

                    End If
                    ' Copies the rectangle of the parent picture that lies under the button
                    ' (Bounds, in parent coordinates) to this control's 0,0. Areas the theme
                    ' leaves unpainted then show the parent.
                    pevent.Graphics.DrawImage(tmpBmp, 0, 0, Me.Bounds, GraphicsUnit.Pixel)

                    tmpBmp.Dispose()
                    g.Dispose()
                    ' Opened on each paint and closed right after the background is drawn, so no
                    ' theme handle outlives a paint.
                    theme = OpenThemeData(Me.Handle, "BUTTON")
                    If Not theme.Equals(System.IntPtr.Zero) Then

                        Dim hdc As IntPtr = pevent.Graphics.GetHdc()

                        ' Passes the current draw state as the state id, with the same rectangle
                        ' as the clip. The device context must be released before any further GDI+
                        ' drawing on pevent.Graphics, which is why ReleaseHdc comes before the
                        ' text.
                        DrawThemeBackground(theme, hdc, 1, Me.m_ButtonDrawState, rect, rect)
                        pevent.Graphics.ReleaseHdc(hdc)
                        CloseThemeData(theme)

                        ' A disabled button gets the system grey text colour here; this brush
                        ' colour is the only difference between enabled and disabled text.
                        Dim txtBrush As New SolidBrush(Me.ForeColor)
                        If Not Me.Enabled Then
                            txtBrush.Color = SystemColors.GrayText
                        End If

                        Dim sFormat As New StringFormat(StringFormatFlags.FitBlackBox)
                        ' Show underlines the character after an ampersand. Hide still removes the
                        ' ampersand but draws no underline.
                        If m_HotKey Then
                            sFormat.HotkeyPrefix = Drawing.Text.HotkeyPrefix.Show
                        Else
                            sFormat.HotkeyPrefix = Drawing.Text.HotkeyPrefix.Hide
                        End If


                        ' Maps TextAlign to horizontal (Alignment) and vertical (LineAlignment)
                        ' placement; Case Else covers BottomRight.
                        Select Case Me.TextAlign
                            Case ContentAlignment.TopLeft
                                sFormat.Alignment = StringAlignment.Near
                                sFormat.LineAlignment = StringAlignment.Near
                            Case ContentAlignment.TopCenter
                                sFormat.Alignment = StringAlignment.Center
                                sFormat.LineAlignment = StringAlignment.Near
                            Case ContentAlignment.TopRight
                                sFormat.Alignment = StringAlignment.Far
                                sFormat.LineAlignment = StringAlignment.Near
                            Case ContentAlignment.MiddleLeft
                                sFormat.Alignment = StringAlignment.Near
                                sFormat.LineAlignment = StringAlignment.Center
                            Case ContentAlignment.MiddleCenter
                                sFormat.Alignment = StringAlignment.Center
                                sFormat.LineAlignment = StringAlignment.Center
                            Case ContentAlignment.MiddleRight
                                sFormat.Alignment = StringAlignment.Far
                                sFormat.LineAlignment = StringAlignment.Center
                            Case ContentAlignment.BottomLeft
                                sFormat.Alignment = StringAlignment.Near
                                sFormat.LineAlignment = StringAlignment.Far
                            Case ContentAlignment.BottomCenter
                                sFormat.Alignment = StringAlignment.Center
                                sFormat.LineAlignment = StringAlignment.Far
                            Case Else
                                sFormat.Alignment = StringAlignment.Far
                                sFormat.LineAlignment = StringAlignment.Far
                        End Select

                        ' Keeps text 3 pixels from each edge: a 75x23 button lays out text in a
                        ' 69x17 box at (3,3).
                        rect.Inflate(-3, -3)

                        If Me.Enabled Then
                            pevent.Graphics.DrawString(Me.Text, Me.Font, txtBrush, rect, sFormat)
                        Else

                            pevent.Graphics.DrawString(Me.Text, Me.Font, txtBrush, rect, sFormat)
                        End If
                        txtBrush.Dispose()
                        sFormat.Dispose()

                        ' A button without an image returns here, also skipping the base painting.
                        If Me.Image Is Nothing Then
                            Exit Sub
                        End If

                        Dim ImagePos As Point
                        ' Edge alignments use a 5-pixel margin. Centre cases use half sizes: for
                        ' width 75 and image width 16, TopCenter uses integer division (37 - 8 =
                        ' 29), while MiddleCenter rounds 37.5 - 8 = 29.5 with CInt to 30.
                        Select Case Me.ImageAlign
                            Case System.Drawing.ContentAlignment.TopLeft
                                ImagePos.X = 5
                                ImagePos.Y = 5
                            Case System.Drawing.ContentAlignment.TopCenter
                                ImagePos.X = Me.Width \ 2 - Me.Image.Width \ 2
                                ImagePos.Y = 5
                            Case System.Drawing.ContentAlignment.TopRight
                                ImagePos.X = Me.Width - Me.Image.Width - 5
                                ImagePos.Y = 5
                            Case System.Drawing.ContentAlignment.MiddleLeft
                                ImagePos.X = 5
                                ImagePos.Y = CInt(Me.Height / 2 - Me.Image.Height / 2)
                            Case System.Drawing.ContentAlignment.MiddleCenter
                                ImagePos.X = CInt(Me.Width / 2 - Me.Image.Width / 2)
                                ImagePos.Y = CInt(Me.Height / 2 - Me.Image.Height / 2)
                            Case System.Drawing.ContentAlignment.MiddleRight
                                ImagePos.X = Me.Width - Me.Image.Width - 5
                                ImagePos.Y = CInt(Me.Height / 2 - Me.Image.Height / 2)
                            Case System.Drawing.ContentAlignment.BottomLeft
                                ImagePos.X = 5
                                ImagePos.Y = Me.Height - Me.Image.Height - 5
                            Case System.Drawing.ContentAlignment.BottomCenter
                                ImagePos.X = CInt(Me.Width / 2 - Me.Image.Width / 2)
                                ImagePos.Y = Me.Height - Me.Image.Height - 5
                            Case Else
                                ImagePos.X = Me.Width - Me.Image.Width - 5
                                ImagePos.Y = Me.Height - Me.Image.Height - 5
                        End Select

                        If Me.Enabled Then
                            pevent.Graphics.DrawImage(Me.Image, ImagePos.X, ImagePos.Y)
                        Else
                            ' Draws a greyed version of the image, using BackColor as the
                            ' background it is blended against.
                            ControlPaint.DrawImageDisabled(pevent.Graphics, Me.Image, ImagePos.X, ImagePos.Y, Me.BackColor)

                        End If
                        Return


                    End If
                End If

            End If

            ' Reached only when the themed path did not return.
            MyBase.OnPaint(pevent)


        End Sub

#End Region

#Region "Raises overridable methods for events"

        ''' <summary>
        ''' The base handler runs first, so key events reach subscribers even when disabled. Space
        ''' shows Pressed and sets m_KeyDown; other keys do not change the state.
        ''' </summary>
        Protected Overrides Sub OnKeyDown(ByVal kevent As System.Windows.Forms.KeyEventArgs)
            MyBase.OnKeyDown(kevent)

            If Me.Enabled = False Then
                Exit Sub
            End If

            If kevent.KeyValue = Keys.Space Then
                m_KeyDown = True
                ButtonDrawState = e_ButtonState.Pressed
            End If
        End Sub

        ''' <summary>
        ''' Releasing Space returns to Focused, because the button still has keyboard focus.
        ''' </summary>
        Protected Overrides Sub OnKeyUp(ByVal kevent As System.Windows.Forms.KeyEventArgs)
            MyBase.OnKeyUp(kevent)

            If Me.Enabled = False Then
                Exit Sub
            End If

            If kevent.KeyValue = Keys.Space Then
                m_KeyDown = False
                ButtonDrawState = e_ButtonState.Focused
            End If
        End Sub

        ''' <summary>
        ''' Skipped while Space is held, so the keyboard's pressed look stays.
        ''' </summary>
        Protected Overrides Sub OnMouseEnter(ByVal eventargs As System.EventArgs)
            MyBase.OnMouseEnter(eventargs)

            If Me.Enabled = True And m_KeyDown = False Then
                ButtonDrawState = e_ButtonState.Hot
            End If
        End Sub

        ''' <summary>
        ''' The form's default button falls back to Focused, any other button to Normal.
        ''' </summary>
        Protected Overrides Sub OnMouseLeave(ByVal eventargs As System.EventArgs)
            MyBase.OnMouseLeave(eventargs)

            If Me.Enabled = True And m_KeyDown = False Then
                If Me.IsDefault = True Then
                    ButtonDrawState = e_ButtonState.Focused
                Else
                    ButtonDrawState = e_ButtonState.Normal
                End If
            End If
        End Sub

        ''' <summary>
        ''' Only the left mouse button shows the pressed look.
        ''' </summary>
        Protected Overrides Sub OnMouseDown(ByVal mevent As System.Windows.Forms.MouseEventArgs)
            MyBase.OnMouseDown(mevent)

            If Me.Enabled = False Then
                Exit Sub
            End If

            Select Case mevent.Button
                Case MouseButtons.Left
                    ButtonDrawState = e_ButtonState.Pressed
            End Select
        End Sub

        ''' <summary>
        ''' Any mouse button release on an enabled button sets Focused, wherever the pointer is.
        ''' </summary>
        Protected Overrides Sub OnMouseUp(ByVal mevent As System.Windows.Forms.MouseEventArgs)
            MyBase.OnMouseUp(mevent)

            If Me.Enabled = True Then
                ButtonDrawState = e_ButtonState.Focused
            End If
        End Sub

        ''' <summary>
        ''' Holding the left button inside the control shows Pressed. Dragging outside while holding
        ''' it, or moving without it, shows Hot, unless a held Space key keeps Pressed.
        ''' </summary>
        Protected Overrides Sub OnMouseMove(ByVal mevent As System.Windows.Forms.MouseEventArgs)
            MyBase.OnMouseMove(mevent)

            If Me.Enabled = False Then
                Exit Sub
            End If

            Dim gebied As Region = ControlRegion
            ' Works because ControlRegion is in the same client coordinates as the mouse position;
            ' a region in parent coordinates would test the wrong area.
            Dim binnen As Boolean = gebied.IsVisible(mevent.X, mevent.Y)
            gebied.Dispose()
            If binnen = True AndAlso mevent.Button = MouseButtons.Left Then
                ButtonDrawState = e_ButtonState.Pressed
            Else
                If m_KeyDown = True Then
                    Exit Sub
                End If

                ButtonDrawState = e_ButtonState.Hot
            End If
        End Sub

        ''' <summary>
        ''' Focus shows the Focused look; disabled buttons ignore it.
        ''' </summary>
        Protected Overrides Sub OnGotFocus(ByVal e As System.EventArgs)
            MyBase.OnGotFocus(e)

            If Me.Enabled = True Then
                ButtonDrawState = e_ButtonState.Focused
            End If
        End Sub

        ''' <summary>
        ''' Losing focus returns to Normal.
        ''' </summary>
        Protected Overrides Sub OnLostFocus(ByVal e As System.EventArgs)
            MyBase.OnLostFocus(e)

            If Me.Enabled = True Then
                ButtonDrawState = e_ButtonState.Normal
            End If
        End Sub

        ''' <summary>
        ''' The other handlers ignore events while disabled, so this is the only place the state
        ''' enters or leaves Disabled. Enabling always resets to Normal.
        ''' </summary>
        Protected Overrides Sub OnEnabledChanged(ByVal e As System.EventArgs)
            MyBase.OnEnabledChanged(e)

            If Me.Enabled Then
                ButtonDrawState = e_ButtonState.Normal
            Else
                ButtonDrawState = e_ButtonState.Disabled
            End If
        End Sub

        ''' <summary>
        ''' Only ever switches accelerator underlines on; an event with ShowKeyboard False leaves
        ''' m_HotKey unchanged.
        ''' </summary>
        Protected Overrides Sub OnChangeUICues(ByVal e As System.Windows.Forms.UICuesEventArgs)
            MyBase.OnChangeUICues(e)

            If e.ShowKeyboard = True Then
                m_HotKey = True
            End If
        End Sub

#End Region

#Region "Raises Windows Forms events"

        ''' <summary>
        ''' After the base click handling, the base lost-focus handling raises LostFocus. The
        ''' OnLostFocus override here is bypassed, so the draw state is not reset.
        ''' </summary>
        Protected Overrides Sub OnClick(ByVal e As System.EventArgs)
            MyBase.OnClick(e)
            MyBase.OnLostFocus(EventArgs.Empty)
        End Sub

        ''' <summary>
        ''' A double-click is handled as another Click, followed by the same base lost-focus call.
        ''' The base double-click handling is not run.
        ''' </summary>
        Protected Overrides Sub OnDoubleClick(ByVal e As System.EventArgs)
            MyBase.OnClick(e)
            MyBase.OnLostFocus(EventArgs.Empty)
        End Sub
        ''' <summary>
        ''' Assigning a WithEvents field detaches the Resize handler from the old parent and
        ''' attaches it to the new one.
        ''' </summary>
        Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)
            MyBase.OnParentChanged(e)
            MyParent = Me.Parent
        End Sub

#End Region

#Region "Private methods"
        ''' <summary>
        ''' Starts at True so accelerators show if the call does not write a value.
        ''' SystemParametersInfo stores the system's keyboard-cue setting in isVisible by reference.
        ''' </summary>
        Private Function AcceleratorVisible() As Boolean
            Dim isVisible As Boolean = True
            SystemParametersInfo(SPI_GETKEYBOARDCUES, 0, isVisible, 0)
            Return isVisible
        End Function
#End Region

    End Class

End Namespace
