Option Explicit On
Imports System.IO

''' <summary>
''' COMTRADE .dat conversion for the distance-protection window: the data file type that the .cfg
''' names, and BINARY or FLOAT32 samples rewritten as ASCII lines ("n,t,a1,...,d1,...") in the
''' .dat beside the .cfg, whose type line then reads ASCII. Each returns "OK" or an error text.
''' </summary>
Module BinToAsciiConvert

    ''' <summary>The .cfg lines: station line, channel counts, channels, then the rest.</summary>
    Private Function ReadCfg(ByVal CfgFile As String, ByRef Lines As List(Of String), ByRef Analogue As Integer, ByRef Digital As Integer, ByRef TypeLine As Integer) As Object
        Lines = New List(Of String)(File.ReadAllLines(CfgFile))
        ' A .cff holds the .cfg as its first section after its marker line.
        If Lines.Count > 0 AndAlso Lines(0).ToUpper.Contains("--- FILE TYPE: CFG") Then Lines.RemoveAt(0)
        If Lines.Count < 2 Then Return "No channel line in " & CfgFile
        Dim Counts() As String = Split(Lines(1), ",")
        Analogue = CInt(Val(Counts(1)))
        Digital = CInt(Val(Counts(2)))
        TypeLine = -1
        For i As Integer = 2 + Analogue + Digital To Lines.Count - 1
            Select Case UCase(Trim(Lines(i)))
                Case "ASCII", "BINARY", "BINARY32", "FLOAT32"
                    TypeLine = i
                    Exit For
            End Select
        Next
        If TypeLine < 0 Then Return "No data file type in " & CfgFile
        Return "OK"
    End Function

    Public Function GetComtradeDatFileType(ByVal CfgFile As String, ByRef DatFileType As String) As Object
        Try
            Dim Lines As List(Of String) = Nothing
            Dim Analogue, Digital, TypeLine As Integer
            Dim Result As Object = ReadCfg(CfgFile, Lines, Analogue, Digital, TypeLine)
            If Result <> "OK" Then Return Result
            DatFileType = UCase(Trim(Lines(TypeLine)))
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, "BinToAsciiConvert.GetComtradeDatFileType: " & ex.Message, True)
            Return ex.Message
        End Try
        Return "OK"
    End Function

    Public Function BinToAscConvert(ByVal CfgFile As String, ByVal Mode As String) As Object
        Return Convert(CfgFile, "BINARY")
    End Function

    Public Function Float32ToAscConvert(ByVal CfgFile As String) As Object
        Return Convert(CfgFile, "FLOAT32")
    End Function

    ''' <summary>
    ''' Each record: sample number and time stamp (4 bytes each), then a value a channel (2 bytes
    ''' signed for BINARY, 4 for BINARY32, float for FLOAT32), then the digital channels 16 to a
    ''' 2-byte word, little endian.
    ''' </summary>
    Private Function Convert(ByVal CfgFile As String, ByVal Kind As String) As Object
        Try
            Dim Lines As List(Of String) = Nothing
            Dim Analogue, Digital, TypeLine As Integer
            Dim Result As Object = ReadCfg(CfgFile, Lines, Analogue, Digital, TypeLine)
            If Result <> "OK" Then Return Result
            Dim DatType As String = UCase(Trim(Lines(TypeLine)))
            If DatType = "ASCII" Then Return "OK"
            If Kind = "FLOAT32" And DatType <> "FLOAT32" Or Kind = "BINARY" And DatType = "FLOAT32" Then
                Return "Data file type " & DatType & " is not " & Kind
            End If
            Dim DatFile As String = Path.ChangeExtension(CfgFile, ".dat")
            Dim Words As Integer = (Digital + 15) \ 16
            Dim Text As New System.Text.StringBuilder
            Using Reader As New BinaryReader(File.OpenRead(DatFile))
                Dim Length As Long = Reader.BaseStream.Length
                While Reader.BaseStream.Position < Length
                    Dim Fields As New List(Of String)
                    Fields.Add(Reader.ReadUInt32().ToString)
                    Fields.Add(Reader.ReadUInt32().ToString)
                    For a As Integer = 1 To Analogue
                        Select Case DatType
                            Case "FLOAT32" : Fields.Add(Reader.ReadSingle().ToString(Globalization.CultureInfo.InvariantCulture))
                            Case "BINARY32" : Fields.Add(Reader.ReadInt32().ToString)
                            Case Else : Fields.Add(Reader.ReadInt16().ToString)
                        End Select
                    Next
                    For w As Integer = 0 To Words - 1
                        Dim Bits As UShort = Reader.ReadUInt16()
                        For b As Integer = 0 To 15
                            If w * 16 + b < Digital Then Fields.Add(IIf((Bits >> b And 1) = 1, "1", "0"))
                        Next
                    Next
                    Text.AppendLine(String.Join(",", Fields))
                End While
            End Using
            File.WriteAllText(DatFile, Text.ToString)
            Lines(TypeLine) = "ASCII"
            File.WriteAllLines(CfgFile, Lines)
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, "BinToAsciiConvert.Convert: " & ex.Message, True)
            Return ex.Message
        End Try
        Return "OK"
    End Function

End Module
