''' <summary>
''' Stand-in for the host program's updater. It does only what clsSettingsManager.Save asks of it:
''' "Updater.exe -deletefile PATH" deletes the file at PATH.
''' </summary>
Module Updater
    Function Main(ByVal Args() As String) As Integer
        If Args.Length < 2 OrElse Args(0) <> "-deletefile" Then Return 1
        ' The path is handed on unquoted, so a path with spaces arrives in several parts.
        IO.File.Delete(String.Join(" ", Args, 1, Args.Length - 1))
        Return 0
    End Function
End Module
