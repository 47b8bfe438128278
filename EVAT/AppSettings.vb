Imports System.IO

Namespace ALNETO.Configuration

    ''' <summary>
    ''' The user's settings (window size, place, splitters), kept as "section/key=value" lines in a
    ''' plain file in the user's application-data folder and written at every change.
    ''' </summary>
    Public Class AppSettings

        ''' <summary>
        ''' Keys are stored as "section/key" strings and map to the raw text after the "=".
        ''' </summary>
        Private ReadOnly _fileName As String
        Private ReadOnly _values As New Dictionary(Of String, String)

        Public Sub New(fileName As String)
            _fileName = fileName
            ' With no file yet, the settings start empty and every getter returns its default.
            If Not File.Exists(_fileName) Then Exit Sub
            For Each line As String In File.ReadAllLines(_fileName)
                Dim i As Integer = line.IndexOf("="c)
                ' The line is split at its first "=", so "Main/Width=800" gives key "Main/Width"
                ' and value "800", and a value may itself contain "=". Lines with no "=", or
                ' starting with one, are skipped. A later line with the same key overwrites an
                ' earlier one.
                If i > 0 Then _values(line.Substring(0, i)) = line.Substring(i + 1)
            Next
        End Sub

        Public Function GetBooleanSetting(section As String, key As String, defaultValue As Boolean) As Boolean
            Dim result As Boolean
            ' GetSetting returns Nothing for a missing key, and TryParse fails on it, so both a
            ' missing and an unreadable value give the default.
            If Boolean.TryParse(GetSetting(section, key), result) Then Return result
            Return defaultValue
        End Function

        Public Function GetIntegerSetting(section As String, key As String, defaultValue As Integer) As Integer
            Dim result As Integer
            If Integer.TryParse(GetSetting(section, key), result) Then Return result
            Return defaultValue
        End Function

        Public Sub SaveBooleanSetting(section As String, key As String, value As Boolean)
            SaveSetting(section, key, value.ToString)
        End Sub

        Public Sub SaveIntegerSetting(section As String, key As String, value As Integer)
            SaveSetting(section, key, value.ToString)
        End Sub

        Private Function GetSetting(section As String, key As String) As String
            Dim value As String = Nothing
            _values.TryGetValue(section & "/" & key, value)
            Return value
        End Function

        Private Sub SaveSetting(section As String, key As String, value As String)
            _values(section & "/" & key) = value
            ' Each save creates the folder if needed and rewrites the whole file from the
            ' dictionary.
            Directory.CreateDirectory(Path.GetDirectoryName(_fileName))
            File.WriteAllLines(_fileName, _values.Select(Function(kv) kv.Key & "=" & kv.Value))
        End Sub

    End Class

End Namespace

Namespace My

    Partial Friend Class MyApplication

        Private _appSettings As ALNETO.Configuration.AppSettings

        ''' <summary>
        ''' The user's settings, in the file settings.txt of the program's application-data folder.
        ''' </summary>
        Public ReadOnly Property AppSettings As ALNETO.Configuration.AppSettings
            Get
                ' The file is read once, on the first access, and the same instance serves every
                ' later call.
                If _appSettings Is Nothing Then
                    _appSettings = New ALNETO.Configuration.AppSettings(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), Info.ProductName, "settings.txt"))
                End If
                Return _appSettings
            End Get
        End Property

    End Class

End Namespace
