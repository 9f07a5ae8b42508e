Imports System.Configuration
Imports System.IO
Imports System.Text.RegularExpressions
Imports Xunit

''' <summary>
''' Part 003: its exe run under mono from a copy of its build output, pointed at the tests' stand-in.
''' </summary>
<Collection("StandIn")>
Public Class TestWebConectorTests

    ''' <summary>
    ''' xUnit creates a new class instance for each test, so each test gets its own random temp
    ''' folder and runs share no outputs.
    ''' </summary>
    Private ReadOnly Carpeta As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    Private Function Correr(entrada As String) As String
        ' Maps this test's bin path to part 003's bin path by swapping the tests/bin segment for
        ' 003_testWebConector/src/bin, keeping any configuration subfolders after it.
        Dim build As String = AppDomain.CurrentDomain.BaseDirectory.Replace(Path.Combine("tests", "bin"), Path.Combine("003_testWebConector", "src", "bin"))
        Directory.CreateDirectory(Carpeta)
        For Each archivo In Directory.GetFiles(build)
            ' Outputs of earlier runs stay behind, so that only this run's can be checked.
            If Path.GetFileName(archivo).StartsWith("Salida_") Then Continue For
            File.Copy(archivo, Path.Combine(Carpeta, Path.GetFileName(archivo)))
        Next
        Dim config As String = Path.Combine(Carpeta, "testWebConector.exe.config")
        File.WriteAllText(config, File.ReadAllText(config).Replace("http://localhost:8731/", ConfigurationManager.AppSettings("Prefix")))
        ' With Nothing, whatever Entrada_PDF.xml the build held stays in place; otherwise the
        ' given text overwrites it.
        If entrada IsNot Nothing Then File.WriteAllText(Path.Combine(Carpeta, "Entrada_PDF.xml"), entrada)
        Dim inicio As New ProcessStartInfo("mono", "testWebConector.exe") With {
            .WorkingDirectory = Carpeta, .UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True}
        ' MONO_IOMAP=all lets Mono match file names regardless of case and separator, so the exe
        ' finds files whose case differs.
        inicio.EnvironmentVariables("MONO_IOMAP") = "all"
        Using proceso As Process = Process.Start(inicio)
            ' Reading all of stdout before WaitForExit keeps a full pipe from blocking the child.
            Dim salida As String = proceso.StandardOutput.ReadToEnd()
            proceso.WaitForExit()
            Return salida
        End Using
    End Function

    <Fact>
    Public Sub WritesThePdfTheStampedXmlAndTheGif()
        Dim salida As String = Correr(Nothing)
        Dim uuid As String = Regex.Match(salida, "UUID: \s*(\S+)").Groups(1).Value
        Assert.NotEmpty(uuid)
        Assert.Contains("Todo el proceso tardo:", salida)
        Assert.Equal("%PDF", Text.Encoding.ASCII.GetString(File.ReadAllBytes(Path.Combine(Carpeta, "Salida_PDF.PDF")), 0, 4))
        Assert.Contains("UUID=""" & uuid & """", File.ReadAllText(Path.Combine(Carpeta, "Salida_PDF.XML")))
        Assert.Equal("GIF8", Text.Encoding.ASCII.GetString(File.ReadAllBytes(Path.Combine(Carpeta, "Salida_PDF.GIF")), 0, 4))
    End Sub

    <Fact>
    Public Sub MalformedInvoice_PrintsTheFaultCodeAndDescription()
        Dim salida As String = Correr("<cfdi:Comprobante")
        Assert.Matches("-- ERROR CODIGO-- \s*301\s", salida)
        Assert.Contains("-- ERROR DESCRIPCION--", salida)
    End Sub

End Class
