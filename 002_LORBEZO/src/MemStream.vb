Imports System
Imports System.IO
Imports System.Text

Module MemStream
    ' The main entry point for the application.
    Sub Main()
        ' This string has 34 characters, so UnicodeEncoding turns it into 68 bytes.
        Const _strBegin As String = "Invalid file path characters are: "

        Dim uce As New UnicodeEncoding()

        ' Convert the string to an array of Unicode bytes.
        Dim b() As Byte = uce.GetBytes(_strBegin)
        ' UnicodeEncoding writes each character as two UTF-16 bytes, so c is twice as long as the
        ' array of invalid characters.
        Dim c() As Byte = uce.GetBytes(Path.GetInvalidPathChars())

        ' Create a new memory stream and write the
        ' invalid file path characters to it.
        Dim stream As New MemoryStream(100)
        ' Capacity starts at 100 bytes and grows as needed, so the printed Capacity can be larger
        ' than 100.
        Try

            ' Write the invalid path characters to the stream.
            stream.Write(b, 0, b.Length)
            Dim i As Integer = 0
            While (i < c.Length)
                stream.WriteByte(c(i))
                i += 1
            End While

            ' Write capacity, length, and position to
            ' indicate the state of the stream data.
            Console.WriteLine("Capacity = {0}, Length = {1}, Position = {2}", _
                              stream.Capacity.ToString(), _
                              stream.Length.ToString(), _
                              stream.Position.ToString())

            ' Reset the stream to its beginning.
            stream.Seek(0, SeekOrigin.Begin)

            ' Create and initialize a byte array to receive data from the stream.
            Dim d(CInt(stream.Length)) As Byte

            ' Read the first 20 bytes, then the rest one byte at a time.
            Dim amount As Integer = stream.Read(d, 0, 20)
            ' Read may return fewer than 20 bytes. The loop carries on from whatever count Read
            ' returned.
            While (amount < stream.Length)

                ' ReadByte returns -1 at the end of the stream, and CByte(-1) would throw. The
                ' loop bound stops before that can happen.
                d(amount) = CByte(stream.ReadByte())

                amount += 1
            End While

            ' Create and initialize a char array to receive data from the stream.
            Dim f(uce.GetCharCount(d, 0, amount)) As Char
            ' Only the first amount bytes are decoded, which is two bytes for each character.
            uce.GetDecoder().GetChars(d, 0, amount, f, 0)

            Console.WriteLine(f)

        Finally

            ' Placed in Finally so the stream is closed even if a write or read throws.
            stream.Close()
        End Try
    End Sub 'Main
End Module
