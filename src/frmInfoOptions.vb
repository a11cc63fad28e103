' Options dialog that edits a frmStandardInfo passed to its constructor. Arrow buttons move it,
' font and color dialogs restyle it, and the test button shows sample text through it. Load copies
' the current fading and duration settings into the controls, and the Loading flag stops the
' change handlers from writing them back meanwhile.
Imports System.Windows.Forms


Public Class frmInfoOptions


    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.Close()
    End Sub


    Private Sub cmdRunter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRunter.Click
        frm.PositionY += 10
    End Sub

    Private Sub cmdHoch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHoch.Click
        frm.PositionY -= 10
    End Sub

    Private Sub cmdRechts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRechts.Click
        frm.PositionX += 10
    End Sub

    Private Sub cmdLinks_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLinks.Click
        frm.PositionX -= 10
    End Sub

    Private Sub cmdSchriftart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSchriftart.Click
        Dim SchriftDialog As New FontDialog
        ' Seeding the dialog with the current font means only an OK result replaces it; cancel
        ' keeps the old font.
        SchriftDialog.Font = frm.InfoFont
        If SchriftDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            frm.InfoFont = SchriftDialog.Font
        End If
    End Sub

    Private Sub cmdSchriftfarbe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSchriftfarbe.Click
        Dim FarbDialog As New ColorDialog
        FarbDialog.Color = frm.InfoColor
        If FarbDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            frm.InfoColor = FarbDialog.Color
        End If
    End Sub

    Private Sub cmdTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTest.Click
        ' An empty text box shows nothing; otherwise the text is shown with importance Keine.
        If Me.TextBox2.Text = "" Then
            Exit Sub
        Else
            frm.Show(EnumInfowichtigkeit.Keine, Me.TextBox2.Text)
        End If
    End Sub

    Private Sub chkInfoEinblendeEffekt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInfoEinblendeEffekt.CheckedChanged
        ' Setting Checked in Load raises this event, so the guard skips the write-back until Load
        ' finishes.
        If Loading Then Exit Sub
        frm.EnableFading = Me.chkInfoEinblendeEffekt.Checked
    End Sub

    Private Sub numInfoAnzeigeDauer_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numInfoAnzeigeDauer.ValueChanged
        If Loading Then Exit Sub
        ' Decimal.ToInt32 truncates toward zero, so 2.7 becomes 2.
        Info.AnzeigeDauer = Decimal.ToInt32(Me.numInfoAnzeigeDauer.Value)
    End Sub


    ''' <summary>
    ''' Starts True so change events raised while Load fills the controls are ignored.
    ''' </summary>
    Private Loading As Boolean = True
    ''' <summary>
    ''' The target form must be stored here because Load reads from it.
    ''' </summary>
    Sub New(ByVal xFrm As frmStandardInfo)
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        frm = xFrm
    End Sub


    Private Sub frmInfoOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.chkInfoEinblendeEffekt.Checked = frm.EnableFading
        Me.numInfoAnzeigeDauer.Value = Info.AnzeigeDauer
        ' Cleared only after both controls are set, so later user edits take effect.
        Loading = False
    End Sub

    Dim frm As frmStandardInfo

End Class
