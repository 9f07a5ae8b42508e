Imports System.Text.Encoding
Imports System.ConsoleColor
Imports System.Console

Imports testWebConector.ws

Module modTest

    Sub Main()

        Dim miUsuario As String = "usuario.prueba@timbrado.example"
        Dim miRFC As String = "AAA010101AAA"
        Dim miPass As String = "<PASSWORD>"
        Dim miArchSal As String = "Salida_PDF"
        ' Removes a trailing "bin\Debug\" or "bin\Release\" so input and output files sit in the
        ' project folder, e.g. "C:\p\bin\Debug\" becomes "C:\p\".
        Dim miDirSal As String = Text.RegularExpressions.Regex.Replace(My.Application.Info.DirectoryPath & "\", "\\bin\\(Debug|Release)\\$", "\")

        Dim ByteXMLEntrada As Byte() = func.LeeArchivoEnBytes(miDirSal & "Entrada_PDF.xml")
        Dim Interfactura As Boolean = True

        Dim miWS As New TorralioWSpdfSoapClient
        Dim miRespuesta As New ReturnTorralioService

        Console.Clear()
        Console.SetWindowPosition(0, 0)
        ' Staying ten below the largest size keeps the window within the limits SetWindowSize
        ' accepts.
        Console.SetWindowSize(Console.LargestWindowWidth - 10, Console.LargestWindowHeight - 10)
        Console.Title = "|:::| Torralio. - PRUEBA WEBSERVICE -"
        Console.WriteLine()
        func.EscribeEnPantalla("--- [ Programa de test de llamada al web service ] ---", "")

        Try
            ' Coneccion al WebService.
            miRespuesta = miWS.wsTorralioWSpdf(miUsuario, miRFC, miPass, miArchSal, ByteXMLEntrada, Interfactura)

            ' Recibimos la respuesta y escribimos los archivos:
            func.EscribeBytesEnArchivo(miDirSal & miArchSal & ".PDF", miRespuesta.BytePDF)
            func.EscribeBytesEnArchivo(miDirSal & miArchSal & ".XML", miRespuesta.ByteXML)
            func.EscribeBytesEnArchivo(miDirSal & miArchSal & ".GIF", miRespuesta.ByteQRCode)

            func.EscribeEnPantalla("Los archivos GIF, XML, y PDF estan en: : ", miDirSal)
            func.EscribeEnPantalla("CadenaOriginalSello: ", miRespuesta.CadenaOriginalSello)
            func.EscribeEnPantalla("FechaTimbrado: ", miRespuesta.FechaTimbrado)
            func.EscribeEnPantalla("NoCertificadoSAT: ", miRespuesta.NoCertificadoSAT)
            func.EscribeEnPantalla("SelloCFD: ", miRespuesta.SelloCFD)
            func.EscribeEnPantalla("SelloSAT: ", miRespuesta.SelloSAT)
            func.EscribeEnPantalla("UUID: ", miRespuesta.UUID)
            func.EscribeEnPantalla("Todo el proceso tardo: ", miRespuesta.TiempoProceso & " segundos")

        Catch ex As Exception
            ' The service's error text is split on "|". Field 1 is the code and field 2 the
            ' description. Text before the first "|" is dropped; a text with fewer than two "|" is
            ' shown whole.
            If ex.Message.Split("|").Length > 2 Then
                func.EscribeEnPantalla("-- ERROR CODIGO-- ", ex.Message.Split("|")(1))
                func.EscribeEnPantalla("-- ERROR DESCRIPCION-- ", ex.Message.Split("|")(2))
            Else
                func.EscribeEnPantalla("-- ERROR -- ", ex.Message)
            End If

        End Try

        Console.Beep()

        ' Waits for a key so the window stays open while the results are read.
        Console.ReadKey()

    End Sub

End Module
