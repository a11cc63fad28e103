''' <summary>
''' Lets the user pick how an A/B output handler treats its actions. The mode numbers are the ones
''' that clsABOutputHandler.DoHandlingForActions reads.
''' </summary>
Public Class frmHandlerTypeAuswahl

    ''' <summary>
    ''' Returns the picked mode 1 to 6, or 0 when the dialog is cancelled. Preselected 0 picks none.
    ''' </summary>
    Public Function ShowDlg(ByVal DescA As String, ByVal DescB As String, ByVal Preselected As Integer) As Integer
        Dim Choices() As RadioButton = {rad1, rad2, rad3, rad4, rad5, rad6}
        rad1.Text = "Bei """ & DescB & """ nur die erste Aktion, bei """ & DescA & """ alle außer der ersten"
        rad2.Text = "Bei """ & DescA & """ nur die erste Aktion, bei """ & DescB & """ alle außer der ersten"
        rad3.Text = "Bei """ & DescB & """ die Aktionen 1, 3, 5, ..., bei """ & DescA & """ die Aktionen 2, 4, ..."
        rad4.Text = "Bei """ & DescA & """ die Aktionen 1, 3, 5, ..., bei """ & DescB & """ die Aktionen 2, 4, ..."
        rad5.Text = "Nur bei """ & DescA & """ fortfahren"
        rad6.Text = "Nur bei """ & DescB & """ fortfahren"
        If Preselected > 0 Then Choices(Preselected - 1).Checked = True

        If ShowDialog() = DialogResult.OK Then
            For QQ As Integer = 0 To 5
                If Choices(QQ).Checked Then Return QQ + 1
            Next
        End If
        Return 0
    End Function

End Class
