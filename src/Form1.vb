' Main window of a desktop front end that runs speech recognition through whisper-cli, with ffmpeg
' and GGML model files beside it. On load it restores saved settings, builds the translation
' system and checks the tools (CheckFiles, FindFileInLastFolder and Searcher). It then lists the
' .bin models as rows of TableLayoutPanel4, keyed by path in modelRows, and opens the download
' dialog when something required is absent. Every change to modelRows ends in UpdateComboBoxItems,
' which feeds the preferred-model combo and the Model column of the media grid DataGridView1.
' Visible text comes from the translator and GetLocalizedString, which falls back to enLangDict.
' Worker threads must write to controls through AppendTextSafe or SetTextSafe.
Imports System.Runtime.InteropServices.ComTypes
Imports System.Text
Imports EasyFormTranslator
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Text.Json
Imports System.IO
Imports System.Reflection.PortableExecutable
Partial Public Class Form1
    Inherits Form

    ''' <summary>
    ''' Built in InitializeTranslationSystem and Nothing before it; UpdateLanguage checks for that
    ''' before translating.
    ''' </summary>
    Private translator As SimpleFormTranslator
    ''' <summary>
    ''' These folder names are relative, so every Directory and Path call below resolves them
    ''' against the process's current directory.
    ''' </summary>
    Private Const WhisperFolder As String = "Whisper"
    Private Const WhisperExe As String = "whisper-cli.exe"
    Private Const ffmpegFolder As String = "ffmpeg"
    Private Const ffmpegExe As String = "ffmpeg.exe"
    Private Const ModelFolder As String = "Models"
    Private Const TranslationsFolder As String = "Translations"
    ''' <summary>
    ''' English fallback texts used by GetLocalizedString; GenerateJsonWithHotkey also copies it as
    ''' the base that the current language overrides.
    ''' </summary>
    Dim enLangDict As Dictionary(Of String, String)
    ''' <summary>
    ''' Controls whose text GenerateFormJson leaves out; it is filled in New only after
    ''' InitializeComponent has created them.
    ''' </summary>
    Dim ExcludeTranslation As List(Of Control)
    ''' <summary>
    ''' Language code, then text key, then translated text, loaded from the Translations folder.
    ''' </summary>
    Dim translations As Dictionary(Of String, Dictionary(Of String, String))
    ''' <summary>
    ''' Name of the first subfolder under Whisper, mapped to the full path of whisper-cli.exe inside
    ''' it; Nothing when Searcher found none.
    ''' </summary>
    Dim ListOfWhispers As Dictionary(Of String, String)
    ''' <summary>
    ''' Keyed by the model path exactly as it was given, so a relative and an absolute path to one
    ''' file are two keys; key order drives both model lists.
    ''' </summary>
    Dim modelRows As Dictionary(Of String, ModelRow)
    ''' <summary>
    ''' Set in CheckFiles and changed by WhisperInstances_Combo; when it is empty Form1_Load skips
    ''' the -h run.
    ''' </summary>
    Dim WhisperExeFullPath As String
    Dim ffmpegExeFullPath As String
    ''' <summary>
    ''' Shared across all Form1 instances; while it is Nothing or empty, UpdateLanguage falls back
    ''' to "en".
    ''' </summary>
    Public Shared currentLanguage As String

    ''' <summary>
    ''' Searcher clears and refills this combo on every call. Because CheckFiles runs the ffmpeg
    ''' search before the Whisper search, the Whisper search sets its final items.
    ''' </summary>
    Friend WithEvents WhisperInstances_Combo As ComboBox

    Dim cancellationTokenSource1 As CancellationTokenSource
    ''' <summary>
    ''' Seconds of media in the run and seconds done; totalSec -1 switches the progress off.
    ''' </summary>
    Dim totalSec As Double = -1
    Dim currentSec As Double
    ''' <summary>
    ''' Choices for LangWhisper_Combo; "auto" is first, so the index-0 default in Form1_Load picks
    ''' it.
    ''' </summary>
    Private Shared ReadOnly WhisperLanguages As String() = {"auto", "en", "zh", "de", "es", "ru", "ko", "fr", "ja", "pt", "tr", "pl", "ca", "nl", "ar", "sv", "it", "id", "hi", "fi", "vi", "he", "uk", "el", "ms", "cs", "ro", "da", "hu", "ta", "no", "th", "ur", "hr", "bg", "lt", "la", "mi", "ml", "cy", "sk", "te", "fa", "lv", "bn", "sr", "az", "sl", "kn", "et", "mk", "br", "eu", "is", "hy", "ne", "mn", "bs", "kk", "sq", "sw", "gl", "mr", "pa", "si", "km", "sn", "yo", "so", "af", "oc", "ka", "be", "tg", "sd", "gu", "am", "yi", "lo", "uz", "fo", "ht", "ps", "tk", "nn", "mt", "sa", "lb", "my", "bo", "tl", "mg", "as", "tt", "haw", "ln", "ha", "ba", "jw", "su", "yue"}

    ''' <summary>
    ''' Adds one row for each top-level .bin file in Models. GetFilesByExtension throws when the
    ''' folder is missing, which is why Form1_Load checks it first. The returned paths begin with
    ''' "Models\", so AddNewModelRow marks them AutoScan.
    ''' </summary>
    Sub ReadModelsFromFolder()
        Dim matchingFiles = GetFilesByExtension(ModelFolder, ".bin")
        For Each matchingFile In matchingFiles
            AddNewModelRow(matchingFile, -1)
        Next
    End Sub
    ''' <summary>
    ''' Collects three flags and a message text; lines are joined with vbLf. Result needs ffmpeg,
    ''' whisper-cli and at least one model, while a missing Translations folder only adds a line.
    ''' Example: with ffmpeg and Models both missing, Text is "File ffmpeg.exe is not exist." then
    ''' "Folder Models is not exist.". When everything needed is present, Text is replaced by
    ''' "Successfully".
    ''' </summary>
    Function CheckFiles() As CheckFilesType
        Dim CheckFile As New CheckFilesType
        Dim result As Boolean
        CheckFile.Text = ""

        Dim ffmpegs As Dictionary(Of String, String) = Searcher(ffmpegFolder, ffmpegExe)
        If ffmpegs IsNot Nothing Then
            result = True
            ' Takes the entry that Keys lists first among the ffmpeg copies found anywhere under
            ' the ffmpeg folder.
            ffmpegExeFullPath = ffmpegs(ffmpegs.Keys.First)
        Else
            CheckFile.Text = String.Format("File {0} is not exist.", ffmpegExe)
            result = False
        End If
        CheckFile.ffmpeg = result


        ' Presence is judged only in the last subfolder by name, while the choices come from every
        ' subfolder. A whisper-cli.exe found only in an earlier subfolder counts as missing.
        Dim Whispers = FindFileInLastFolder(WhisperFolder)
        If Not Whispers.Result Then
            If CheckFile.Text = "" Then
                CheckFile.Text = String.Format("File {0} is not exist.", WhisperExe)
            Else
                CheckFile.Text &= vbLf & String.Format("File {0} is not exist.", WhisperExe)
            End If
        Else
            ' Заполняем список когда уверены что файл Whisper доступен
            ListOfWhispers = Searcher(WhisperFolder, WhisperExe)
            ' The combo text saved from the last session; it is reused while that folder still
            ' holds a whisper-cli, otherwise the copy from the last folder is used.
            Dim LastValueWhisper = SettingsManager.GetControlValue(WhisperInstances_Combo.Name)

            If LastValueWhisper IsNot Nothing And ListOfWhispers IsNot Nothing Then
                Try
                    If ListOfWhispers.ContainsKey(LastValueWhisper.Value.ToString()) Then
                        WhisperExeFullPath = ListOfWhispers(LastValueWhisper.Value.ToString())
                    Else
                        WhisperExeFullPath = Whispers.Text
                    End If

                Catch ex As Exception
                    If ListOfWhispers.Count > 0 Then
                        Dim firstPair = ListOfWhispers.First()
                    End If
                End Try
            Else
                WhisperExeFullPath = Whispers.Text
            End If

        End If
        CheckFile.Whisper = Whispers.Result
        Dim TranslationFolderExist As Boolean
        ' Form1_Load calls SetupForm before this, and InitializeTranslationSystem creates the
        ' folder, so this line normally reports nothing.
        TranslationFolderExist = Directory.Exists(TranslationsFolder)
        If TranslationFolderExist = False Then
            If CheckFile.Text = "" Then
                CheckFile.Text = String.Format("Folder {0} is not exist.", TranslationsFolder)
            Else
                CheckFile.Text &= vbLf & String.Format("Folder {0} is not exist.", TranslationsFolder)
            End If
        End If

        Dim ModelFolderExist As Boolean
        Dim ModelExist As Boolean
        ModelFolderExist = Directory.Exists(ModelFolder)
        If ModelFolderExist = False Then
            If CheckFile.Text = "" Then
                CheckFile.Text = String.Format("Folder {0} is not exist.", ModelFolder)
            Else
                CheckFile.Text &= vbLf & String.Format("Folder {0} is not exist.", ModelFolder)
            End If
            ModelExist = False
        Else
            'Надо проверить что там есть файл
            ModelExist = Directory.EnumerateFiles(ModelFolder, "*.bin", SearchOption.TopDirectoryOnly).Any()
        End If
        CheckFile.Model = ModelExist
        CheckFile.Result = result And Whispers.Result And ModelExist
        If CheckFile.Result Then
            CheckFile.Text = "Successfully"
        End If
        Return CheckFile
    End Function
    ''' <summary>
    ''' Picks the last first-level subfolder by string order and searches it recursively for
    ''' whisper-cli.exe, whatever basePath is. The names are not sorted as numbers: "v1.7.10" sorts
    ''' before "v1.7.4", so v1.7.4 is chosen. Errors, including those thrown by GetSubfolders, end
    ''' as Result False with the message in Text.
    ''' </summary>
    Public Shared Function FindFileInLastFolder(basePath As String) As CheckFilesType
        Dim result As New CheckFilesType
        Try
            ' Проверяем, существует ли базовый путь
            If Not Directory.Exists(basePath) Then
                result.Result = False
                result.Text = $"Базовая папка не существует: {basePath}"
                Console.WriteLine($"Базовая папка не существует: {basePath}")
                Return result
            End If

            ' Получаем все подпапки первого уровня
            Dim subfolders = GetSubfolders(basePath)

            If subfolders Is Nothing OrElse subfolders.Count = 0 Then
                result.Result = False
                result.Text = $"Подпапки не найдены"
                Console.WriteLine("Подпапки не найдены")
                Return result
            End If

            ' Находим последнюю подпапку (по имени)
            Dim lastFolder = subfolders.OrderBy(Function(f) IO.Path.GetFileName(f)).Last()

            Console.WriteLine($"Поиск в последней папке: {lastFolder}")

            ' Ищем файл в последней папке рекурсивно
            result = SearchFileInFolder(lastFolder, WhisperExe)
            Return result

        Catch ex As Exception
            result.Result = False
            result.Text = $"Ошибка при поиске файла: {ex.Message}"
            Console.WriteLine($"Ошибка при поиске файла: {ex.Message}")
            Return result
        End Try
    End Function
    ''' <summary>
    ''' Searches recursively; on success Text holds files(0), the first path in the order the file
    ''' system returned them.
    ''' </summary>
    Private Shared Function SearchFileInFolder(folderPath As String, fileName As String) As CheckFilesType
        Dim result As New CheckFilesType()

        If Not Directory.Exists(folderPath) Then
            result.Result = False
            result.Text = $"Папка не существует: {folderPath}"
            Console.WriteLine($"Папка не существует: {folderPath}")
            Return result
        End If

        Try
            ' Рекурсивный поиск файла
            Dim files As String() = Directory.GetFiles(folderPath, fileName, SearchOption.AllDirectories)

            If files.Length > 0 Then
                ' Файл найден
                result.Result = True
                result.Text = files(0) ' Полный путь к найденному файлу
                Console.WriteLine($"Файл найден: {files(0)}")
                Console.WriteLine($"Всего найдено файлов: {files.Length}")
            Else
                ' Файл не найден
                result.Result = False
                result.Text = $"Файл {fileName} не найден в папке {folderPath} и ее подпапках"
                Console.WriteLine($"Файл {fileName} не найден в папке {folderPath} и ее подпапках")
            End If

            Return result

        Catch ex As Exception
            result.Result = False
            result.Text = $"Ошибка при поиске файла в папке {folderPath}: {ex.Message}"
            Console.WriteLine($"Ошибка при поиске файла в папке {folderPath}: {ex.Message}")
            Return result
        End Try
    End Function
    ''' <summary>
    ''' Throws DirectoryNotFoundException for a missing folder; any other error is rethrown wrapped,
    ''' with the original as the inner exception.
    ''' </summary>
    Public Shared Function GetSubfolders(folderPath As String, Optional searchOption As SearchOption = SearchOption.TopDirectoryOnly) As List(Of String)
        Dim subfolders As New List(Of String)

        If Not Directory.Exists(folderPath) Then
            Throw New DirectoryNotFoundException($"Папка не найдена: {folderPath}")
        End If

        Try
            ' Получаем все подпапки в указанной папке
            Dim folders = Directory.GetDirectories(folderPath, "*", searchOption)
            subfolders.AddRange(folders)
        Catch ex As Exception
            ' Обработка исключений, например, при отсутствии доступа к папке
            Throw New Exception($"Ошибка при сканировании папки: {ex.Message}", ex)
        End Try

        Return subfolders
    End Function
    ''' <summary>
    ''' Returns Nothing for a missing folder, no match or any exception, and never an empty
    ''' dictionary. Callers therefore test only for Nothing. Each key is the folder name that
    ''' follows "Whisper\" in the match's path.
    ''' </summary>
    Function Searcher(FolderName As String, exeName As String) As Dictionary(Of String, String)
        Dim Whispers As New Dictionary(Of String, String)
        If Not Directory.Exists(FolderName) Then
            Console.WriteLine("Папка не существует: " & FolderName)
            Return Nothing
        End If
        Try
            ' Поиск файла рекурсивно во всех подпапках
            Dim files As String() = Directory.GetFiles(FolderName, exeName, SearchOption.AllDirectories)
            Dim result As Boolean
            result = files.Length > 0
            'Чистим выходные экземпляры
            WhisperInstances_Combo.Items.Clear()
            If result Then
                Dim item As String
                For Each file As String In files
                    item = ExtractFolderAfterWhisper(file)
                    ' Two matches under the same first subfolder, or two ffmpeg copies whose paths
                    ' lack "Whisper\" (both keyed ""), share a key: the first one found is kept.
                    If Whispers.ContainsKey(item) Then Continue For
                    Whispers.Add(item, file)
                    WhisperInstances_Combo.Items.Add(item)
                Next
                Return Whispers
            Else
                Return Nothing
            End If


        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Returns the segment right after the first "Whisper\" in the path, matched without regard to
    ''' case. Example: "Whisper\v1.7\bin\whisper-cli.exe" gives "v1.7". "Whisper\whisper-cli.exe"
    ''' has no later separator, so it gives "whisper-cli.exe". An ffmpeg path such as
    ''' "ffmpeg\bin\ffmpeg.exe" gives "".
    ''' </summary>
    Public Function ExtractFolderAfterWhisper(path As String) As String
        ' Если строка пустая, возвращаем пустую строку
        If String.IsNullOrWhiteSpace(path) Then Return ""

        Dim targetFolder As String = "Whisper\"
        ' Mono gives "/" as the separator.
        path = path.Replace("/", "\")
        Dim startIndex As Integer = path.IndexOf(targetFolder, StringComparison.OrdinalIgnoreCase)

        ' Если "Whisper\" не найдена, возвращаем пустую строку
        If startIndex = -1 Then Return ""

        ' Вычисляем индекс, с которого начинается искомая подстрока
        startIndex += targetFolder.Length

        ' Находим следующий разделитель "\" после целевой папки
        Dim endIndex As Integer = path.IndexOf("\", startIndex)

        ' Если разделитель не найден, возвращаем всё оставшееся от целевой папки до конца строки
        If endIndex = -1 Then Return path.Substring(startIndex)

        ' Извлекаем подстроку между "Whisper\" и следующим "\"
        Return path.Substring(startIndex, endIndex - startIndex)
    End Function
    ''' <summary>
    ''' Returns Nothing on cancel. Callers that assign it to a Text property get "", and
    ''' FileExists(Nothing) is False, so a cancel adds nothing.
    ''' </summary>
    Public Shared Function OpenFileDialog(Optional fileExtensions As String = "", Optional defaultPath As String = "") As String
        ' fileExtensions - строка с расширениями через точку с запятой (например: ".txt;.docx;.pdf")
        ' defaultPath - путь по умолчанию для диалога

        Using dialog As New System.Windows.Forms.OpenFileDialog()
            ' Устанавливаем фильтр если указаны расширения
            If Not String.IsNullOrEmpty(fileExtensions) Then
                dialog.Filter = CreateFilterString(fileExtensions)
            Else
                dialog.Filter = "Все файлы (*.*)|*.*"
            End If

            ' Устанавливаем начальную папку
            If Not String.IsNullOrEmpty(defaultPath) Then
                ' A folder opens the dialog there; an existing file also preselects its name.
                If Directory.Exists(defaultPath) Then
                    dialog.InitialDirectory = defaultPath
                ElseIf File.Exists(defaultPath) Then
                    dialog.InitialDirectory = Path.GetDirectoryName(defaultPath)
                    dialog.FileName = Path.GetFileName(defaultPath)
                End If
            End If

            ' Настройки диалога
            dialog.FilterIndex = 1
            dialog.RestoreDirectory = True
            dialog.Title = "Выберите файл"

            ' Показываем диалог и возвращаем результат
            If dialog.ShowDialog() = DialogResult.OK Then
                Return dialog.FileName
            Else
                Return Nothing ' Пользователь отменил выбор
            End If
        End Using
    End Function
    ''' <summary>
    ''' Example: ".bin" gives "Файлы BIN (*.bin)|*.bin|Все файлы (*.*)|*.*". FilterIndex 1 in the
    ''' dialog then shows the first given extension.
    ''' </summary>
    Private Shared Function CreateFilterString(extensions As String) As String
        ' Преобразует строку расширений в формат фильтра для диалога
        ' Пример: ".txt;.docx" -> "Файлы TXT (*.txt)|*.txt|Файлы DOCX (*.docx)|*.docx|..."

        If String.IsNullOrEmpty(extensions) Then
            Return "Все файлы (*.*)|*.*"
        End If

        ' Разделяем расширения
        Dim extList As String() = extensions.Split(";"c)
        Dim sb As New System.Text.StringBuilder()

        ' Строим фильтры
        For Each ext In extList
            If Not String.IsNullOrWhiteSpace(ext) Then
                ' Убираем точку если она есть
                Dim cleanExt = ext.Trim()
                If cleanExt.StartsWith(".") Then
                    cleanExt = cleanExt.Substring(1)
                End If

                If sb.Length > 0 Then sb.Append("|")
                sb.Append($"Файлы {cleanExt.ToUpper()} (*.{cleanExt})|*.{cleanExt}")
            End If
        Next

        ' Добавляем фильтр для всех файлов
        sb.Append("|Все файлы (*.*)|*.*")

        Return sb.ToString()
    End Function
    ''' <summary>
    ''' Translations must be loaded before UpdateLanguage can translate, and KeyPreview lets the
    ''' form see the hotkeys before focused controls do.
    ''' </summary>
    Private Sub SetupForm()
        ' Инициализируем систему переводов
        InitializeTranslationSystem()

        ' Обновляем интерфейс
        UpdateLanguage()

        ' Включаем KeyPreview для обработки горячих клавиш
        Me.KeyPreview = True
    End Sub
    ''' <summary>
    ''' Writes the current form texts to Translations/&lt;language&gt;.json, starting from
    ''' enLangDict and overlaid with the current language. If currentLanguage has no loaded entry,
    ''' the lookup throws and the Catch shows the message.
    ''' </summary>
    Private Sub GenerateJsonWithHotkey()
        Try
            ' Получаем путь к текущему файлу перевода
            Dim translationFile As String = $"{TranslationsFolder}/{currentLanguage}.json"

            ' Создаем полный словарь: базовый + переведенный
            Dim fullDictionary As New Dictionary(Of String, String)(enLangDict)

            ' Добавляем/переопределяем переводами текущего языка
            For Each translation As KeyValuePair(Of String, String) In translations(currentLanguage)
                fullDictionary(translation.Key) = translation.Value
            Next
            ' Генерируем JSON с текущим интерфейсом
            If JsonGenerator.GenerateFormJson(Me, translationFile, fullDictionary, ExcludeTranslation) Then

                ShowHotkeyNotification($"JSON сгенерирован для языка: {currentLanguage}")

            Else
                ShowHotkeyNotification("Ошибка генерации JSON", True)
            End If

        Catch ex As Exception
            ShowHotkeyNotification($"Ошибка: {ex.Message}", True)
        End Try
    End Sub

    ''' <summary>
    ''' Показывает уведомление о выполнении горячей клавиши
    ''' </summary>
    Private Sub ShowHotkeyNotification(message As String, Optional isError As Boolean = False)
        MessageBox.Show(message, If(isError, "Ошибка", "Успех"),
                           MessageBoxButtons.OK,
                           If(isError, MessageBoxIcon.Error, MessageBoxIcon.Information))

        ' Можно также вывести в консоль (удобно для разработки)
        Console.WriteLine($"[HOTKEY] {message}")
    End Sub

    ''' <summary>
    ''' Инициализирует систему переводов
    ''' </summary>
    Private Sub InitializeTranslationSystem()
        Try
            ' Создаем папку для переводов если не существует
            If Not Directory.Exists(TranslationsFolder) Then
                Directory.CreateDirectory(TranslationsFolder)

            End If

            ' Загружаем переводы из файлов
            translations = TranslationLoader.LoadTranslationsFromFolder(TranslationsFolder)
            ' Если переводов нет, создаем базовые
            If translations.Count = 0 Then
                JsonGenerator.GenerateFormJson(Me, $"{TranslationsFolder}/en.json", Nothing, Nothing)
                translations = TranslationLoader.LoadTranslationsFromFolder(TranslationsFolder)
            End If

            ' Создаем транслятор
            translator = New SimpleFormTranslator(translations)


            ' Заполняем комбобокс выбора языка
            UI_Lang_Combo.Items.Clear()
            For Each langCode As String In translations.Keys
                UI_Lang_Combo.Items.Add(langCode)
            Next

            ' Устанавливаем текущий язык в комбобоксе
            If UI_Lang_Combo.Items.Count > 0 AndAlso UI_Lang_Combo.SelectedIndex = -1 Then
                UI_Lang_Combo.Text = currentLanguage
            End If


        Catch ex As Exception
            AppendTextSafe(RichTextBox1, GetLocalizedString("Error_initializing_translations"), False)
            MessageBox.Show($"{GetLocalizedString("Error_initializing_translations")}{ex.Message}", GetLocalizedString("Error"))
        End Try
    End Sub
    ''' <summary>
    ''' Обновляет интерфейс после смены языка
    ''' </summary>
    Private Sub UpdateLanguage()
        'переводим форму
        If translator IsNot Nothing Then
            ' Nothing or empty falls back to "en" before the form is translated.
            If currentLanguage Is Nothing Or currentLanguage = "" Then
                currentLanguage = "en"
            End If
            translator.TranslateForm(Me, currentLanguage)
        End If

        ' Если нужно обновить заголовки столбцов DataGridView
        FileName.HeaderText = GetLocalizedString("FileName")
        FilePath.HeaderText = GetLocalizedString("FilePath")
        Model.HeaderText = GetLocalizedString("Model")
        Timing.HeaderText = GetLocalizedString("Video_duration")
        'Откорректирую размер колонки
        UpdateTableLayoutPanels()
    End Sub
    ''' <summary>
    ''' Re-measures columns 0 and 3 of TableLayoutPanel5, columns 0 and 2 of TableLayoutPanel4, and
    ''' column 0 of TableLayoutPanel13 and of TableLayoutPanel8.
    ''' </summary>
    Public Sub UpdateTableLayoutPanels()
        UpdateColumnWidth(TableLayoutPanel5, 0)
        UpdateColumnWidth(TableLayoutPanel5, 3)

        UpdateColumnWidth(TableLayoutPanel4, 0)
        UpdateColumnWidth(TableLayoutPanel4, 2)

        UpdateColumnWidth(TableLayoutPanel13, 0)

        UpdateColumnWidth(TableLayoutPanel8, 0)
    End Sub

    ''' <summary>
    ''' Ctrl+Shift+G is only marked handled here and starts nothing.
    ''' </summary>
    Private Sub Form1_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Обработка нажатий для горячих клавиш
        If e.Control AndAlso e.Shift AndAlso e.KeyCode = Keys.G Then
            ' Ctrl+Shift+G - показать сообщение о подготовке к генерации
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' JSON generation runs on key release; it relies on KeyPreview, which SetupForm turns on.
    ''' </summary>
    Private Sub Form1_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        ' Обработка отпускания клавиш
        If e.Control AndAlso e.Shift AndAlso e.KeyCode = Keys.L Then
            ' Ctrl+Shift+L - генерация JSON
            GenerateJsonWithHotkey()
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' The extension is trimmed, lower-cased and stripped of one leading dot, so " .BIN" becomes
    ''' the pattern "*.bin". With a three-letter extension, the Windows pattern also matches longer
    ''' extensions that start with it. Scan errors are rethrown wrapped; a missing folder throws
    ''' DirectoryNotFoundException.
    ''' </summary>
    Public Shared Function GetFilesByExtension(folderPath As String, extension As String,
                                          Optional searchOption As SearchOption = SearchOption.TopDirectoryOnly) As List(Of String)
        Dim files As New List(Of String)

        If Not Directory.Exists(folderPath) Then
            Throw New DirectoryNotFoundException($"Папка не найдена: {folderPath}")
        End If

        ' Убедимся, что расширение начинается с точки
        Dim processedExtension As String = extension.Trim().ToLower()
        If processedExtension.StartsWith(".") Then
            processedExtension = processedExtension.Substring(1)
        End If

        Dim pattern As String = $"*.{processedExtension}"

        Try
            Dim foundFiles = Directory.GetFiles(folderPath, pattern, searchOption)
            files.AddRange(foundFiles)
        Catch ex As Exception
            ' Обработка исключений, например, при отсутствии доступа к папке
            Throw New Exception($"Ошибка при сканировании папки: {ex.Message}", ex)
        End Try

        Return files
    End Function

    ''' <summary>
    ''' Gives False for Nothing, empty or malformed paths instead of throwing.
    ''' </summary>
    Public Shared Function FileExists(filePath As String) As Boolean

        Try
            ' Проверяем существование файла
            Return IO.File.Exists(filePath)
        Catch ex As Exception
            ' В случае любой ошибки возвращаем False
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Layout is suspended so that the five controls of the row are placed in a single layout pass.
    ''' </summary>
    Private Sub Add_Model_BTN_Click(sender As Object, e As EventArgs)
        TableLayoutPanel4.SuspendLayout()

        AddNewModelRow(Model_Input_TB.Text)

        TableLayoutPanel4.ResumeLayout()
        TableLayoutPanel4.PerformLayout()

    End Sub
    ''' <summary>
    ''' Adds a row for a model file, or with replaceNUM rewrites the row at that index. An empty
    ''' path, a missing file or a path already in modelRows is refused with a log line and a message
    ''' box. The status is AutoScan when the path, with "/" turned into "\", starts with "Models\"
    ''' (InStr is 1-based). For example, "Models/base.bin" is AutoScan, while "C:\m\base.bin" is
    ''' Manual load.
    ''' </summary>
    Private Sub AddNewModelRow(modelpath As String, Optional replaceNUM As Integer = -1)
        If modelpath <> "" And FileExists(modelpath) Then

            '' Проверяем, не существует ли уже такая модель
            If Not modelRows.ContainsKey(modelpath) Then

                ' ' Добавляем запись в словарь
                Dim newRow As New ModelRow()
                '' Создаем элементы управления для новой строки
                newRow.ModelTextBox = CreateReadOnlyTextBox(Path.GetFileName(modelpath))
                newRow.PathTextBox = CreateReadOnlyTextBox(modelpath)
                Dim ModelStatus As String
                If InStr(modelpath.Replace("/", "\"), "Models\") = 1 Then
                    ModelStatus = "AutoScan"
                Else
                    ModelStatus = "Manual load"
                End If
                newRow.StatusLabel = CreateStatusLabel(ModelStatus)

                newRow.BrowseButton = CreateBrowseButton()
                newRow.RemoveButton = CreateRemoveButton()

                ' Добавляем новую строку в TableLayoutPanel
                If replaceNUM = -1 Then
                    ' The new row goes at the index of the new last row, after any rows already in
                    ' the panel.
                    TableLayoutPanel4.RowCount += 1
                    Dim newRowIndex As Integer = TableLayoutPanel4.RowCount - 1


                    TableLayoutPanel4.Controls.Add(newRow.ModelTextBox, 0, newRowIndex)
                    TableLayoutPanel4.Controls.Add(newRow.PathTextBox, 1, newRowIndex)
                    TableLayoutPanel4.Controls.Add(newRow.StatusLabel, 2, newRowIndex)
                    TableLayoutPanel4.Controls.Add(newRow.BrowseButton, 3, newRowIndex)
                    TableLayoutPanel4.Controls.Add(newRow.RemoveButton, 4, newRowIndex)
                Else
                    ' Достаём элементы из заменяемой строки
                    Dim modelCell As Control = TableLayoutPanel4.GetControlFromPosition(0, replaceNUM)
                    Dim pathCell As Control = TableLayoutPanel4.GetControlFromPosition(1, replaceNUM)
                    Dim statusCell As Control = TableLayoutPanel4.GetControlFromPosition(2, replaceNUM)

                    ' Заполняем текстом
                    modelCell.Text = newRow.ModelTextBox.Text
                    pathCell.Text = newRow.PathTextBox.Text
                    statusCell.Text = newRow.StatusLabel.Text
                    ' The row keeps its visible controls, which RemoveRow later disposes
                    newRow = New ModelRow With {.ModelTextBox = modelCell, .PathTextBox = pathCell, .StatusLabel = statusCell,
                        .BrowseButton = TableLayoutPanel4.GetControlFromPosition(3, replaceNUM), .RemoveButton = TableLayoutPanel4.GetControlFromPosition(4, replaceNUM)}
                End If

                ' Added only now, after the duplicate check above, so a refused path never enters
                ' modelRows.
                modelRows.Add(modelpath, newRow)

                UpdateComboBoxItems()
                ' Очищаем поля ввода
                Model_Input_TB.Text = ""
            Else
                AppendTextSafe(RichTextBox1, GetLocalizedString($"{GetLocalizedString("Repeat_model")}{modelpath}>."), False)
                MsgBox($"{GetLocalizedString("Repeat_model")}{modelpath}>.")
            End If

        Else
            AppendTextSafe(RichTextBox1, GetLocalizedString($"{GetLocalizedString("Path_not_exist")}{modelpath}"), False)
            MsgBox($"{GetLocalizedString("Path_not_exist")}{modelpath}")
        End If
    End Sub

    Private Function CreateReadOnlyTextBox(initialText As String) As TextBox
        Dim textBox As New TextBox()
        textBox.ReadOnly = True
        textBox.Dock = DockStyle.Fill
        textBox.Margin = New Padding(2)
        textBox.Text = initialText
        Return textBox
    End Function

    Private Function CreateStatusLabel(initialText As String) As Label
        Dim label As New Label() With {.Text = initialText}
        label.Dock = DockStyle.Fill
        label.Margin = New Padding(2)
        label.TextAlign = ContentAlignment.MiddleCenter
        label.AutoSize = False
        Return label
    End Function

    ''' <summary>
    ''' The button finds its row through GetRow at click time, so it still finds the right row after
    ''' ShiftRowsUp has moved it.
    ''' </summary>
    Private Function CreateBrowseButton() As Button
        Dim button As New Button()
        button.Text = GetLocalizedString("Browse")
        button.Dock = DockStyle.Fill
        button.Margin = New Padding(2)

        AddHandler button.Click, AddressOf BrowseButton_Click
        Return button
    End Function

    Private Function CreateRemoveButton() As Button
        Dim button As New Button()
        button.Text = GetLocalizedString("Remove")
        button.Dock = DockStyle.Fill
        button.Margin = New Padding(2)

        AddHandler button.Click, AddressOf RemoveButton_Click
        Return button
    End Function

    ''' <summary>
    ''' The picked file replaces the model in the clicked row. A cancel gives Nothing and changes
    ''' nothing. Example: a row holding "Models\a.bin" with "C:\m\b.bin" picked loses its old key,
    ''' and AddNewModelRow rewrites the row as b.bin with the status Manual load.
    ''' </summary>
    Private Sub BrowseButton_Click(sender As Object, e As EventArgs)
        '' Обработчик для кнопки "Обзор"
        Dim btn As Button = DirectCast(sender, Button)
        Dim rowIndex As Integer = TableLayoutPanel4.GetRow(btn)
        Dim result As String = OpenFileDialog(".bin")

        ' Найдем ключ по индексу строки
        Dim key As String = FindKeyByRowIndex(rowIndex)

        If Not String.IsNullOrEmpty(key) AndAlso Not String.IsNullOrEmpty(result) Then
            ' Удаляем старую строку; a model listed in another row is refused and this row keeps its key
            If result = key OrElse Not modelRows.ContainsKey(result) Then modelRows.Remove(key)
            AddNewModelRow(result, rowIndex)
        End If
    End Sub

    Private Sub RemoveButton_Click(sender As Object, e As EventArgs)
        '' Обработчик для кнопки "Удалить"
        Dim btn As Button = DirectCast(sender, Button)
        Dim rowIndex As Integer = TableLayoutPanel4.GetRow(btn)

        ' Найдем ключ по индексу строки
        Dim key As String = FindKeyByRowIndex(rowIndex)

        If Not String.IsNullOrEmpty(key) Then
            ' Удаляем строку
            TableLayoutPanel4.SuspendLayout()
            RemoveRow(key, rowIndex)
            TableLayoutPanel4.ResumeLayout()
            TableLayoutPanel4.PerformLayout()
        End If
    End Sub
    ''' <summary>
    ''' The key is read back from the path box in column 1; text that is not a key gives "", which
    ''' callers take as no row.
    ''' </summary>
    Private Function FindKeyByRowIndex(rowIndex As Integer) As String

        Dim tbText As String

        tbText = TableLayoutPanel4.GetControlFromPosition(1, rowIndex).Text
        If Not modelRows.ContainsKey(tbText) Then
            tbText = ""
        End If

        Return tbText
    End Function

    ''' <summary>
    ''' Removes the row's controls, disposes them, drops the key and refreshes the model lists, then
    ''' closes the gap. ShiftRowsUp must run before RowCount shrinks, because its loop is bounded by
    ''' the old RowCount and the last row would otherwise be lost.
    ''' </summary>
    Private Sub RemoveRow(rowKey As String, rowIndex As Integer)
        If modelRows.ContainsKey(rowKey) Then
            Dim row As ModelRow = modelRows(rowKey)

            ' Удаляем элементы управления из TableLayoutPanel
            For col As Integer = 0 To TableLayoutPanel4.ColumnCount - 1
                Try
                    ' Удаляем элемент из TableLayoutPanel
                    TableLayoutPanel4.Controls.Remove(TableLayoutPanel4.GetControlFromPosition(col, rowIndex))
                Catch ex As Exception
                    ' Пропускаем ошибки, если элемент не найден
                End Try
            Next

            ' Освобождаем ресурсы
            row.ModelTextBox.Dispose()
            row.PathTextBox.Dispose()
            row.StatusLabel.Dispose()
            row.BrowseButton.Dispose()
            row.RemoveButton.Dispose()

            ' Удаляем запись из словаря
            modelRows.Remove(rowKey)

            UpdateComboBoxItems()
            ' Сдвигаем все строки после удаленной вверх
            ShiftRowsUp(rowIndex)

            TableLayoutPanel4.RowCount -= 1

        End If
    End Sub

    ''' <summary>
    ''' Moves every control below the removed row up by one. Example: removing row 2 of 5 moves rows
    ''' 3 and 4 to 2 and 3, and RemoveRow then sets RowCount to 4.
    ''' </summary>
    Private Sub ShiftRowsUp(startRowIndex As Integer)

        For row As Integer = startRowIndex + 1 To TableLayoutPanel4.RowCount - 1
            For col As Integer = 0 To TableLayoutPanel4.ColumnCount - 1
                Dim control As Control = TableLayoutPanel4.GetControlFromPosition(col, row)
                If control IsNot Nothing Then
                    TableLayoutPanel4.SetCellPosition(control, New TableLayoutPanelCellPosition(col, row - 1))
                End If
            Next
        Next
    End Sub

    Private Sub Browse_Model_BTN_Click(sender As Object, e As EventArgs) Handles Browse_Model_BTN.Click
        ' A cancel leaves the box empty, and AddNewModelRow then reports that the path does not
        ' exist.
        Model_Input_TB.Text = OpenFileDialog(".bin")

        TableLayoutPanel4.SuspendLayout()
        AddNewModelRow(Model_Input_TB.Text)

        TableLayoutPanel4.ResumeLayout()
        TableLayoutPanel4.PerformLayout()
    End Sub

    Private Sub Browse_Input_BTN_Click(sender As Object, e As EventArgs) Handles Browse_Input_BTN.Click
        InputTB.Text = OpenFileDialog()
        If InputTB.Text <> "" And FileExists(InputTB.Text) Then


            ' Values follow the grid's column order: name, path, chosen model, duration, then the
            ' texts of the three button columns.
            DataGridView1.Rows.Add(Path.GetFileName(InputTB.Text), InputTB.Text, Preferred_model_Combo.Text, GetDuration(InputTB.Text).ToString(), Browse_Input_BTN.Text, GetLocalizedString("Clone"), GetLocalizedString("Remove"))
            InputTB.Text = ""
        Else
            MsgBox($"{GetLocalizedString("Path_not_exist")}{InputTB.Text}", MsgBoxStyle.OkOnly, GetLocalizedString("Error"))
        End If


    End Sub

    Public Sub New()
        modelRows = New Dictionary(Of String, ModelRow)
        InitializeComponent()
        ' Must follow InitializeComponent, since these controls are Nothing until the designer
        ' code has created them.
        ExcludeTranslation = New List(Of Control) From {StatusLbl, GraphicCardName_Lbl, Whisper_Name_Lbl}
        enLangDict = New Dictionary(Of String, String) From {
            {"Browse", "Browse"}, {"Cancel", "Cancel"}, {"Clone", "Clone"}, {"Remove", "Remove"}, {"Download", "Download"},
            {"DownloadingSuccess", "Downloading finished."}, {"Error", "Error"}, {"Success", "Success"},
            {"Error_initializing_translations", "Error initializing translations: "}, {"Error_processing_line", "Error processing line "},
            {"Failed_to_extract_audio", "Failed to extract audio: "}, {"File_not_found", "File not found: "},
            {"FileName", "File Name"}, {"FilePath", "File Path"}, {"Model", "Model"}, {"Video_duration", "Video duration"},
            {"Found", "Found"}, {"NotFound", "Not found"}, {"WhisperStateTXT", "Whisper State:"}, {"ffmpegStateTXT", "ffmpeg State:"},
            {"ModelStateTXT", "Model State:"}, {"RestartApp", "Restart Program"},
            {"Program_requirements", "The program needs Whisper (whisper-cli.exe), ffmpeg (ffmpeg.exe) and at least one GGML model (a .bin file in the Models folder). Download fetches what is missing; then restart the program."},
            {"No_data_To_processing", "No files to process."}, {"Processing_completed", "Processing completed."},
            {"Path_not_exist", "Path does not exist: "}, {"Repeat_model", "This model is already loaded: <"},
            {"WhisperDownloadTrue", "Download completed."}, {"WhisperDownloadFalse", "Download failed."}}
    End Sub

    ''' <summary>
    ''' Order matters here. Settings and translations load first, then the tool check, the model
    ''' rows and the restore of saved control states. The download dialog comes next; Yes restarts
    ''' the program. After that come the whisper-cli -h run, the graphics card name and the
    ''' latest-release lookup. The Await lets the form show while that lookup runs, and its errors
    ''' go to the log.
    ''' </summary>
    Private Async Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SettingsManager.Load()
        SetupForm()
        Dim check = CheckFiles()
        AppendTextSafe(RichTextBox1, check.Text, False)
        If Directory.Exists(ModelFolder) Then ReadModelsFromFolder()
        LangWhisper_Combo.Items.AddRange(WhisperLanguages)
        For Each ctrl In SavedControls(Me)
            Dim state = SettingsManager.GetControlValue(ctrl.Name)
            If state Is Nothing Then Continue For
            If TypeOf ctrl Is CheckBox Then
                ' Check boxes were saved as Boolean values, so a text such as "True" is turned
                ' back with CBool.
                CType(ctrl, CheckBox).Checked = CBool(state.Value.ToString())
            Else
                ctrl.Text = state.Value.ToString()
            End If
        Next
        If LangWhisper_Combo.SelectedIndex = -1 Then LangWhisper_Combo.SelectedIndex = 0
        ' After the saved states are back, so that a restart saves them again on closing.
        If Not check.Result Then
            Using dialog As New Downloading With {.CheckResult = check, .translations = translations, .enLangDict = enLangDict, .currentLanguage = currentLanguage,
                                                  .WhisperFolder = WhisperFolder, .ffmpegFolder = ffmpegFolder, .ModelFolder = ModelFolder}
                If dialog.ShowDialog(Me) = DialogResult.Yes Then
                    Application.Restart()
                    Return
                End If
            End Using
        End If
        ' The chosen whisper-cli is started with -h, with RichTextBox2 as its output box.
        If WhisperExeFullPath <> "" Then RunProcess(WhisperExeFullPath, "-h", RichTextBox2, CancellationToken.None, True)
        Dim card = GetGraphicsCardName()
        GraphicCardName_Lbl.Text = card
        Try
            Dim build = GetWhisperCppBuild(Await GetLatestReleaseInfo("ggml-org", "whisper.cpp", True), card)
            Whisper_Name_Lbl.Text = build.Item1
            Whisper_Name_Lbl.Links.Clear()
            ' The link covers the whole label text, and its data is the second item of the tuple,
            ' which LinkClicked opens.
            Whisper_Name_Lbl.Links.Add(0, build.Item1.Length, build.Item2)
        Catch ex As Exception
            AppendTextSafe(RichTextBox1, ex.Message, False)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the whole saved list: check boxes are stored as Boolean, all other controls by
    ''' their Text.
    ''' </summary>
    Private Sub Form1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        SettingsManager.Settings.Controls = SavedControls(Me).Select(Function(c) New ControlState With {
            .Name = c.Name, .Value = If(TypeOf c Is CheckBox, CObj(CType(c, CheckBox).Checked), c.Text)}).ToList()
        SettingsManager.Save()
    End Sub

    ''' <summary>
    ''' The named text boxes, check boxes and combo boxes, whose states are saved.
    ''' </summary>
    Private Iterator Function SavedControls(parent As Control) As IEnumerable(Of Control)
        For Each ctrl As Control In parent.Controls
            If ctrl.Name <> "" AndAlso (TypeOf ctrl Is TextBox OrElse TypeOf ctrl Is CheckBox OrElse TypeOf ctrl Is ComboBox) Then Yield ctrl
            For Each child In SavedControls(ctrl)
                Yield child
            Next
        Next
    End Function

    ''' <summary>
    ''' Each new selection becomes the current language and the form is translated again.
    ''' </summary>
    Private Sub UI_Lang_Combo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles UI_Lang_Combo.SelectedIndexChanged
        currentLanguage = UI_Lang_Combo.Text
        UpdateLanguage()
    End Sub

    Private Sub WhisperInstances_Combo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles WhisperInstances_Combo.SelectedIndexChanged
        ' The path changes only when the combo text is one of the found folder names; any other
        ' text keeps the previous exe.
        If ListOfWhispers IsNot Nothing AndAlso ListOfWhispers.ContainsKey(WhisperInstances_Combo.Text) Then WhisperExeFullPath = ListOfWhispers(WhisperInstances_Combo.Text)
    End Sub

    Public Function GetLocalizedString(key As String) As String
        Return Downloading.GetLocalizedString(key, translations, currentLanguage, enLangDict)
    End Function

    ''' <summary>
    ''' Adds a line to box from any thread; replace empties the box first.
    ''' </summary>
    Public Sub AppendTextSafe(box As RichTextBox, text As String, replace As Boolean)
        If box.InvokeRequired Then
            box.BeginInvoke(New Action(Sub() AppendTextSafe(box, text, replace)))
        Else
            If replace Then box.Clear()
            box.AppendText(text & vbLf)
        End If
    End Sub

    Public Sub SetTextSafe(text As String, ctrl As Control)
        If ctrl.InvokeRequired Then
            ctrl.BeginInvoke(New Action(Sub() SetTextSafe(text, ctrl)))
        Else
            ctrl.Text = text
        End If
    End Sub

    ''' <summary>
    ''' Not marshalled to the UI thread, so it must be called from there.
    ''' </summary>
    Public Sub ScrollToEnd(box As RichTextBox)
        box.SelectionStart = box.TextLength
        box.ScrollToCaret()
    End Sub

    Public Sub DeleteLocalFile(filePath As String)
        If File.Exists(filePath) Then File.Delete(filePath)
    End Sub

    ''' <summary>
    ''' The preferred model combo and the grid's Model column offer modelRows' keys; the preferred
    ''' model stays chosen while it is there, else the first one is.
    ''' </summary>
    Public Sub UpdateComboBoxItems()
        Dim preferred = Preferred_model_Combo.Text
        Preferred_model_Combo.Items.Clear()
        Model.Items.Clear()
        For Each key In modelRows.Keys
            Preferred_model_Combo.Items.Add(key)
            Model.Items.Add(key)
        Next
        Preferred_model_Combo.SelectedItem = If(modelRows.ContainsKey(preferred), preferred, modelRows.Keys.FirstOrDefault())
    End Sub

    ''' <summary>
    ''' Makes the column as wide as the widest text of its controls.
    ''' </summary>
    Public Sub UpdateColumnWidth(panel As TableLayoutPanel, column As Integer)
        Dim width As Integer = 0
        For Each ctrl As Control In panel.Controls
            If panel.GetColumn(ctrl) = column Then width = Math.Max(width, TextRenderer.MeasureText(ctrl.Text, ctrl.Font).Width + ctrl.Margin.Horizontal + 24)
        Next
        panel.ColumnStyles(column) = New ColumnStyle(SizeType.Absolute, width)
    End Sub

    Private Sub BrowseOutput_BTN_Click(sender As Object, e As EventArgs) Handles BrowseOutput_BTN.Click
        Using dialog As New FolderBrowserDialog()
            If dialog.ShowDialog() = DialogResult.OK Then OutputFolder_TB.Text = dialog.SelectedPath
        End Using
    End Sub

    ''' <summary>
    ''' The grid's buttons: Browse replaces the row's file, Clone copies the row below it, Remove deletes it.
    ''' </summary>
    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        If e.RowIndex < 0 Then Return
        Dim row = DataGridView1.Rows(e.RowIndex)
        Select Case DataGridView1.Columns(e.ColumnIndex).Name
            Case BrowseBTN.Name
                ' The row's current path is given as the default, so the dialog opens in that
                ' file's folder with its name preselected.
                Dim file = OpenFileDialog(, row.Cells("FilePath").Value?.ToString())
                If FileExists(file) Then
                    row.Cells("FileName").Value = Path.GetFileName(file)
                    row.Cells("FilePath").Value = file
                    row.Cells("Timing").Value = GetDuration(file).ToString()
                End If
            Case CloneBTN.Name
                DataGridView1.Rows.Insert(e.RowIndex + 1, row.Cells.Cast(Of DataGridViewCell)().Select(Function(c) c.Value).ToArray())
            Case RemoveBTN.Name
                DataGridView1.Rows.RemoveAt(e.RowIndex)
        End Select
    End Sub

    Private Sub OpenModelsFolder_BTN_Click(sender As Object, e As EventArgs) Handles OpenModelsFolder_BTN.Click
        ' GetFullPath turns the relative folder name into an absolute path before it is opened.
        Process.Start(Path.GetFullPath(ModelFolder))
    End Sub

    Private Sub OpenWhisperFolder_BTN_Click(sender As Object, e As EventArgs) Handles OpenWhisperFolder_BTN.Click
        Process.Start(Path.GetFullPath(WhisperFolder))
    End Sub

    Private Sub DownloadGGML_BTN_Click(sender As Object, e As EventArgs) Handles DownloadGGML_BTN.Click
        Process.Start("https://huggingface.co/ggerganov/whisper.cpp/tree/main")
    End Sub

    Private Sub OpenWhisperGitHub_BTN_Click(sender As Object, e As EventArgs) Handles OpenWhisperGitHub_BTN.Click
        Process.Start("https://github.com/ggml-org/whisper.cpp")
    End Sub

    Private Sub Whisper_Name_Lbl_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles Whisper_Name_Lbl.LinkClicked
        Process.Start(e.Link.LinkData.ToString())
    End Sub
End Class
