' Keeps string settings in memory by name and stores them in an XML file of Setting elements with
' Name and Value attributes. The constructor loads the file only if it exists. Reading a missing
' name adds it to the dictionary, so it is written out by the next Save. Save rewrites the whole
' file from the dictionary. If writing is refused, Save first asks Updater.exe to delete the file
' and then tries once more.
Imports System.Collections.Generic
Imports System.Xml


Public Class clsSettingsManager
    ''' <summary>
    ''' Keys are compared case-sensitively by the default Dictionary comparer, so "Color" and
    ''' "color" are two separate settings.
    ''' </summary>
    Private mSettings As New Dictionary(Of String, String)
    Private mFile As IO.FileInfo

    Public Sub New(ByVal FromFile As String)
        mFile = New IO.FileInfo(FromFile)
        ' With no file present, the dictionary starts empty and every getter falls back to its
        ' default.
        If mFile.Exists Then Load()
    End Sub

    Private Sub Load()
        'Diese Funktion wird dazu benutzt, Settings zu laden.
        Try
            Using MyReader As New Xml.XmlTextReader(mFile.FullName)
                With MyReader
                    ' With no resolver, DTDs or entities that the file references are not fetched.
                    .XmlResolver = Nothing
                    While .Read()
                        ' Only elements named Setting are taken. The root Settings element and its
                        ' Count attribute are ignored.
                        If .Name = "Setting" Then
                            ' A duplicate Name or a missing Name attribute makes Add throw, which
                            ' sends the whole load into the Catch below.
                            mSettings.Add(.GetAttribute("Name"), .GetAttribute("Value"))
                        End If
                    End While
                    .Close()
                End With
            End Using
        Catch
            ' Any read error discards every setting, including those already added, and deletes
            ' the file, so the next Save writes a fresh one.
            MessageBox.Show("Die Datei, die Ihre Einstellungen enthält, ist fehlerhaft. Sie wird gelöscht und Ihre Einstellungen auf die Standardwerte zurückgesetzt.")
            mFile.Delete()
            mSettings.Clear()
        End Try

    End Sub

    Public Sub Save()
        Dim writer As XmlTextWriter
        Try
            ' Only UnauthorizedAccessException is caught here. Any other exception from opening
            ' the file reaches the caller.
            writer = New XmlTextWriter(mFile.FullName, System.Text.Encoding.Unicode)
        Catch ex As UnauthorizedAccessException

            Dim TryProcess As System.Diagnostics.Process
            ' The helper is given six seconds to delete the file. If it is still running after
            ' that, the user is asked to delete the file by hand before the one retry.
            TryProcess = System.Diagnostics.Process.Start(Application.StartupPath & "\Updater.exe", "-deletefile " & mFile.FullName)
            TryProcess.WaitForExit(6000)
            If Not TryProcess.HasExited Then
                MessageBox.Show("Ihre Einstellungen können nicht gespeichert werden, weil Sie als normaler User keinen Zugriff auf die Datei Settings.xml haben (weil sie von einem Administrator erstellt wurde). Bitte löschen Sie die Datei (" & mFile.FullName & ") und klicken Sie anschließend auf OK.")
                Try
                    writer = New XmlTextWriter(mFile.FullName, System.Text.Encoding.Unicode)
                Catch
                    MessageBox.Show("Die Settingsdatei konnte noch immer nicht erstellt werden. Vermutlich haben Sie keinen Zugriff auf den Ordner selbst. Bitte kontaktieren Sie uns (kontakt@support.example)", "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End Try
            Else
                Try
                    writer = New XmlTextWriter(mFile.FullName, System.Text.Encoding.Unicode)
                Catch
                    MessageBox.Show("Ihre Einstellungen können nicht gespeichert werden, weil Sie keinen Zugriff auf die Datei " & mFile.FullName & " oder den enthaltenden Ordner haben.")
                    Exit Sub
                End Try
            End If


        End Try

        With writer
            .Formatting = Formatting.Indented 'Sorgt dafür, dass alles schön Einrückt
            .Indentation = 4
            .WriteStartDocument() 'Schreibt Öffnungstags
            .WriteStartElement("Settings") 'Schreibt ein neues Element
            ' The count is written for completeness only, because Load never reads it back.
            .WriteAttributeString("Count", mSettings.Count)
            'Wir gehen nun alle Settings durch und schreiben das in die XML-Datei.
            Dim TempKVP As KeyValuePair(Of String, String)
            ' Each entry becomes a Setting element, for example Name "Port" and Value "80" gives
            ' <Setting Name="Port" Value="80" />.
            For Each TempKVP In mSettings
                .WriteStartElement("Setting")
                .WriteAttributeString("Name", TempKVP.Key)
                .WriteAttributeString("Value", TempKVP.Value)
                .WriteEndElement()
            Next
            .WriteEndElement()
            .WriteEndDocument()
            .Close()
        End With

    End Sub

    Default Public Property Setting(ByVal Name As String) As String
        Get
            ' A missing key throws KeyNotFoundException, which is turned into an empty entry. For
            ' example, reading "X" for the first time returns "" and makes SettingExists("X")
            ' True.
            Try
                Return mSettings(Name)
            Catch ex As Exception
                mSettings.Add(Name, "")
                Return ""
            End Try
        End Get
        Set(ByVal value As String)
            If mSettings.ContainsKey(Name) Then
                mSettings(Name) = value
            Else
                mSettings.Add(Name, value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The default is stored only on the first miss. After GetSettingWithDefault("A", "1"), a later
    ''' call with "2" still returns "1".
    ''' </summary>
    Public Function GetSettingWithDefault(ByVal Name As String, ByRef DefaultValue As String) As String
        Try
            Return mSettings(Name)
        Catch ex As Exception
            mSettings.Add(Name, DefaultValue)
            Return DefaultValue
        End Try
    End Function

    Public Function SettingExists(ByVal Name As String) As Boolean
        Return mSettings.ContainsKey(Name)
    End Function

    ''' <summary>
    ''' Ausschließlich debugging!
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetSettingStringList() As String
        Dim ReturnString As String = ""
        Dim TempKVP As KeyValuePair(Of String, String)
        ' Output has the form "A: 1;  B: 2;  ", with a trailing separator and entries in
        ' dictionary order.
        For Each TempKVP In mSettings
            ReturnString = ReturnString & TempKVP.Key & ": " & TempKVP.Value & ";  "
        Next
        Return ReturnString
    End Function
End Class
