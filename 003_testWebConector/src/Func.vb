Imports System.IO
Imports System.Text.Encoding
Imports System.ConsoleColor
Imports System.Console

Class func
    'Funcion para leer un archivo bin y dejarlo en bytes
    Shared Function LeeArchivoEnBytes(ByVal NombreArchivo As String) As Byte()

        Dim ByteFileContent() As Byte = Nothing
        Dim iLargoArch As Integer

        Try

            Dim streamdata As Stream
            streamdata = New FileStream(NombreArchivo, FileMode.Open, FileAccess.Read, FileShare.Read)
            iLargoArch = streamdata.Length
            ReDim ByteFileContent(iLargoArch - 1)

            streamdata.Seek(0, SeekOrigin.Begin)
            streamdata.Read(ByteFileContent, 0, iLargoArch)
            streamdata.Close()


        Catch exp As Exception
            ' Only the message is kept. The original exception type and stack trace are lost.
            Throw New ArgumentException(exp.Message)

        End Try
        Return ByteFileContent

    End Function

    'Funcion que te graba en disco un archivo byte
    Shared Sub EscribeBytesEnArchivo(ByVal NombreArch As String, ByVal FileContent As Byte())

        Try

            ' Using closes the file even when Write fails.
            Using streamWriter As Stream = New FileStream(NombreArch, FileMode.Create)
                streamWriter.Write(FileContent, 0, FileContent.Length)
                streamWriter.Flush()
                streamWriter.Close()
            End Using

        Catch exp As Exception
            Throw New ArgumentException(exp.Message)

        End Try

    End Sub

    Shared Sub IncrementarFolio(ByVal NombreArchivo As String)

        Dim Folio As Short

        Dim sDatos As New System.IO.StreamReader(NombreArchivo, [Default])
        Dim sContenido As String = sDatos.ReadToEnd
        sDatos.Close()

        ' The folio is the number on the first line between the first "|" and the next "_", e.g.
        ' "F01|007_A" gives 8.
        Dim sFolio As String = sContenido.Split(vbCrLf)(0).Split("|")(1).Split("_")(0)
        Folio = Short.Parse(sFolio) + 1
        ' Puts the new folio in place of the old one, padded to its width, so the file keeps its
        ' length unless the folio grows, e.g. "007" becomes "008" and "999" becomes "1000".
        Dim iInicio As Integer = sContenido.IndexOf("|") + 1
        sContenido = sContenido.Remove(iInicio, sFolio.Length).Insert(iInicio, Folio.ToString.PadLeft(sFolio.Length, "0"))

        Dim sSalida As New System.IO.StreamWriter(NombreArchivo, False, [Default])
        sSalida.Write(sContenido)
        sSalida.Close()

    End Sub

    Shared Sub EscribeEnPantalla(ByVal Letrero As String, ByVal Value As String)
        ForegroundColor = White
        WriteLine(Letrero)
        ForegroundColor = Gray
        WriteLine(Value)
        WriteLine("")
    End Sub

End Class
