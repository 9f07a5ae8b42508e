' Drives an interactive console menu that exercises two calls of a SOAP web service client. Main
' resolves the working folder into the shared Path, then loops on single keys: A sends
' Entrada_ws.xml as raw bytes, B sends the same file as a UTF-8 string, and X ends the program.
' Both tests pass the same module-level user, RFC and password. Each writes the returned XML and
' QR image next to the input file and prints the stamp fields of the response.
Imports System.IO
Imports testWebService.func

Module modTest

    ''' <summary>
    ''' Shared by both tests as the first three arguments of every service call.
    ''' </summary>
    Dim Usuario As String = "prueba1@demo.example"
    Dim RFC As String = "AAA010101AAA"
    Dim PWD As String = "YOUR_PASSWORD"
    ''' <summary>
    ''' Once Main has run, this always ends with a backslash, and the tests append file names to it
    ''' directly.
    ''' </summary>
    Dim Path As String = ""

    Sub Main()
        Path = My.Application.Info.DirectoryPath + "\"
        ' Strips a trailing "bin\Debug\" or "bin\Release\" so input and output files sit in the
        ' project folder, e.g. "C:\proj\bin\Debug\" becomes "C:\proj\".
        Path = Text.RegularExpressions.Regex.Replace(Path, "\\bin\\(Debug|Release)\\$", "\")

        Console.SetWindowSize(Console.LargestWindowWidth - 10, Console.LargestWindowHeight - 10)
        Console.Title = "|:::| Torralio. - PRUEBA WEBSERVICE -"

        Do While True
            Console.Clear()
            Console.WriteLine()
            EscribeEnPantalla("--- [ |:::| Programa de test de llamada al web service ] ---", "", True)
            Console.WriteLine(" Seleccione una opción")
            Console.WriteLine()

            EscribeEnPantalla(" A) ", " TorralioGenYaSelladoConArchivoTest ", False)
            Console.WriteLine()
            EscribeEnPantalla(" B) ", " TorralioGenYaSelladoTest  ", False)
            Console.WriteLine()
            Console.WriteLine()
            EscribeEnPantalla(" X) ", " SALIR ", False)
            Console.WriteLine()
            Console.WriteLine()

            ' ReadKey(True) hides the pressed key. Any key other than A, B or X matches no case,
            ' so the loop simply clears the screen and redraws the menu.
            Select Case Console.ReadKey(True).Key
                Case ConsoleKey.A
                    TorralioGenYaSelladoConArchivoTest()
                Case ConsoleKey.B
                    TorralioGenYaSelladoTest()
                Case ConsoleKey.X
                    Exit Do
            End Select
        Loop

    End Sub

    Public Sub TorralioGenYaSelladoConArchivoTest()
        Console.WriteLine()
        Console.WriteLine(" -- Opción seleccionada: TorralioGenYaSelladoConArchivoTest --")
        Console.WriteLine()

        Try
            Dim Archivo As Byte()

            ' Leemos el archivo provisional 
            Archivo = LeeArchivoEnBytes(Path + "Entrada_ws.xml")

            ' The file content goes as a byte array. Any failure in reading, in the call or in
            ' writing is caught below and shown as an error instead of ending the program.
            Dim peticion As New testWebService.ws.TorralioCFDiServiceSoapClient
            Dim respuesta As New testWebService.ws.ReturnTorralioWS

            ' Mandamos a llamar al webservice 
            respuesta = peticion.TorralioGenYaSelladoConArchivoTest(Usuario, RFC, PWD, Archivo)

            ' Mostramos el resultado

            ' Escribir los bytes en un archivo, tanto el XML como el GIF(QR)

            EscribeBytesEnArchivo(Path + "Salida_ws.XML", respuesta.ReturnFileXML)

            ' Both output files are overwritten on every run. If the XML write above fails, this
            ' GIF write and all the field printing are skipped.
            EscribeBytesEnArchivo(Path + "Salida_ws.GIF", respuesta.ReturnFileQRCode)

            EscribeEnPantalla("Los archivos GIF, XML estan en: : ", Path)

            EscribeEnPantalla("CadenaOriginalSello: ", respuesta.CadenaOriginalSello)

            EscribeEnPantalla("FechaTimbrado: ", respuesta.FechaTimbrado)

            EscribeEnPantalla("NoCertificadoSAT: ", respuesta.NoCertificadoSAT)

            EscribeEnPantalla("SelloCFD: ", respuesta.SelloCFD)

            EscribeEnPantalla("SelloSAT: ", respuesta.SelloSAT)

            EscribeEnPantalla("UUID: ", respuesta.UUID)

        Catch ex As Exception
            ' Only the message is shown. The Beep and ReadKey after the Try run on both success
            ' and failure, so the result stays visible until a key is pressed and the menu clears
            ' the screen.
            EscribeEnPantalla("-- ERROR -- ", ex.Message)
        End Try

        Console.Beep()
        Console.ReadKey()
    End Sub


    Public Sub TorralioGenYaSelladoTest()
        Console.WriteLine()
        Console.WriteLine(" -- Opción seleccionada: TorralioGenYaSelladoTest --")
        Console.WriteLine()

        Try
            Dim xml As String

            ' Leemos el archivo provisional 
            xml = LeeArchivoEnString(Path + "Entrada_ws.xml")

            ' Same flow as the byte-array test, but the input goes as a string decoded from UTF-8,
            ' so the service receives text rather than the file's original bytes.
            Dim peticion As New testWebService.ws.TorralioCFDiServiceSoapClient
            Dim respuesta As New testWebService.ws.ReturnTorralioWS

            ' Mandamos a llamar al webservice 
            respuesta = peticion.TorralioGenYaSelladoTest(Usuario, RFC, PWD, xml)

            ' Mostramos el resultado

            ' Escribir los bytes en un archivo, tanto el XML como el GIF(QR)

            EscribeBytesEnArchivo(Path + "Salida_ws.XML", respuesta.ReturnFileXML)

            EscribeBytesEnArchivo(Path + "Salida_ws.GIF", respuesta.ReturnFileQRCode)

            EscribeEnPantalla("Los archivos GIF, XML estan en: : ", Path)

            EscribeEnPantalla("CadenaOriginalSello: ", respuesta.CadenaOriginalSello)

            EscribeEnPantalla("FechaTimbrado: ", respuesta.FechaTimbrado)

            EscribeEnPantalla("NoCertificadoSAT: ", respuesta.NoCertificadoSAT)

            EscribeEnPantalla("SelloCFD: ", respuesta.SelloCFD)

            EscribeEnPantalla("SelloSAT: ", respuesta.SelloSAT)

            EscribeEnPantalla("UUID: ", respuesta.UUID)

        Catch ex As Exception
            EscribeEnPantalla("-- ERROR -- ", ex.Message)
        End Try

        Console.Beep()
        Console.ReadKey()
    End Sub

End Module
