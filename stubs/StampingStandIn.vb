' STAND-IN, not the provider's service: a plain local replacement for the outside SOAP 1.1 stamping
' service (namespace http://cfdi.einvoicews.torralio.com/) that both programs call, so that their code
' can run on this machine. It holds no tax authority key and checks no user or password: it stamps an
' already-sealed CFDI with values computed from each request (a new UUID, the time, a SHA-256 in place
' of the authority's seal) and answers in the element names and order of the programs' ws classes.
Imports System.Configuration
Imports System.Drawing.Imaging
Imports System.Globalization
Imports System.IO
Imports System.Net
Imports System.Security.Cryptography
Imports System.Text
Imports System.Xml
Imports QRCoder

Public Module StandIn

    Const Ns As String = "http://cfdi.einvoicews.torralio.com/"
    Const SoapNs As String = "http://schemas.xmlsoap.org/soap/envelope/"
    Const TfdNs As String = "http://www.sat.gob.mx/TimbreFiscalDigital"

    ''' <summary>
    ''' The listener that Main starts; a host that runs Main on a thread stops it here.
    ''' </summary>
    Public Listener As HttpListener

    Sub Main()
        Dim prefijo As String = ConfigurationManager.AppSettings("Prefix")
        Listener = New HttpListener
        Listener.Prefixes.Add(prefijo)
        Listener.Start()
        Console.WriteLine("Stand-in stamping service listening on " & prefijo)
        Do While Listener.IsListening
            Dim ctx As HttpListenerContext
            Try
                ctx = Listener.GetContext()
            Catch ex As Exception When Not Listener.IsListening
                Exit Do
            End Try
            Answer(ctx)
        Loop
    End Sub

    ''' <summary>
    ''' Answers one SOAP request, choosing the operation by the body's first element.
    ''' </summary>
    Private Sub Answer(ctx As HttpListenerContext)
        Dim op As String = "?"
        Try
            Dim env As New XmlDocument
            env.Load(ctx.Request.InputStream)
            Dim req As XmlElement = Hijo(CType(env.GetElementsByTagName("Body", SoapNs)(0), XmlElement), "*")
            op = req.LocalName
            Dim reloj As Stopwatch = Stopwatch.StartNew()
            Dim pdf As Boolean = (op = "wsTorralioWSpdf")
            Dim conArchivo As Boolean
            Select Case op
                Case "TorralioGenYaSelladoConArchivoTest", "TorralioGenYaSelladoConArchivo", "wsTorralioWSpdf"
                    conArchivo = True
                Case "TorralioGenYaSelladoTest", "TorralioGenYaSellado"
                    conArchivo = False
                Case Else
                    Throw New NotSupportedException("Operacion desconocida: " & op)
            End Select

            Dim cfdi As New XmlDocument With {.PreserveWhitespace = True}
            Dim comprobante As XmlElement = Cargar(cfdi, Valor(req, If(pdf, "xmlValido", "xml")), conArchivo)
            If comprobante Is Nothing OrElse comprobante.LocalName <> "Comprobante" Then
                Throw Rechazo(301, "El XML esta vacio, mal formado o sin Comprobante")
            End If
            Dim sello As String = Atributo(comprobante, "Sello")
            ' Only the presence of Sello is checked here. This stub never verifies the seal
            ' against the invoice's certificate or its cadena original, which a real stamping
            ' under the SAT rules does before it stamps. So any non-empty Sello passes, even one
            ' that would be rejected as invalid.
            If sello = "" Then Throw Rechazo(302, "El Comprobante no tiene Sello")
            Dim emisor As XmlElement = Hijo(comprobante, "Emisor")
            Dim receptor As XmlElement = Hijo(comprobante, "Receptor")
            Dim rfcEmisor As String = Atributo(emisor, "Rfc")
            If rfcEmisor <> Valor(req, If(pdf, "rfcWS", "rfc")) Then
                Throw Rechazo(303, "El Rfc del Emisor no es el RFC enviado")
            End If

            ' The stamp.
            Dim uuid As String = Guid.NewGuid().ToString().ToUpperInvariant()
            Dim fecha As String = Date.Now.ToString("yyyy-MM-ddTHH:mm:ss", CultureInfo.InvariantCulture)
            Dim noCertificado As String = ConfigurationManager.AppSettings("NoCertificadoSAT")
            Dim cadena As String = "||1.0|" & uuid & "|" & fecha & "|" & sello & "|" & noCertificado & "||"
            Dim selloSat As String = Convert.ToBase64String(SHA256.Create().ComputeHash(Encoding.UTF8.GetBytes(cadena)))

            Dim complemento As XmlElement = Hijo(comprobante, "Complemento")
            If complemento Is Nothing Then
                complemento = cfdi.CreateElement(comprobante.Prefix, "Complemento", comprobante.NamespaceURI)
                comprobante.InsertBefore(complemento, Hijo(comprobante, "Addenda"))
            End If
            ' Every invoice gets a TimbreFiscalDigital 1.0 with lower-case attribute names,
            ' whatever version the Comprobante declares. Under Annex 20, CFDI 3.3 and 4.0 carry
            ' version 1.1 instead, whose attributes begin in upper case and add RfcProvCertif, and
            ' whose cadena original differs from the one built above.
            Dim tfd As XmlElement = cfdi.CreateElement("tfd", "TimbreFiscalDigital", TfdNs)
            tfd.SetAttribute("version", "1.0")
            tfd.SetAttribute("UUID", uuid)
            tfd.SetAttribute("FechaTimbrado", fecha)
            tfd.SetAttribute("selloCFD", sello)
            tfd.SetAttribute("noCertificadoSAT", noCertificado)
            tfd.SetAttribute("selloSAT", selloSat)
            complemento.AppendChild(tfd)

            Dim xml As New MemoryStream
            Using w As XmlWriter = XmlWriter.Create(xml, New XmlWriterSettings With {.Encoding = New UTF8Encoding(False)})
                cfdi.Save(w)
            End Using
            Dim xmlBytes As Byte() = xml.ToArray()

            Dim total As String = Atributo(comprobante, "Total")
            Dim gif As New MemoryStream
            ' The QR text takes the CFDI 3.2 form and copies Total exactly as the invoice writes
            ' it. For 3.2, Annex 20 pads tt to ten integer and six decimal digits. For 3.3 and 4.0
            ' it uses a verification address that also carries an fe parameter. So this image need
            ' not match a real one for the same invoice.
            Dim qrTexto As String = "?re=" & rfcEmisor & "&rr=" & Atributo(receptor, "Rfc") & "&tt=" & total & "&id=" & uuid
            Using datos As QRCodeData = New QRCodeGenerator().CreateQrCode(qrTexto, QRCodeGenerator.ECCLevel.M),
                  imagen As System.Drawing.Bitmap = New QRCode(datos).GetGraphic(4)
                imagen.Save(gif, ImageFormat.Gif)
            End Using

            Dim campos As New List(Of KeyValuePair(Of String, String))
            campos.Add(Par(If(pdf, "StringXML", "ReturnStringXML"), Encoding.UTF8.GetString(xmlBytes)))
            campos.Add(Par(If(pdf, "ByteXML", "ReturnFileXML"), Convert.ToBase64String(xmlBytes)))
            campos.Add(Par(If(pdf, "ByteQRCode", "ReturnFileQRCode"), Convert.ToBase64String(gif.ToArray())))
            If pdf Then
                Dim lineas As New List(Of String)
                lineas.Add("Emisor: " & rfcEmisor & " " & Atributo(emisor, "Nombre"))
                lineas.Add("Receptor: " & Atributo(receptor, "Rfc") & " " & Atributo(receptor, "Nombre"))
                For Each concepto As XmlElement In comprobante.SelectNodes("*[local-name()='Conceptos']/*[local-name()='Concepto']")
                    lineas.Add("  " & Atributo(concepto, "Descripcion") & ": " & Atributo(concepto, "Importe"))
                Next
                lineas.Add("Total: " & total)
                lineas.Add("UUID: " & uuid)
                lineas.Add("FechaTimbrado: " & fecha)
                campos.Add(Par("BytePDF", Convert.ToBase64String(HacerPdf(lineas))))
            End If
            campos.Add(Par("FechaTimbrado", fecha))
            campos.Add(Par("UUID", uuid))
            campos.Add(Par("SelloCFD", sello))
            campos.Add(Par("NoCertificadoSAT", noCertificado))
            campos.Add(Par("SelloSAT", selloSat))
            campos.Add(Par("CadenaOriginalSello", cadena))
            If pdf Then campos.Add(Par("TiempoProceso", reloj.Elapsed.TotalSeconds.ToString("0.000", CultureInfo.InvariantCulture)))

            Responder(ctx, 200, Sub(w)
                                    w.WriteStartElement(op & "Response", Ns)
                                    w.WriteStartElement(op & "Result", Ns)
                                    For Each campo In campos
                                        w.WriteElementString(campo.Key, Ns, campo.Value)
                                    Next
                                End Sub)
            Console.WriteLine(op & " " & uuid)
        Catch ex As Exception
            Responder(ctx, 500, Sub(w)
                                    w.WriteStartElement("s", "Fault", SoapNs)
                                    w.WriteElementString("faultcode", "", "s:Client")
                                    w.WriteElementString("faultstring", "", ex.Message)
                                End Sub)
            Console.WriteLine(op & " " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the invoice from base64 bytes or from text; Nothing when it is empty or not well-formed.
    ''' </summary>
    Private Function Cargar(cfdi As XmlDocument, valor As String, conArchivo As Boolean) As XmlElement
        Try
            If conArchivo Then
                cfdi.Load(New MemoryStream(Convert.FromBase64String(valor)))
            Else
                cfdi.LoadXml(valor)
            End If
            Return cfdi.DocumentElement
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Private Function Rechazo(codigo As Integer, descripcion As String) As Exception
        Return New ApplicationException("ERROR|" & codigo & "|" & descripcion)
    End Function

    Private Function Par(nombre As String, valor As String) As KeyValuePair(Of String, String)
        Return New KeyValuePair(Of String, String)(nombre, valor)
    End Function

    ''' <summary>
    ''' The first child element of that local name (any namespace), or the first of all for "*".
    ''' </summary>
    Private Function Hijo(el As XmlElement, nombre As String) As XmlElement
        Return CType(el.SelectSingleNode(If(nombre = "*", "*", "*[local-name()='" & nombre & "']")), XmlElement)
    End Function

    Private Function Valor(el As XmlElement, nombre As String) As String
        Dim nodo As XmlElement = Hijo(el, nombre)
        Return If(nodo Is Nothing, Nothing, nodo.InnerText)
    End Function

    ''' <summary>
    ''' An attribute by its CFDI 3.3/4.0 name, or by the lower-case first letter of CFDI 3.2.
    ''' </summary>
    Private Function Atributo(el As XmlElement, nombre As String) As String
        If el Is Nothing Then Return ""
        Dim v As String = el.GetAttribute(nombre)
        If v = "" Then v = el.GetAttribute(Char.ToLowerInvariant(nombre(0)) & nombre.Substring(1))
        Return v
    End Function

    Private Sub Responder(ctx As HttpListenerContext, estado As Integer, cuerpo As Action(Of XmlWriter))
        Dim ms As New MemoryStream
        Using w As XmlWriter = XmlWriter.Create(ms, New XmlWriterSettings With {.Encoding = New UTF8Encoding(False)})
            w.WriteStartElement("s", "Envelope", SoapNs)
            w.WriteStartElement("s", "Body", SoapNs)
            cuerpo(w)
            w.WriteEndDocument()
        End Using
        ctx.Response.StatusCode = estado
        ctx.Response.ContentType = "text/xml; charset=utf-8"
        ctx.Response.ContentLength64 = ms.Length
        ctx.Response.OutputStream.Write(ms.ToArray(), 0, CInt(ms.Length))
        ctx.Response.Close()
    End Sub

    ''' <summary>
    ''' A one-page PDF that lists the lines in Helvetica, written by hand.
    ''' </summary>
    Private Function HacerPdf(lineas As List(Of String)) As Byte()
        Dim latin1 As Encoding = Encoding.GetEncoding("iso-8859-1")
        Dim texto As New StringBuilder("BT /F1 11 Tf 50 800 Td 16 TL")
        For Each linea In lineas
            texto.Append(" (" & linea.Replace("\", "\\").Replace("(", "\(").Replace(")", "\)") & ") '")
        Next
        texto.Append(" ET")
        Dim objetos() As String = {
            "<< /Type /Catalog /Pages 2 0 R >>",
            "<< /Type /Pages /Kids [3 0 R] /Count 1 >>",
            "<< /Type /Page /Parent 2 0 R /MediaBox [0 0 595 842] /Resources << /Font << /F1 4 0 R >> >> /Contents 5 0 R >>",
            "<< /Type /Font /Subtype /Type1 /BaseFont /Helvetica /Encoding /WinAnsiEncoding >>",
            "<< /Length " & texto.Length & " >>" & vbLf & "stream" & vbLf & texto.ToString() & vbLf & "endstream"}
        ' Latin-1 has one byte a character, so lengths in characters are offsets in bytes.
        Dim doc As New StringBuilder("%PDF-1.4" & vbLf)
        Dim posiciones As New List(Of Integer)
        For i As Integer = 0 To objetos.Length - 1
            posiciones.Add(doc.Length)
            doc.Append((i + 1) & " 0 obj" & vbLf & objetos(i) & vbLf & "endobj" & vbLf)
        Next
        Dim xref As Integer = doc.Length
        doc.Append("xref" & vbLf & "0 " & (objetos.Length + 1) & vbLf & "0000000000 65535 f " & vbLf)
        For Each posicion In posiciones
            doc.Append(posicion.ToString("D10") & " 00000 n " & vbLf)
        Next
        doc.Append("trailer" & vbLf & "<< /Size " & (objetos.Length + 1) & " /Root 1 0 R >>" & vbLf & "startxref" & vbLf & xref & vbLf & "%%EOF" & vbLf)
        Return latin1.GetBytes(doc.ToString())
    End Function

End Module
