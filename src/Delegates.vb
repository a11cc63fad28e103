''' <summary>
''' Delegate signatures for marshalling calls onto the UI thread and for prompts that hand their
''' answer back through a ByRef result delegate.
''' </summary>
Public Delegate Sub SimpleDelegate()
Public Delegate Sub delGetMsgBox(ByVal Message As String, ByVal Title As String, ByVal Buttons As System.Windows.Forms.MessageBoxButtons, ByVal Icon As System.Windows.Forms.MessageBoxIcon, ByRef ResultDelegate As delMsgBoxResult)
Public Delegate Sub delGetNumber(ByVal Title As String, ByVal Given As String, ByRef ResultDelegate As delIntegerResult)
Public Delegate Sub delIntegerResult(ByVal Result As Integer)
Public Delegate Sub delMsgBoxResult(ByVal Result As MsgBoxResult)
