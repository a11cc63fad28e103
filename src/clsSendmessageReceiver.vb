''' <summary>
''' A form that is never shown and exists only to own a window handle that senders can post messages
''' to. Initialisieren creates the shared instance and its handle, and MessageReceived raises each
''' message addressed to it.
''' </summary>
Public Class clsSendmessageReceiver
    Inherits Form

    Public Shared Instance As clsSendmessageReceiver

    Public Shared Event MessageReceived(ByRef m As System.Windows.Forms.Message)


    Public Shared ReadOnly Property hWnd() As IntPtr
        Get
            ' This throws a NullReferenceException if Initialisieren has not run yet or
            ' DestroyWindow has cleared Instance.
            Return Instance.Handle
        End Get
    End Property

    Public Shared Sub Initialisieren(ByVal Title As String)
        Instance = New clsSendmessageReceiver
        Instance.Text = Title
        Instance.CreateHandle()
    End Sub

    Public Shared Sub DestroyWindow()
        If Instance IsNot Nothing Then Instance.Dispose()
        Instance = Nothing
    End Sub

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' Only messages for this window's own handle are forwarded, and each one still reaches
        ' MyBase.WndProc afterwards.
        If m.HWnd = Me.Handle Then
            RaiseEvent MessageReceived(m)
        End If
        MyBase.WndProc(m)
    End Sub

End Class
