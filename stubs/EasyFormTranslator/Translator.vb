' Stand-in for the EasyFormTranslator library, which no package registry serves: only the members
' that the program calls. A language is one "<lang>.json" file of name/text pairs in a folder.
Imports System.Text.Json

''' <summary>
''' Sets the Text of each control whose Name has an entry in the chosen language.
''' </summary>
Public Class SimpleFormTranslator
    Private ReadOnly translations As Dictionary(Of String, Dictionary(Of String, String))

    Public Sub New(translations As Dictionary(Of String, Dictionary(Of String, String)))
        Me.translations = translations
    End Sub

    Public Sub TranslateForm(form As Form, language As String)
        Dim texts As Dictionary(Of String, String) = Nothing
        If Not translations.TryGetValue(language, texts) Then Return
        For Each ctrl In JsonGenerator.AllControls(form)
            Dim text As String = Nothing
            If texts.TryGetValue(ctrl.Name, text) Then ctrl.Text = text
        Next
    End Sub
End Class

Public Class TranslationLoader
    ''' <summary>
    ''' Reads every *.json file of the folder, keyed by the file's name without extension.
    ''' </summary>
    Public Shared Function LoadTranslationsFromFolder(folder As String) As Dictionary(Of String, Dictionary(Of String, String))
        Dim result As New Dictionary(Of String, Dictionary(Of String, String))
        For Each file In Directory.GetFiles(folder, "*.json").OrderBy(Function(f) f)
            result(Path.GetFileNameWithoutExtension(file)) = JsonSerializer.Deserialize(Of Dictionary(Of String, String))(IO.File.ReadAllText(file))
        Next
        Return result
    End Function
End Class

Public Class JsonGenerator
    ''' <summary>
    ''' Writes the named controls' texts (inputs and excluded controls left out), then the
    ''' dictionary's pairs, as one language file. False when it cannot be written.
    ''' </summary>
    Public Shared Function GenerateFormJson(form As Form, filePath As String, dictionary As Dictionary(Of String, String), excluded As List(Of Control)) As Boolean
        Try
            Dim texts As New Dictionary(Of String, String)
            For Each ctrl In AllControls(form)
                If ctrl.Name <> "" AndAlso ctrl.Text <> "" AndAlso Not TypeOf ctrl Is TextBoxBase AndAlso Not TypeOf ctrl Is ComboBox AndAlso
                   (excluded Is Nothing OrElse Not excluded.Contains(ctrl)) Then texts(ctrl.Name) = ctrl.Text
            Next
            If dictionary IsNot Nothing Then
                For Each pair In dictionary
                    texts(pair.Key) = pair.Value
                Next
            End If
            File.WriteAllText(filePath, JsonSerializer.Serialize(texts, New JsonSerializerOptions With {.WriteIndented = True, .Encoder = Text.Encodings.Web.JavaScriptEncoder.UnsafeRelaxedJsonEscaping}))
            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The form itself and every control below it.
    ''' </summary>
    Friend Shared Iterator Function AllControls(parent As Control) As IEnumerable(Of Control)
        Yield parent
        For Each child As Control In parent.Controls
            For Each ctrl In AllControls(child)
                Yield ctrl
            Next
        Next
    End Function
End Class
