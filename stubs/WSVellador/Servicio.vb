' Stand-in for the CFDI stamping service, which can't be had here: a plain HTTP listener on
' localhost that answers the proxy's four SOAP 1.1 operations from what it is sent. It keeps
' the users given at start, the tokens it issued, the UUIDs it stamped with their issuer and
' the folios it cancelled, in memory. Requests are answered one at a time.
Public Class Servicio
    Private Const Tfd As String = "http://www.sat.gob.mx/TimbreFiscalDigital"

    Private ReadOnly listener As New HttpListener()
    Private ReadOnly usuarios As IDictionary(Of String, String)
    Private ReadOnly tokens As New HashSet(Of String)
    Private ReadOnly emisores As New Dictionary(Of String, String)
    Private ReadOnly cancelados As New HashSet(Of String)

    Public Sub New(url As String, usuarios As IDictionary(Of String, String))
        Me.usuarios = usuarios
        listener.Prefixes.Add(New Uri(url).GetLeftPart(UriPartial.Authority) & "/")
    End Sub

    Public Sub Start()
        listener.Start()
        Dim hilo As New Threading.Thread(AddressOf Escuchar) With {.IsBackground = True}
        hilo.Start()
    End Sub

    Public Sub [Stop]()
        listener.Close()
    End Sub

    Private Sub Escuchar()
        Do
            Dim contexto As HttpListenerContext
            Try
                contexto = listener.GetContext()
            Catch ex As Exception
                Return
            End Try
            Atender(contexto)
        Loop
    End Sub

    Private Sub Atender(contexto As HttpListenerContext)
        Dim cuerpo As XElement
        Try
            Dim operacion = XDocument.Load(contexto.Request.InputStream).Root.Elements().Single(Function(e) e.Name.LocalName = "Body").Elements().First()
            cuerpo = <<%= XName.Get(operacion.Name.LocalName & "Response", "http://wservicios/") %>><%= Responder(operacion) %></>
            contexto.Response.StatusCode = 200
        Catch ex As Exception
            cuerpo = <soap:Fault xmlns:soap="http://schemas.xmlsoap.org/soap/envelope/"><faultcode>soap:Client</faultcode><faultstring><%= ex.Message %></faultstring></soap:Fault>
            contexto.Response.StatusCode = 500
        End Try
        Dim sobre = <soap:Envelope xmlns:soap="http://schemas.xmlsoap.org/soap/envelope/"><soap:Body><%= cuerpo %></soap:Body></soap:Envelope>
        Dim bytes = Text.Encoding.UTF8.GetBytes(sobre.ToString(SaveOptions.DisableFormatting))
        contexto.Response.ContentType = "text/xml; charset=utf-8"
        contexto.Response.OutputStream.Write(bytes, 0, bytes.Length)
        contexto.Response.Close()
    End Sub

    Private Function Responder(operacion As XElement) As XElement
        Dim token = CStr(operacion.Element("token"))
        Select Case operacion.Name.LocalName
            Case "Autenticar"
                Dim contrasena As String = Nothing
                If Not usuarios.TryGetValue(If(CStr(operacion.Element("usuario")), ""), contrasena) OrElse contrasena <> CStr(operacion.Element("contrasena")) Then
                    Return Respuesta("token", Nothing, 300, "Usuario o contrasena incorrectos")
                End If
                Dim nuevo = Guid.NewGuid().ToString("N")
                tokens.Add(nuevo)
                Return Respuesta("token", nuevo, 200, "Autenticado")
            Case "Timbrar"
                If Not tokens.Contains(token) Then Return Respuesta("cfdi", Nothing, 300, "Token no valido")
                Dim cfdi As XDocument
                Try
                    cfdi = XDocument.Parse(CStr(operacion.Element("cfd")))
                Catch ex As Exception
                    Return Respuesta("cfdi", Nothing, 301, "El CFDI no es XML bien formado: " & ex.Message)
                End Try
                Dim ns = cfdi.Root.Name.Namespace
                If cfdi.Root.Name.LocalName <> "Comprobante" Then Return Respuesta("cfdi", Nothing, 301, "La raiz del CFDI no es Comprobante")
                If cfdi.Descendants(XName.Get("TimbreFiscalDigital", Tfd)).Any() Then Return Respuesta("cfdi", Nothing, 307, "El CFDI ya tiene TimbreFiscalDigital")
                Dim uuid = Guid.NewGuid().ToString().ToUpperInvariant()
                If cfdi.Root.Element(ns + "Complemento") Is Nothing Then cfdi.Root.Add(New XElement(ns + "Complemento"))
                ' This stub's stamp carries only Version, UUID and FechaTimbrado, and the CFDI's
                ' own seal is never checked. A TimbreFiscalDigital 1.1 under the SAT schema also
                ' requires RfcProvCertif, SelloCFD, NoCertificadoSAT and SelloSAT, so a CFDI
                ' stamped here will not validate against that schema.
                cfdi.Root.Element(ns + "Complemento").Add(<tfd:TimbreFiscalDigital xmlns:tfd="http://www.sat.gob.mx/TimbreFiscalDigital" Version="1.1" UUID=<%= uuid %> FechaTimbrado=<%= DateTime.Now.ToString("s") %>/>)
                emisores(uuid) = CStr(cfdi.Root.Element(ns + "Emisor")?.Attribute("Rfc"))
                Return Respuesta("cfdi", cfdi.ToString(SaveOptions.DisableFormatting), 200, "Timbrado")
            Case "Cancelacion_1", "Cancelacion_2"
                If Not tokens.Contains(token) Then Return Respuesta("acuse", Nothing, 300, "Token no valido")
                Dim requeridos = If(operacion.Name.LocalName = "Cancelacion_1", {"publicKey", "privateKey", "password"}, {"SignatureValue", "RSAKeyValue"})
                If Not requeridos.All(Function(n) operacion.Descendants().Any(Function(e) e.Name.LocalName = n AndAlso e.Value <> "")) Then
                    Return Respuesta("acuse", Nothing, 302, "Faltan datos para firmar la cancelacion: " & String.Join(", ", requeridos))
                End If
                Dim rfc = CStr(operacion.Element("rfcEmisor"))
                Dim acuse = <Acuse Fecha=<%= CStr(operacion.Element("fecha")) %> RfcEmisor=<%= rfc %>>
                                <%= From folio In operacion.Elements("folios") Select <Folios><UUID><%= folio.Value %></UUID><EstatusUUID><%= Estatus(folio.Value, rfc) %></EstatusUUID></Folios> %>
                            </Acuse>
                Return Respuesta("acuse", acuse.ToString(SaveOptions.DisableFormatting), 200, "Solicitud de cancelacion procesada")
        End Select
        Throw New ArgumentException("Operacion desconocida: " & operacion.Name.LocalName)
    End Function

    ' 201 cancelled now, 202 cancelled before, 203 stamped for another issuer, 205 unknown.
    Private Function Estatus(uuid As String, rfc As String) As Integer
        Dim emisor As String = Nothing
        If Not emisores.TryGetValue(uuid, emisor) Then Return 205
        If emisor <> rfc Then Return 203
        Return If(cancelados.Add(uuid), 201, 202)
    End Function

    Private Shared Function Respuesta(campo As String, valor As String, codigo As Integer, mensaje As String) As XElement
        Return <return><%= If(valor Is Nothing, Nothing, <<%= campo %>><%= valor %></>) %><codigo><%= codigo %></codigo><mensaje><%= mensaje %></mensaje></return>
    End Function
End Class
