Imports System.IO
Imports System.Text

''' <summary>
''' Builds the config and language file paths under the application directory, creates the config
''' file only when it is missing, rewrites the settings file and loads "key=value" language strings
''' into a shared dictionary before showing the forms. Main fixes the order: config path, language
''' path with a first load, settings file, then a second language load. All state lives in
''' module-level fields, so each path field must be set before any reader or writer that uses it
''' runs.
''' </summary>
Module GNS
    Dim __ConfigFileName As String
    Dim __ConfigFileName_short As String
    Dim __LanguageFileName As String

    ''' <summary>
    ''' Shared language table, filled by Read_Language and written back by Write_Language; each load
    ''' replaces its whole contents.
    ''' </summary>
    Dim __CurrentLanguage As New Dictionary(Of String, String)

    Dim __AutoCheckPrintStruct As Boolean
    Dim __AutoExitPrintReport As Boolean
    Dim __AutoExitInitializationPPR As Boolean
    Dim __AutoExitMachine As Boolean
    Dim __AutoResetError As Boolean
    Dim __AutoClearData As Boolean
    Dim __ControlH_Hand As Boolean
    Dim __ControlH_Auto As Boolean

    Dim __SettingsFileName As String
    Dim __WriterSettings As StreamWriter
    Dim __ReaderSettings As StreamReader

    Dim __Application_Language As String
    Dim __DOOPERATIONS As Integer
    Dim __Init_Time_Pack_PPR As Integer

    Sub Main()
        frmLog.Clear()
        __Application__Config__()
        __Application__Language__()
        Write_Settings()
        ' This is the second load. Read_Language clears the dictionary first, so the strings end
        ' up loaded once, and if the fallback ran earlier the path now names default.lng.
        Load_Current_Language()

        frmLog.Show()
        frmHandBox.Show()
    End Sub

    Sub __Application__Config__()
        ' The config name is the assembly description plus ".pgn.cfg", so a description "Press"
        ' gives "Press.pgn.cfg" in the application directory.
        __ConfigFileName_short = My.Application.Info.Description + ".pgn.cfg"
        __ConfigFileName = My.Application.Info.DirectoryPath + "\" + __ConfigFileName_short
        ' An existing config file is left untouched; only a missing one is created.
        If Not File.Exists(__ConfigFileName) Then Call Write_Config()
    End Sub
    Sub __Application__Language__()
        __LanguageFileName = My.Application.Info.DirectoryPath + "\lng\" + __Application_Language + ".lng"
        Load_Current_Language()
    End Sub

    Private Sub Write_Settings()
        ' Setting the path here is what lets Read_Settings open the same file, so Read_Settings
        ' needs this to run first.
        __SettingsFileName = My.Application.Info.DirectoryPath + "\lng\language.ini"
        ' Overwrites language.ini with the single line "1" on every start, in the system ANSI code
        ' page.
        __WriterSettings = New StreamWriter(__SettingsFileName, False, Encoding.Default)
        __WriterSettings.WriteLine("1")
        __WriterSettings.Close()

        Console.WriteLine("...Загружен файл настроек...")
    End Sub
    Private Sub Read_Settings()
        __ReaderSettings = New StreamReader(__SettingsFileName)

        Dim __operation As String

        __operation = ""
        While Not __ReaderSettings.EndOfStream
            __operation = __ReaderSettings.ReadLine()
            If __operation.Length > 0 Then
                ' Each non-empty line overwrites the value, so the last one wins; Val reads only
                ' the leading number, so "12abc" gives 12.
                __DOOPERATIONS = Val(__operation)
            End If
        End While

        __ReaderSettings.Close()
        Console.WriteLine("...Прочитан файл настроек...")
    End Sub
    Private Sub Load_Current_Language()
        If File.Exists(__LanguageFileName) Then
            Read_Language()
        Else
            Read_Language_default()
        End If
    End Sub
    Private Sub Read_Language_default()
        __LanguageFileName = __LanguageFileName.Replace(".lng", "")
        ' Tracing "...\lng\ru.lng": removing ".lng" leaves "...\lng\ru", the text after the last
        ' backslash is "ru", and cutting those two characters off and appending gives
        ' "...\lng\default.lng". The field keeps this new path for later loads and saves.
        Dim __language As String = __LanguageFileName.Remove(0, InStrRev(__LanguageFileName, "\"))
        __LanguageFileName = __LanguageFileName.Substring(0, __LanguageFileName.Length - __language.Length) + "default.lng"

        Read_Language()
    End Sub

    Private Sub Read_Language()
        Dim key As String
        Dim value As String
        Dim operation As String
        __CurrentLanguage.Clear()
        Using __StreamReader As New StreamReader(__LanguageFileName)

            While Not __StreamReader.EndOfStream
                operation = __StreamReader.ReadLine()
                ' Lines without "=" are skipped. The key is the text before the first "=" and the
                ' value keeps any later "=", so "a=b=c" gives key "a" and value "b=c".
                If operation.Length > 0 And InStr(operation, "=") <> 0 Then
                    key = Mid(operation, 1, InStr(operation, "=") - 1)
                    value = Mid(operation, InStr(operation, "=") + 1)
                    ' The dictionary is cleared at each load, and Add throws on a key repeated in the file.
                    __CurrentLanguage.Add(key, value)
                End If
            End While
        End Using
    End Sub
    Private Sub Write_Language()
        Dim __StreamWriter As New StreamWriter(__LanguageFileName, False, Encoding.Default)
        For Each __sKey As String In __CurrentLanguage.Keys
            ' Writes the same "key=value" form that Read_Language parses, in the dictionary's key
            ' order.
            __StreamWriter.WriteLine(__sKey & "=" & __CurrentLanguage.Item(__sKey))
        Next
        __StreamWriter.Close()
    End Sub
    Private Sub Read_Config()

    End Sub
    Private Sub Write_Config()
        Dim __StreamWriter As New StreamWriter(__ConfigFileName, False, Encoding.Default)

        ' Writes the field name, " = " and the current value as the file's only line.
        __StreamWriter.WriteLine("__Init_Time_Pack_PPR = " + __Init_Time_Pack_PPR.ToString())



        __StreamWriter.Close()
        Console.WriteLine("Конфигурационный файл создан...")
    End Sub
End Module
