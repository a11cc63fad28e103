' Shows one line of text in a strip as wide as the primary working area, anchored by its bottom
' edge, with its background made transparent. Show filters by importance, sets the text, then
' restarts the one-shot AusblendTimer or fades in. The ticks of tmr then step through the phases
' kept in Mode: fade in, wait, scroll left until the text's end fits, wait again, fade out.
' AusblendTimer hides short text after AnzeigeDauer via Invoke, while wide text hands hiding over
' to the scroll sequence. Each setting property writes its value to Settings as it changes.
Imports System.Runtime.InteropServices
Imports System.Drawing


Public Class frmStandardInfo
  Implements X10Interfaces.IInfo


  ''' <summary>
  ''' ShowWindow with this value shows the window without taking focus from the active window.
  ''' </summary>
  Private Const SW_SHOWNOACTIVATE As Integer = 4
  <DllImport("User32")> _
  Private Shared Function ShowWindow(ByVal hWnd As IntPtr, ByVal nCmdShow As Integer) As Boolean
  End Function

  Private Delegate Sub delShow(ByVal xInfoWichtigKeit As EnumInfowichtigkeit, ByVal Text As String)
  ''' <summary>
  ''' Threshold for Show: with NurFehler (6), NurWichtiges (5) is dropped and NurSchwereFehler (8)
  ''' is shown.
  ''' </summary>
  Private ActInfoWichtigkeit As EnumInfowichtigkeit

  ''' <summary>
  ''' Only tmr_Tick acts on Mode; 0 means idle and is set when a fade finishes. FadeIn and SetText
  ''' read Mode to decide what to keep running.
  ''' </summary>
  Private Mode As Integer
  '1 = Anzeigen
  '2 = Ausblenden
  '3 = warten
  '4 = scrolling
  '5: ausblenden nach scrolling

  ' Die Einstellungen
  Private DoFading As Boolean
  ''' <summary>
  ''' Y is the bottom edge of the form; Top is always derived as Y minus Height.
  ''' </summary>
  Private InfoPosition As Point

  ''' <summary>
  ''' One-shot hide timer, because AutoReset is set to False in New. Elapsed runs on a thread-pool
  ''' thread, hence the Invoke in its handler.
  ''' </summary>
  Private WithEvents AusblendTimer As New Timers.Timer()
  ' Ob die Info gerade angezeigt wird
  Private InfoVisible As Boolean

  Private Delegate Sub delShow2(ByVal xInfoWichtigkeit As EnumInfowichtigkeit, ByVal Text As String, ByVal AutoHide As Boolean, ByVal DirectShow As Boolean)


  Public Property InfoFont() As System.Drawing.Font
    Get
      Return lblText.Font
    End Get
    Set(ByVal value As System.Drawing.Font)
      lblText.Font = value
      ' The height follows the new font, and SetHeight moves Top so the bottom edge stays at
      ' PositionY.
      SetHeight()
      Settings("InfoFontName") = value.Name
      Settings("InfoFontStyle") = CInt(value.Style)
      Settings("InfoFontSize") = value.Size
    End Set
  End Property

  Public Property InfoColor() As System.Drawing.Color
    Get
      Return lblText.ForeColor
    End Get
    Set(ByVal value As System.Drawing.Color)
      If lblText.ForeColor = value Then Exit Property
      Dim TransparancyColor As System.Drawing.Color

      ' The key colour is the text colour one red step away, going down at 255 so it stays in
      ' range. For example, text (255,255,0,0) gives the key (255,254,0,0).
      If value.R = 255 Then
        TransparancyColor = Drawing.Color.FromArgb(value.A, 254, value.G, value.B)
      Else
        TransparancyColor = Drawing.Color.FromArgb(value.A, value.R + 1, value.G, value.B)
      End If


      ' Label and form background both take the key colour, so only the text glyphs remain
      ' visible, and text pixels never match the key.
      lblText.BackColor = TransparancyColor
      lblText.ForeColor = value

      BackColor = TransparancyColor
      TransparencyKey = TransparancyColor

      ' Stored as an ARGB Integer, matching the FromArgb read in New.
      Settings("InfoColor") = value.ToArgb
    End Set
  End Property

  Public Property InfoWichtigkeit() As EnumInfowichtigkeit Implements X10Interfaces.IInfo.InfoWichtigkeit
    Get
      Return ActInfoWichtigkeit
    End Get
    Set(ByVal value As EnumInfowichtigkeit)
      ActInfoWichtigkeit = value
      Settings("InfoWichtigkeit") = CInt(value)
    End Set
  End Property

  Public Property PositionX() As Integer
    Get
      Return InfoPosition.X
    End Get
    Set(ByVal value As Integer)
      InfoPosition.X = value
      Me.Left = InfoPosition.X
      Settings("InfoLeft") = value
    End Set
  End Property
  Public Property PositionY() As Integer
    Get
      Return InfoPosition.Y
    End Get
    Set(ByVal value As Integer)
      InfoPosition.Y = value
      ' Top depends on the current Height, so after a font change SetHeight must run again.
      Me.Top = InfoPosition.Y - Me.Height
      Settings("InfoTop") = value
    End Set
  End Property

  Public Property EnableFading() As Boolean
    Get
      Return DoFading
    End Get
    Set(ByVal value As Boolean)
      DoFading = value
      Settings("FadeInfoForm") = value
    End Set
  End Property

  Public Property AnzeigeDauer() As Integer Implements X10Interfaces.IInfo.AnzeigeDauer
    Get
      Return AusblendTimer.Interval
    End Get
    Set(ByVal value As Integer)
      ' A running timer is stopped and restarted so the new duration counts from now. tmr also
      ' uses AnzeigeDauer for both scroll waits.
      If AusblendTimer.Enabled Then
        AusblendTimer.Stop()
        AusblendTimer.Interval = value
        AusblendTimer.Start()
      Else
        AusblendTimer.Interval = value
      End If
      Settings("InfoAnzeigeDauer") = value
    End Set
  End Property

  Public Sub Destroy() Implements X10Interfaces.IInfo.Destroy
    ' The timer goes first because its Elapsed handler calls Invoke on this form.
    AusblendTimer.Dispose()
    Me.Close()
    Me.Dispose()
  End Sub

  Public Sub New()

    InitializeComponent()

    Dim xFontStyle As FontStyle = CInt(Settings.GetSettingWithDefault("InfoFontStyle", CInt(FontStyle.Bold)))
    ActInfoWichtigkeit = CInt(Settings.GetSettingWithDefault("InfoWichtigkeit", CInt(EnumInfowichtigkeit.Alle)))
    DoFading = Settings.GetSettingWithDefault("FadeInfoForm", True)
    ' The PositionY and PositionX setters also write the values they read back to Settings. The
    ' default bottom edge sits 5 px above the working area's bottom, and SetHeight below
    ' recomputes Top once the font is known.
    PositionY = CInt(Settings.GetSettingWithDefault("InfoTop", Screen.PrimaryScreen.WorkingArea.Bottom - 5))
    PositionX = CInt(Settings.GetSettingWithDefault("InfoLeft", 0))

    ' One-shot, so each Show restarts the countdown explicitly.
    AusblendTimer.AutoReset = False
    AusblendTimer.Interval = Settings.GetSettingWithDefault("InfoAnzeigeDauer", 2500)

    lblText.Font = New Font(Settings.GetSettingWithDefault("InfoFontName", "Microsoft Sans Serif"), CSng(Settings.GetSettingWithDefault("InfoFontSize", 36)), xFontStyle)
    SetHeight()

    ' The strip runs from Left 0 to the working area's right edge, and SetText centres text within
    ' this width.
    Me.Width = Screen.PrimaryScreen.WorkingArea.Right

    Me.InfoColor = Drawing.Color.FromArgb(CInt(Settings.GetSettingWithDefault("InfoColor", &HFF008000)))

    ' Showing and hiding at zero opacity creates the window handle up front, so InvokeRequired and
    ' Invoke from other threads have a window to marshal to.
    Me.Opacity = 0
    Me.Show()
    Application.DoEvents()
    Me.Hide()
  End Sub

  Public Sub ShowOptions() Implements X10Interfaces.IInfo.ShowOptions
    Dim OptionsForm As New frmInfoOptions(Me)
    OptionsForm.ShowDialog()
    OptionsForm.Dispose()
  End Sub
  ''' <summary>
  ''' Calls from other threads re-enter through Invoke and run on the UI thread.
  ''' </summary>
  Public Overloads Sub Show(ByVal xInfoWichtigKeit As EnumInfowichtigkeit, ByVal Text As String) Implements X10Interfaces.IInfo.Show
    If Me.InvokeRequired Then
      Me.Invoke(New delShow(AddressOf Show), xInfoWichtigKeit, Text)
    Else
      ' Equal levels pass, so the Alle (0) threshold shows everything.
      If xInfoWichtigKeit >= ActInfoWichtigkeit Then
        SetText(Text)
        If InfoVisible Then
          AusblendTimer.Stop()
          ' The restart gives the new text the full display duration.
          AusblendTimer.Start()
          ' While visible, any Mode but 1 means idle, wait or scroll. SetText stopped that phase, so
          ' the new text is checked again. A fade-in (1) checks it when it ends.
          If Mode <> 1 Then
            CheckIfScrollingIsNeeded()
          End If
        Else
          ' The countdown starts before fading, so the fade-in of about 19 ticks of 20 ms uses
          ' part of AnzeigeDauer.
          AusblendTimer.Start()
          FadeIn()
        End If
      End If
    End If
  End Sub

  ''' <summary>
  ''' Unlike the two-argument form, this one stops AusblendTimer but never starts it, so short text
  ''' stays until InfoAusblenden is called, while wide text still fades out after scrolling.
  ''' </summary>
  Public Overloads Sub Show(ByVal xInfoWichtigkeit As EnumInfowichtigkeit, ByVal Text As String, ByVal AutoHide As Boolean, ByVal DirectShow As Boolean) Implements X10Interfaces.IInfo.Show
    If Me.InvokeRequired Then
      Me.Invoke(New delShow2(AddressOf Show), xInfoWichtigkeit, Text, AutoHide, DirectShow)
    Else
      If xInfoWichtigkeit >= ActInfoWichtigkeit Then
        SetText(Text)
        If InfoVisible Then
          AusblendTimer.Stop()
          If Mode <> 1 Then
            CheckIfScrollingIsNeeded()
          End If
        Else
          FadeIn()
        End If
      End If
    End If
  End Sub

  Public Sub InfoAusblenden() Implements X10Interfaces.IInfo.InfoAusblenden
    ' Does nothing while hidden or already fading out, since FadeOut clears InfoVisible.
    If InfoVisible Then
      AusblendTimer.Stop()
      FadeOut()
    End If
  End Sub

  Private Sub AusblendTimer_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles AusblendTimer.Elapsed
    ' Marshals FadeOut onto the UI thread, because Elapsed arrives on a thread-pool thread.
    Me.Invoke(New SimpleDelegate(AddressOf FadeOut))
  End Sub
  Private Sub SetHeight()
    Me.Height = lblText.Height
    Me.Top = InfoPosition.Y - Me.Height
  End Sub

  Private Sub SetText(ByVal Text As String)
    ' Wait, scroll and fade-out phases (Mode above 1) are stopped so they don't continue on the
    ' new text. A fade-in keeps running.
    If Mode > 1 Then
      tmr.Enabled = False
    End If
    lblText.Text = Text

    ' For example, with a form 1920 px wide and a label 800 px wide, Left = 560. Wide text starts
    ' at 0 so the scroll can reveal its end.
    If lblText.Width < Me.Width Then
      ' Text ist zu kurz (es passt ja noch ein ganzer Text rein!)
      lblText.Left = CInt((Me.Width - lblText.Width) / 2)
    Else
      ' Text ist zu lang (es passt nicht einmal vollständig rein!)
      lblText.Left = 0
    End If
  End Sub

  Private Sub FadeIn()
    If tmr.Enabled = True Then
      tmr.Enabled = False
    End If

    InfoVisible = True
    If DoFading Then
      ' Opacity is kept when the window is mid-fade (Mode 1 or 2), so a reversed fade-out rises
      ' from its current level instead of flashing back to 0.05.
      If Mode <> 1 AndAlso Mode <> 2 Then
        Opacity = 0.05
      End If
      Mode = 1
      tmr.Interval = 20

      ShowWindow(Me.Handle, SW_SHOWNOACTIVATE)

      tmr.Enabled = True
    Else
      ShowWindow(Me.Handle, SW_SHOWNOACTIVATE)

      Opacity = 1

      ' Without fading the text is fully visible at once, so the scroll check happens now rather
      ' than at the end of a fade.
      CheckIfScrollingIsNeeded()
    End If
  End Sub

  Private Sub FadeOut()
    tmr.Enabled = False
    ' Cleared right away, so a Show during the fade-out takes the FadeIn path.
    InfoVisible = False
    If DoFading Then
      tmr.Interval = 20
      Mode = 2

      tmr.Enabled = True
    Else
      Me.Hide()
    End If

  End Sub

  Private Sub CheckIfScrollingIsNeeded()
    ' Wide text hands hiding to the scroll sequence: wait AnzeigeDauer (Mode 3), scroll (4), wait
    ' again (5), then fade out.
    If lblText.Width > Me.Width Then
      ' Text ist zu lang
      AusblendTimer.Stop()
      Mode = 3
      tmr.Interval = AnzeigeDauer
      tmr.Enabled = True
    End If
  End Sub

  Private Sub tmr_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr.Tick
    Select Case Mode
      Case 1 'Fade in

        ' A finished fade-in goes idle and only then checks whether the text must scroll.
        If Opacity >= 1 Then
          tmr.Enabled = False
          Mode = 0

          CheckIfScrollingIsNeeded()

        Else

          Opacity += 0.05
        End If
      Case 2  'Fade out
        ' Stops at 0.01 rather than exactly 0, which steps of 0.05 need not land on.
        If Opacity <= 0.01 Then
          tmr.Enabled = False
          Mode = 0
          Me.Hide()
        Else
          Opacity -= 0.05
        End If

      Case 3 'warte-phase

        tmr.Enabled = False
        Mode = 4
        tmr.Interval = 20    '(scroll-geschwindigkeit)
        tmr.Enabled = True

      Case 4
        ' scroll kurz

        If lblText.Right > Me.Width Then
          ' 4 px every 20 ms is 200 px/s. A 2400 px label in a 1920 px form overhangs 480 px,
          ' which takes 120 ticks, about 2.4 s.
          lblText.Left -= 4
        Else
          ' Once the text's end is visible, it holds there for AnzeigeDauer before fading out.
          tmr.Enabled = False
          Mode = 5
          tmr.Interval = AnzeigeDauer
          tmr.Enabled = True
        End If
      Case 5
        tmr.Enabled = False
        ' FadeOut sets Mode to 2, so the next ticks run the fade-out.
        FadeOut()


    End Select

  End Sub


End Class
