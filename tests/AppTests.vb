Imports System.IO
Imports testWebConector.ws
Imports Xunit

''' <summary>
''' App (part 002): its TorralioWSpdfSoapClient, as a library's caller uses it.
''' </summary>
<Collection("StandIn")>
Public Class AppTests

    <Fact>
    Public Sub ClientStampsTheSampleInvoice()
        ' Entrada_ws.xml is read from the test output folder, not from the working directory.
        Dim muestra As Byte() = File.ReadAllBytes(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Entrada_ws.xml"))
        Dim respuesta As ReturnTorralioService = New TorralioWSpdfSoapClient().wsTorralioWSpdf("u", "AAA010101AAA", "p", "Factura", muestra, True)
        ' The stamped XML must carry the UUID that the response reports, quoted as an attribute
        ' value.
        Assert.Contains("UUID=""" & respuesta.UUID & """", respuesta.StringXML)
        Assert.Equal("%PDF", Text.Encoding.ASCII.GetString(respuesta.BytePDF, 0, 4))
    End Sub

End Class
