''' <summary>
''' The banner as the host sets it up: Settings first, then frmStandardInfo as modInfo.Info.
''' </summary>
Public Class InfoTests
    Implements IDisposable
    ''' <summary>
    ''' Also assigned to Info, so calls through the module reach this banner.
    ''' </summary>
    Private Banner As frmStandardInfo

    Public Sub New()
        ' Each test gets a new settings file, so a look stored by an earlier test does not carry
        ' over.
        NewSettings()
        Banner = New frmStandardInfo With {.AnzeigeDauer = 300}
        Info = Banner
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' xUnit calls Dispose after each test, so no banner outlives its test.
        Banner.Destroy()
    End Sub

    Private Function Label() As Label
        Return Find(Of Label)(Banner, "lblText")
    End Function

    <Fact>
    Public Sub ShowShowsFromTheThresholdOnAndHidesAfterTheDuration()
        Banner.InfoWichtigkeit = EnumInfowichtigkeit.NurFehler
        ' Below the NurFehler threshold, so the banner stays hidden; NurFehler itself is shown.
        Info.Show(EnumInfowichtigkeit.NurWichtiges, "Unwichtig")
        ' When the banner never shows, WaitFor waits the full 500 and returns False.
        Assert.False(WaitFor(Function() Banner.Visible, 500))
        Info.Show(EnumInfowichtigkeit.NurFehler, "Licht an")
        Assert.True(WaitFor(Function() Banner.Visible))
        Assert.Equal("Licht an", Label().Text)
        Assert.True(WaitFor(Function() Not Banner.Visible))
    End Sub

    <Fact>
    Public Sub DirectShowStaysUntilInfoAusblenden()
        Info.Show(EnumInfowichtigkeit.Alle, "Bleibt", True, True)
        Assert.True(WaitFor(Function() Banner.Visible))
        ' Still visible after 1500, well past the display duration of 300.
        Assert.False(WaitFor(Function() Not Banner.Visible, 1500))
        Info.InfoAusblenden()
        Assert.True(WaitFor(Function() Not Banner.Visible))
    End Sub

    ''' <summary>
    ''' A text at least 40 px wider than the banner in its font.
    ''' </summary>
    Private Function TooLongText() As String
        Dim Text As String = "Wohnzimmer"
        ' Measured in the banner's own font and grown by " Licht" until the text is at least 40
        ' wider than the banner.
        While TextRenderer.MeasureText(Text, Banner.InfoFont).Width < Banner.Width + 40
            Text &= " Licht"
        End While
        Return Text
    End Function

    <Fact>
    Public Sub ATextWiderThanTheBannerScrollsAndThenHides()
        Banner.EnableFading = False
        Info.Show(EnumInfowichtigkeit.Alle, TooLongText())
        Assert.True(WaitFor(Function() Banner.Visible))
        ' Scrolling starts with the label at 0 and then moves it left.
        Assert.Equal(0, Label().Left)
        Assert.True(WaitFor(Function() Label().Left < 0))
        ' The long timeout leaves time for scrolling, which runs longer than the display duration.
        Assert.True(WaitFor(Function() Not Banner.Visible, 15000))
        ' Scrolling ends with the label's right edge inside the banner.
        Assert.True(Label().Right <= Banner.Width)
    End Sub

    <Fact>
    Public Sub ATooLongTextForTheShownBannerScrollsAndThenHidesInBothForms()
        Dim Text As String = TooLongText()
        For Each Show As Action(Of String) In {Sub(T As String) Info.Show(EnumInfowichtigkeit.Alle, T),
                                               Sub(T As String) Info.Show(EnumInfowichtigkeit.Alle, T, True, True)}
            ' A fresh banner for each form of Show, so the first run leaves no state for the
            ' second.
            Banner.Destroy()
            Banner = New frmStandardInfo With {.AnzeigeDauer = 300, .EnableFading = False}
            Info = Banner
            ' A short text first, so the long text replaces a banner that is already visible.
            Show("Kurz")
            Assert.True(WaitFor(Function() Banner.Visible))
            Show(Text)
            Assert.True(WaitFor(Function() Label().Left < 0))
            Assert.True(WaitFor(Function() Not Banner.Visible, 15000))
        Next
    End Sub

    <Fact>
    Public Sub ANewBannerStartsWithTheStoredLook()
        Banner.PositionX = 30
        Banner.PositionY = 500
        Banner.InfoColor = Color.Blue
        Banner.InfoFont = New Font(FontFamily.GenericSerif, 20, FontStyle.Italic)
        Banner.EnableFading = False
        Banner.AnzeigeDauer = 1500
        Banner.InfoWichtigkeit = EnumInfowichtigkeit.NurFehler
        Dim Font As Font = Banner.InfoFont
        ' The new banner below must read these values back through the same Settings.
        Banner.Destroy()

        Banner = New frmStandardInfo
        Assert.Equal(New Point(30, 500), New Point(Banner.PositionX, Banner.PositionY))
        ' PositionY is the banner's bottom edge, not its top.
        Assert.Equal(500, Banner.Bottom)
        ' Compared by ARGB value, because Color equality also compares whether the color is named.
        Assert.Equal(Color.Blue.ToArgb(), Banner.InfoColor.ToArgb())
        ' Fonts are compared by name, size and style, not as objects.
        Assert.Equal({Font.Name, Font.Size.ToString(), Font.Style.ToString()},
                     {Banner.InfoFont.Name, Banner.InfoFont.Size.ToString(), Banner.InfoFont.Style.ToString()})
        Assert.False(Banner.EnableFading)
        Assert.Equal(1500, Banner.AnzeigeDauer)
        Assert.Equal(EnumInfowichtigkeit.NurFehler, Banner.InfoWichtigkeit)
    End Sub

    <Fact>
    Public Sub TheOptionsOpenWithTheBannerValuesAndChangeIt()
        Banner.AnzeigeDauer = 700
        Banner.EnableFading = False
        Dim Left As Integer = Banner.PositionX
        Dim Opened As Object() = Nothing
        AnswerDialog(Of frmInfoOptions)(Sub(Dlg)
                                            Dim Dauer As NumericUpDown = Find(Of NumericUpDown)(Dlg, "numInfoAnzeigeDauer")
                                            Opened = {Dauer.Value, Find(Of CheckBox)(Dlg, "chkInfoEinblendeEffekt").Checked}
                                            ' cmdRechts moves the banner 10 to the right and
                                            ' stores the new left edge in Settings("InfoLeft").
                                            Click(Dlg, "cmdRechts")
                                            Dauer.Value = 1234
                                            Click(Dlg, "OK_Button")
                                        End Sub)
        Info.ShowOptions()
        ' NumericUpDown.Value is a Decimal, so 700 is boxed as 700D.
        Assert.Equal({CObj(700D), False}, Opened)
        Assert.Equal(Left + 10, Banner.PositionX)
        Assert.Equal(CStr(Left + 10), Settings("InfoLeft"))
        Assert.Equal(1234, Info.AnzeigeDauer)
    End Sub

    <Fact>
    Public Sub InfoAnzeigenShowsTheTextAndNothingWhenItIsEmpty()
        Banner.EnableFading = False
        Dim Shown As New List(Of Boolean)
        AnswerDialog(Of frmInfoOptions)(Sub(Dlg)
                                            ' With an empty TextBox2, cmdTest shows nothing; with
                                            ' "Probe" it shows the banner.
                                            Find(Of TextBox)(Dlg, "TextBox2").Text = ""
                                            Click(Dlg, "cmdTest")
                                            Shown.Add(Banner.Visible)
                                            Find(Of TextBox)(Dlg, "TextBox2").Text = "Probe"
                                            Click(Dlg, "cmdTest")
                                            Shown.Add(Banner.Visible)
                                            Click(Dlg, "OK_Button")
                                        End Sub)
        Info.ShowOptions()
        Assert.Equal({False, True}, Shown)
        Assert.Equal("Probe", Label().Text)
    End Sub
End Class
