' Keeps one shared AppSettings object in memory and stores it as indented JSON in
' Config/settings.json. Load replaces that object from the file. Save writes it back and creates
' the folder first.
Imports System.IO
Imports System.Text.Json

Public Class SettingsManager
    Private Shared ReadOnly settingsPath As String = Path.Combine("Config", "settings.json")
    Public Shared Settings As New AppSettings()

    Public Shared Sub Load()
        Try
            If Not File.Exists(settingsPath) Then
                Save()
                Exit Sub
            End If
            Settings = JsonSerializer.Deserialize(Of AppSettings)(File.ReadAllText(settingsPath))
            ' Copies the saved UI_Lang_Combo value into Form1.currentLanguage. The result is
            ' Nothing when that entry or its value is absent.
            Form1.currentLanguage = Settings.Controls.FirstOrDefault(Function(c) c.Name = "UI_Lang_Combo")?.Value?.ToString()
        Catch
            ' If the file cannot be read or parsed, it is overwritten with the current in-memory
            ' settings.
            Save()
        End Try
    End Sub

    Public Shared Function GetControlValue(CtrlName As String) As ControlState
        ' Returns Nothing when no control of that name is stored.
        Return Settings.Controls.FirstOrDefault(Function(c) c.Name = CtrlName)
    End Function
    Public Shared Sub Save()
        Dim dir = Path.GetDirectoryName(settingsPath)
        If Not Directory.Exists(dir) Then Directory.CreateDirectory(dir)
        Dim json = JsonSerializer.Serialize(Settings, New JsonSerializerOptions With {.WriteIndented = True})
        File.WriteAllText(settingsPath, json)
    End Sub
End Class
