Partial Friend Module PublicDeclarations

    ''' <summary>
    ''' Tells the kind of a disturbance record header by its content: "Hdr500" for an REH-style
    ''' header ("+General!" section, "Key=Value!" lines), "Hdr600" for an XML header ("&lt;generals&gt;").
    ''' A .cff holds its header inside, so it is told apart the same way. HdrType stays "" when the
    ''' content is neither. Returns "OK", "File not found: ..." or an error text.
    ''' </summary>
    Public Function CheckHdrType(ByVal HdrFile As String, ByRef HdrType As String) As Object
        CheckHdrType = "OK"
        HdrType = ""
        Try
            If HdrFile = "" OrElse Not My.Computer.FileSystem.FileExists(HdrFile) Then
                Return "File not found: " & HdrFile
            End If
            For Each Line As String In IO.File.ReadLines(HdrFile, Text.Encoding.GetEncoding(28591))
                If InStr(Line, "<generals>", CompareMethod.Text) <> 0 Or InStr(Line, "<?xml", CompareMethod.Text) <> 0 Then
                    HdrType = "Hdr600"
                    Exit For
                End If
                If InStr(Line, "+General!") <> 0 Or InStr(Line, "RecorderId=") <> 0 Then
                    HdrType = "Hdr500"
                    Exit For
                End If
            Next
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, "PublicDeclarations.CheckHdrType: " & ex.Message, True)
            CheckHdrType = ex.Message
        End Try
    End Function

    ''' <summary>
    ''' With Split "1" and Mode "Split", writes the sections of a COMTRADE combined file (.cff)
    ''' beside it as .cfg, .dat and .hdr of the same base name. The sections start with marker
    ''' lines "--- file type: CFG ---", "--- file type: HDR ---", "--- file type: DAT ASCII ---" or
    ''' "--- file type: DAT BINARY: n ---" (n bytes of data follow). Existing files are replaced;
    ''' the .cff stays. Returns "OK", "File not found: ..." or an error text.
    ''' </summary>
    Public Function SplitCffFile(ByVal CffFile As String, ByVal Split As String, ByVal Mode As String) As Object
        SplitCffFile = "OK"
        Try
            If Split <> "1" Or Mode <> "Split" Then Exit Function
            If CffFile = "" OrElse Not My.Computer.FileSystem.FileExists(CffFile) Then
                Return "File not found: " & CffFile
            End If
            ' One byte a character, so positions in the text are positions in the file.
            Dim Latin1 As Text.Encoding = Text.Encoding.GetEncoding(28591)
            Dim Content As String = Latin1.GetString(IO.File.ReadAllBytes(CffFile))
            Dim Markers As Text.RegularExpressions.MatchCollection = Text.RegularExpressions.Regex.Matches(Content, _
                "^--- *file type: *(\w+)([^\r\n]*?)(?:: *(\d+))? *---[^\r\n]*\r?\n", _
                Text.RegularExpressions.RegexOptions.Multiline Or Text.RegularExpressions.RegexOptions.IgnoreCase)
            If Markers.Count = 0 Then Return "No COMTRADE sections in " & CffFile
            For I As Integer = 0 To Markers.Count - 1
                Dim Kind As String = UCase(Markers(I).Groups(1).Value)
                If Kind <> "CFG" And Kind <> "HDR" And Kind <> "DAT" Then Continue For
                Dim Start As Integer = Markers(I).Index + Markers(I).Length
                Dim Length As Integer
                If Kind = "DAT" And Markers(I).Groups(3).Success Then
                    Length = Math.Min(CInt(Markers(I).Groups(3).Value), Content.Length - Start)
                ElseIf I < Markers.Count - 1 Then
                    Length = Markers(I + 1).Index - Start
                Else
                    Length = Content.Length - Start
                End If
                IO.File.WriteAllBytes(IO.Path.ChangeExtension(CffFile, "." & LCase(Kind)), Latin1.GetBytes(Content.Substring(Start, Length)))
            Next
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, "PublicDeclarations.SplitCffFile: " & ex.Message, True)
            SplitCffFile = ex.Message
        End Try
    End Function

End Module
