' Gives the console test program its file and screen helpers: reading a whole file as bytes or as
' UTF-8 text, writing a byte array over a file, and printing a label and value in two colours.
' Each file helper catches any failure and rethrows it as an ArgumentException carrying only the
' original message, so callers handle a single exception type.
Imports System.IO

Class func

    Public Shared Function LeeArchivoEnBytes(ByVal NombreArchivo As String) As Byte()
        Dim FileContent() As Byte = Nothing
        Try
            Dim inputStream As Stream
            Dim lngLen As Integer

            inputStream = New FileStream(NombreArchivo, FileMode.Open, FileAccess.Read, FileShare.Read)
            lngLen = CInt(inputStream.Length)
            ' For an empty file lngLen is 0, so ReDim with upper bound -1 yields an empty array
            ' rather than Nothing.
            ReDim FileContent(lngLen - 1)

            inputStream.Seek(0, SeekOrigin.Begin)
            inputStream.Read(FileContent, 0, lngLen)

            inputStream.Close()
        Catch ex As Exception
            Throw New ArgumentException(ex.Message)
        End Try

        Return FileContent
    End Function

    Public Shared Sub EscribeBytesEnArchivo(ByVal NombreArch As String, ByVal FileContent() As Byte)
        Try
            ' FileMode.Create truncates an existing file; Using closes it even when Write fails.
            Using outputStream As Stream = New FileStream(NombreArch, FileMode.Create)
                outputStream.Write(FileContent, 0, FileContent.Length)
                outputStream.Flush()
                outputStream.Close()
            End Using
        Catch ex As Exception
            Throw New ArgumentException(ex.Message)
        End Try
    End Sub

    Public Shared Function LeeArchivoEnString(ByVal NombreArchivo As String) As String
        Dim strContent As String = ""
        Try
            Dim inputStream As Stream
            Dim sr As StreamReader

            inputStream = New FileStream(NombreArchivo, FileMode.Open, FileAccess.Read, FileShare.Read)
            ' The file is decoded as UTF-8, and closing the reader also closes the underlying
            ' FileStream.
            sr = New StreamReader(inputStream, System.Text.Encoding.UTF8)

            strContent = sr.ReadToEnd()
            sr.Close()
        Catch ex As Exception
            Throw New ArgumentException(ex.Message)
        End Try

        Return strContent
    End Function

    ''' <summary>
    ''' With flag True the label and the value go on separate lines, followed by a blank line. With
    ''' flag False both are written inline with no line break, so menu items can be built from
    ''' several calls. The console colour is left Gray afterwards.
    ''' </summary>
    Public Shared Sub EscribeEnPantalla(ByVal Letrero As String, ByVal Value As String, Optional flag As Boolean = True)
        Console.ForegroundColor = ConsoleColor.White
        If flag Then
            Console.WriteLine(Letrero)
        Else
            Console.Write(Letrero)
        End If

        Console.ForegroundColor = ConsoleColor.Gray
        If flag Then
            Console.WriteLine(Value)
        Else
            Console.Write(Value)
        End If

        If flag Then
            Console.WriteLine("")
        End If
    End Sub

End Class
