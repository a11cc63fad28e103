Imports System.Windows.Forms

Public Module modExchange

    ''' <summary>
    ''' Delegate zum Anzeigen einer Nummerneingabebox in regulärer Config.
    ''' </summary>
    ''' <remarks>Parameter: "Title" - der Titel der Box; "Given" - der standardmäßige eingetragene Wert; "ResultDelegate" - das Delegate, welches das Ergebnis empfangen soll.</remarks>
    Public GetNumber As New delGetNumber(AddressOf ExGetNumber)


    ''' <summary>
    ''' Delegate zum Anzeigen einer Messagebox aus der Konfiguration
    ''' </summary>
    ''' <remarks>Parameter: "Message" - der anzuzeigende Text in der Box; "Title" - Titel der Box; "Buttons" - MessageBoxButtons; "Icon" - MessageBoxIcon; "ResultDelegate" - das Delegate, welches das Ergebnis empfangen soll.</remarks>
    Public GetMsgBox As New delGetMsgBox(AddressOf ExGetMsgBox)


    ''' <summary>
    ''' Not assigned here. It stays Nothing until the host sets it.
    ''' </summary>
    Public Settings As clsSettingsManager

    Private Sub ExGetNumber(ByVal Title As String, ByVal Given As String, ByRef ResultDelegate As delIntegerResult)
        'Wird von GetNumber-Delegate aufgerufen
        Dim Result As String
        Result = InputBox("Bitte geben Sie eine Zahl ein", Title, Given)
        ' Non-numeric input, or a number that CInt cannot hold, never calls ResultDelegate. This
        ' includes the empty string that InputBox returns on cancel.
        If IsNumeric(Result) AndAlso Math.Round(CDbl(Result)) >= Integer.MinValue AndAlso Math.Round(CDbl(Result)) <= Integer.MaxValue Then
            ResultDelegate(CInt(Result))
        End If
    End Sub

    ''' <summary>
    ''' The DialogResult from MessageBox.Show is cast to MsgBoxResult. Both enums use the same
    ''' numbers for OK, Cancel, Yes, No and the rest.
    ''' </summary>
    Private Sub ExGetMsgBox(ByVal Message As String, ByVal Title As String, _
                            ByVal Buttons As MessageBoxButtons, ByVal Icon As MessageBoxIcon, _
                            ByRef ResultDelegate As delMsgBoxResult)
        'Wird von GetMsgbox-Delegate aufgerufen
        ResultDelegate(CType(MessageBox.Show(Message, Title, Buttons, Icon), MsgBoxResult))
    End Sub
End Module
