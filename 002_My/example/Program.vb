' Example: App's TorralioWSpdfSoapClient stamps the invoice file named on the command line.
Module Program

    Sub Main(args As String())
        Try
            ' args(0) is the invoice path; with no argument it throws, and the Catch prints only
            ' the exception message.
            Dim respuesta As testWebConector.ws.ReturnTorralioService = New testWebConector.ws.TorralioWSpdfSoapClient().wsTorralioWSpdf(
                "usuario.prueba@timbrado.example", "AAA010101AAA", "<PASSWORD>", "Factura", IO.File.ReadAllBytes(args(0)), True)
            Console.WriteLine("UUID: " & respuesta.UUID)
            ' A Nothing array in the response makes .Length throw, which also ends in the Catch.
            Console.WriteLine("PDF: " & respuesta.BytePDF.Length & " bytes, XML: " & respuesta.ByteXML.Length & " bytes, GIF: " & respuesta.ByteQRCode.Length & " bytes")
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try
    End Sub

End Module
