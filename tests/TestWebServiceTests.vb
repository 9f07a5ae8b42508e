Imports System.IO
Imports System.Text.RegularExpressions
Imports testWebService
Imports testWebService.ws
Imports Xunit

''' <summary>
''' Part 001: the menu's jobs through modTest's own Subs, the client's live operations, and func.
''' </summary>
<Collection("StandIn")>
Public Class TestWebServiceTests

    ''' <summary>
    ''' Read once per test instance; the sample serves both as the job's input file and as the
    ''' payload of the live calls.
    ''' </summary>
    Private ReadOnly Muestra As String = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Entrada_ws.xml"))
    Private ReadOnly Carpeta As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    ''' <summary>
    ''' Runs a job of the menu in a folder of its own holding the given Entrada_ws.xml, and returns
    ''' what it printed.
    ''' </summary>
    Private Function Ejecutar(job As Action, entrada As String) As String
        Directory.CreateDirectory(Carpeta)
        If entrada IsNot Nothing Then File.WriteAllText(Path.Combine(Carpeta, "Entrada_ws.xml"), entrada)
        ' Console output and the working directory are process-wide, so both are saved here and
        ' restored in Finally, even when the job throws.
        Dim consola As TextWriter = Console.Out
        Dim actual As String = Environment.CurrentDirectory
        Dim salida As New StringWriter
        Console.SetOut(salida)
        ' Relative paths used by the job resolve inside Carpeta, where the input was written and
        ' where AssertTimbrado looks for outputs.
        Environment.CurrentDirectory = Carpeta
        Try
            job()
        Finally
            Console.SetOut(consola)
            Environment.CurrentDirectory = actual
        End Try
        Return salida.ToString()
    End Function

    Private Sub AssertTimbrado(salida As String)
        ' An absent UUID yields an empty string, which the anchored pattern below rejects.
        Dim uuid As String = Regex.Match(salida, "UUID: \s*(\S+)").Groups(1).Value
        Assert.Matches("^[0-9A-F]{8}-[0-9A-F]{4}-[0-9A-F]{4}-[0-9A-F]{4}-[0-9A-F]{12}$", uuid)
        Dim timbrado As String = File.ReadAllText(Path.Combine(Carpeta, "Salida_ws.XML"))
        Assert.Contains("TimbreFiscalDigital", timbrado)
        Assert.Contains("UUID=""" & uuid & """", timbrado)
        Assert.Equal("GIF8", Text.Encoding.ASCII.GetString(File.ReadAllBytes(Path.Combine(Carpeta, "Salida_ws.GIF")), 0, 4))
    End Sub

    <Fact>
    Public Sub OptionA_SendsTheFileAsBytesAndWritesTheStampedXmlAndGif()
        AssertTimbrado(Ejecutar(AddressOf modTest.TorralioGenYaSelladoConArchivoTest, Muestra))
    End Sub

    <Fact>
    Public Sub OptionB_SendsTheFileAsTextAndWritesTheStampedXmlAndGif()
        AssertTimbrado(Ejecutar(AddressOf modTest.TorralioGenYaSelladoTest, Muestra))
    End Sub

    <Fact>
    Public Sub Menu_LeavesOnX()
        ' script gives the exe the terminal that Mono's ReadKey needs; a redirected stdin gives no keys.
        Dim inicio As New ProcessStartInfo("script", "-qec ""mono testWebService.exe"" /dev/null") With {
            .WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory, .UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True}
        Using proceso As Process = Process.Start(inicio)
            ' Only the key x is sent; the test passes when the menu exits on it within 20 seconds.
            proceso.StandardInput.Write("x")
            proceso.StandardInput.Flush()
            Dim salio As Boolean = proceso.WaitForExit(20000)
            ' Kill stops a hung menu so that the process does not outlive the test.
            If Not salio Then proceso.Kill()
            Assert.True(salio)
        End Using
    End Sub

    <Fact>
    Public Sub MalformedInvoice_PrintsErrorAndTheFaultMessage()
        Dim salida As String = Ejecutar(AddressOf modTest.TorralioGenYaSelladoTest, "<cfdi:Comprobante")
        Assert.Contains("-- ERROR --", salida)
        Assert.Contains("ERROR|301|", salida)
        ' Carpeta is fresh for this instance, so any Salida_ws.XML here could only come from this
        ' rejected run.
        Assert.False(File.Exists(Path.Combine(Carpeta, "Salida_ws.XML")))
    End Sub

    <Fact>
    Public Sub LiveOperationWithBytes_StampsTheInvoice()
        ' The client is built with no arguments, so its endpoint comes from the configuration
        ' file.
        Dim respuesta As ReturnTorralioWS = New TorralioCFDiServiceSoapClient().TorralioGenYaSelladoConArchivo("u", "AAA010101AAA", "p", Text.Encoding.UTF8.GetBytes(Muestra))
        Assert.Contains("UUID=""" & respuesta.UUID & """", respuesta.ReturnStringXML)
    End Sub

    <Fact>
    Public Sub LiveOperationWithText_StampsTheInvoice()
        Dim respuesta As ReturnTorralioWS = New TorralioCFDiServiceSoapClient().TorralioGenYaSellado("u", "AAA010101AAA", "p", Muestra)
        ' The bytes operation is checked on ReturnStringXML and the text one on ReturnFileXML, so
        ' each field is covered once.
        Assert.Contains("UUID=""" & respuesta.UUID & """", Text.Encoding.UTF8.GetString(respuesta.ReturnFileXML))
    End Sub

    <Fact>
    Public Sub FileHelpers_RethrowAsArgumentExceptionAndReadAnEmptyFile()
        Dim falta As String = Path.Combine(Carpeta, "falta.xml")
        ' falta.xml does not exist yet, so the read fails, and its message must name the path.
        Dim leer As ArgumentException = Assert.Throws(Of ArgumentException)(Function() func.LeeArchivoEnBytes(falta))
        Assert.Contains("falta.xml", leer.Message)
        ' The folder must exist so that the write fails on the Nothing bytes, not on a missing
        ' directory.
        Directory.CreateDirectory(Carpeta)
        Dim escribir As ArgumentException = Assert.Throws(Of ArgumentException)(Sub() func.EscribeBytesEnArchivo(Path.Combine(Carpeta, "nada.bin"), Nothing))
        Assert.StartsWith("Object reference not set", escribir.Message)
        ' An empty file now stands at the same path, so the read must return zero bytes rather
        ' than throw.
        File.WriteAllBytes(falta, New Byte() {})
        Assert.Empty(func.LeeArchivoEnBytes(falta))
    End Sub

End Class
