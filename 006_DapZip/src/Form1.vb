''' <summary>
''' Reads five settings from DapZip.ini at startup, then uses the AxPolarZIP1 control either to zip
''' a source directory into an archive or to extract an archive, and ends the application without
''' ever showing the form. ReadFile returns each setting through a ByRef argument, together with
''' "OK" or an error text. Any result other than OK, and any exception, goes to WriteToLogFile,
''' which appends it with a timestamp before the program ends. Form1_Load sets ErrorLogFile before
''' any logging call uses it.
''' </summary>
Public Class Form1

    ''' <summary>
    ''' Relative path, so it resolves against the current working directory, as DapZip.ini does.
    ''' </summary>
    Dim ErrorLogFile As String


    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim rc As Object = ""
        Dim SearchActionItem As String = ""
        Dim IniFile As String = ""
        Dim SearchSourceDir As String = ""
        Dim SearchZipFilename As String = ""
        Dim SearchExtractDir As String = ""
        Dim SearchTempDir As String = ""

        IniFile = "DapZip.ini"
        ErrorLogFile = "DapZip.log"

        Try
            ' Every key is required. A missing file or key is logged, and End stops the whole
            ' application at once, so later keys are never read.
            rc = ReadFile(IniFile, "=", "ZipMode", SearchActionItem, "")
            If rc <> "OK" Then
                WriteToLogFile(ErrorLogFile, rc, True)
                End
            End If
            rc = ReadFile(IniFile, "=", "SourceDir", SearchSourceDir, "")
            If rc <> "OK" Then
                WriteToLogFile(ErrorLogFile, rc, True)
                End
            End If
            rc = ReadFile(IniFile, "=", "TempDir", SearchTempDir, "")
            If rc <> "OK" Then
                WriteToLogFile(ErrorLogFile, rc, True)
                End
            End If
            rc = ReadFile(IniFile, "=", "ZipFileName", SearchZipFilename, "")
            If rc <> "OK" Then
                WriteToLogFile(ErrorLogFile, rc, True)
                End
            End If
            rc = ReadFile(IniFile, "=", "ExtractDir", SearchExtractDir, "")
            If rc <> "OK" Then
                WriteToLogFile(ErrorLogFile, rc, True)
                End
            End If

            ' Only the exact text "0" selects compression. Any other ZipMode value, including an
            ' empty one, extracts.
            If SearchActionItem = "0" Then
                ' Adds every file under SourceDir and its subdirectories and keeps their relative
                ' paths in the archive.
                AxPolarZIP1.StorePaths = True
                AxPolarZIP1.ZipFileName = SearchZipFilename
                AxPolarZIP1.FilesToProcess = "\*.*"
                AxPolarZIP1.SourceDirectory = SearchSourceDir
                AxPolarZIP1.TemporaryPath = SearchTempDir
                AxPolarZIP1.RecurseSubDirectories = True
                AxPolarZIP1.Add()
            Else
                AxPolarZIP1.ZipFileName = SearchZipFilename
                AxPolarZIP1.FilesToProcess = "*.*"
                AxPolarZIP1.ExtractDirectory = SearchExtractDir
                AxPolarZIP1.Extract()
            End If
            End
        Catch myerror As Exception
            WriteToLogFile(ErrorLogFile, myerror.Message, True)
            End
        End Try
    End Sub


    ''' <summary>
    ''' Returns "OK", a not-found message or the exception text. SearchItem changes only when some
    ''' line contains identifier.
    ''' </summary>
    Function ReadFile(ByVal FileName As String, ByVal Character As Object, ByVal identifier As Object, _
                      ByRef SearchItem As Object, ByVal Mode As String)

        Dim f As Short
        Dim SearchKeyFound As Boolean = False
        Dim txtline As String
        Dim value As Short
        Dim rtn As Object = "OK"
        Dim directory As String

        Try
            ' Exit Try below jumps past the close, which is fine because the file is not open on
            ' those paths.
            f = FreeFile()

            If FileName <> "" Then
                directory = FileSystem.Dir(FileName)
                If directory = "" Then
                    rtn = "File not found: " & FileName
                    Exit Try
                End If
                FileSystem.FileOpen(f, FileName, OpenMode.Input)
            Else
                rtn = "File not found: " & FileName
                Exit Try
            End If

            Do Until EOF(f)
                txtline = LineInput(f)
                ' This is a substring match, so the first line containing identifier anywhere
                ' wins, even inside another key or a value.
                If InStr(txtline, identifier) Then
                    value = InStr(txtline, Character)
                    ' For "ZipMode=0!zip", the text after "=" is "0!zip". The "!" at position 2
                    ' then cuts it to "0".
                    SearchItem = Mid(txtline, value + 1)
                    value = InStr(SearchItem, "!")
                    If value Then
                        SearchItem = Mid(SearchItem, 1, value - 1)
                    End If
                    ' Xml mode skips the character after "=" and drops the last four characters.
                    ' For example, 'x="abc" />' becomes 'abc" />', which becomes "abc".
                    If Mode = "Xml" Then
                        value = InStr(SearchItem, "=")
                        If value Then
                            SearchItem = Mid(SearchItem, value + 2)
                            SearchItem = Mid(SearchItem, 1, Len(SearchItem) - 4)
                        End If
                    End If
                    SearchKeyFound = True
                    Exit Do
                End If
            Loop

            If Not SearchKeyFound Then
                rtn = "No identifier found !"
            End If
            FileSystem.FileClose(f)
        Catch myerror As Exception
            rtn = myerror.Message
            FileSystem.FileClose(f)
        End Try
        Return rtn
    End Function

    ''' <summary>
    ''' Errors are swallowed and the result is always "OK", so callers cannot detect a failed log
    ''' write.
    ''' </summary>
    Private Function WriteToLogFile(ByVal FileName As String, ByVal PrintMsg As Object, ByVal AddTime As Boolean)
        Dim statusCode As Short
        Dim rtn As Object = "OK"


        Try
            statusCode = FreeFile()
            FileSystem.FileOpen(statusCode, FileName, OpenMode.Append)
            If AddTime Then
                FileSystem.PrintLine(statusCode, Today & " " & TimeOfDay & "  " + PrintMsg)
            Else
                FileSystem.PrintLine(statusCode, PrintMsg)
            End If

            FileSystem.FileClose(statusCode)
        Catch myerror As Exception
            FileSystem.FileClose(statusCode)
        End Try
        Return rtn
    End Function
End Class
