' One test a job of WSVelladorService, each against its own stand-in service on a free localhost port.
Public Class WSVelladorServiceTests
    Implements IDisposable

    Private Const Cfdi As String = "<cfdi:Comprobante xmlns:cfdi=""http://www.sat.gob.mx/cfd/4""><cfdi:Emisor Rfc=""EKU9003173C9""/></cfdi:Comprobante>"
    Private Const Rfc As String = "EKU9003173C9"
    Private Const Fecha As String = "2026-12-16T10:00:00"

    Private ReadOnly proxy As New WSVelladorService()
    Private ReadOnly servicio As WSVellador.Servicio

    Public Sub New()
        proxy.Url = "http://localhost:" & PuertoLibre() & "/WSVelladorService"
        servicio = New WSVellador.Servicio(proxy.Url, New Dictionary(Of String, String) From {{"demo", "secreto"}})
        servicio.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        servicio.Stop()
    End Sub

    Private Shared Function PuertoLibre() As Integer
        ' Port 0 makes the system choose a free loopback port, and stopping the listener frees it
        ' for whoever binds it next.
        Dim escucha As New Sockets.TcpListener(IPAddress.Loopback, 0)
        escucha.Start()
        PuertoLibre = CType(escucha.LocalEndpoint, IPEndPoint).Port
        escucha.Stop()
    End Function

    Private Function Autenticar() As String
        Return proxy.Autenticar("demo", "secreto").token
    End Function

    Private Shared Function Uuid(respuesta As wsTimbradoResponse) As String
        ' The code is checked before parsing, so a failed stamp shows as a code mismatch instead
        ' of a parse error on a null cfdi.
        Assert.Equal(200, respuesta.codigo)
        Return CStr(XDocument.Parse(respuesta.cfdi).Descendants(XName.Get("TimbreFiscalDigital", "http://www.sat.gob.mx/TimbreFiscalDigital")).Single().Attribute("UUID"))
    End Function

    Private Shared Function Estatus(respuesta As wsCancelacionResponse) As String()
        Assert.Equal(200, respuesta.codigo)
        ' Statuses come back in folio order, as strings such as {"202", "205"}.
        Return XElement.Parse(respuesta.acuse).Descendants("EstatusUUID").Select(Function(e) e.Value).ToArray()
    End Function

    <Fact>
    Public Sub Autenticar_DaTokenSoloAUsuarioConocido()
        Dim sesion = proxy.Autenticar("demo", "secreto")
        Assert.Equal(200, sesion.codigo)
        Assert.False(String.IsNullOrEmpty(sesion.token))
        Dim rechazo = proxy.Autenticar("demo", "otra")
        Assert.Equal(300, rechazo.codigo)
        Assert.Null(rechazo.token)
    End Sub

    <Fact>
    Public Sub Timbrar_DevuelveCfdiConUuidNuevo()
        Dim token = Autenticar()
        Assert.NotEqual(Uuid(proxy.Timbrar(Cfdi, token)), Uuid(proxy.Timbrar(Cfdi, token)))
        Assert.Equal(301, proxy.Timbrar("<cfdi:Comprobante>", token).codigo)
        ' The token check comes before parsing, so an unknown token gives 300 even for a valid
        ' CFDI.
        Assert.Equal(300, proxy.Timbrar(Cfdi, "desconocido").codigo)
    End Sub

    <Fact>
    Public Sub Cancelacion_1_DaEstatusDeCadaFolio()
        Dim token = Autenticar()
        Dim folio = Uuid(proxy.Timbrar(Cfdi, token))
        Dim llave = New Byte() {1, 2, 3}
        Assert.Equal({"201"}, Estatus(proxy.Cancelacion_1(Rfc, Fecha, {folio}, llave, llave, "clave", token)))
        ' The same folio again gives 202 because it is already in the cancelled set, while
        ' "desconocido" was never stamped and gives 205.
        Assert.Equal({"202", "205"}, Estatus(proxy.Cancelacion_1(Rfc, Fecha, {folio, "desconocido"}, llave, llave, "clave", token)))
        Assert.Equal(302, proxy.Cancelacion_1(Rfc, Fecha, {folio}, llave, Nothing, "clave", token).codigo)
    End Sub

    <Fact>
    Public Sub Cancelacion_2_CancelaConFirma()
        Dim token = Autenticar()
        Dim folio = Uuid(proxy.Timbrar(Cfdi, token))
        ' Cancelacion_2 requires a SignatureValue and an RSAKeyValue element that each have
        ' content.
        Dim llave As New RSAKeyValueType With {.Modulus = New Byte() {9, 8}, .Exponent = New Byte() {1, 0, 1}}
        Dim firma As New SignatureType With {.SignatureValue = New Byte() {1, 2}, .KeyInfo = New KeyInfoType With {.KeyValue = New KeyValueType With {.RSAKeyValue = {llave}}}}
        Assert.Equal({"201"}, Estatus(proxy.Cancelacion_2(Rfc, Fecha, {folio}, firma, token)))
        ' Dropping the signature value alone is enough to get 302.
        firma.SignatureValue = Nothing
        Assert.Equal(302, proxy.Cancelacion_2(Rfc, Fecha, {folio}, firma, token).codigo)
    End Sub

    <Fact>
    Public Sub TimbrarAsync_EntregaRespuestaOErrorEnTimbrarCompleted()
        Dim token = Autenticar()
        Dim recibido As TimbrarCompletedEventArgs = Nothing
        Dim listo As New Threading.ManualResetEventSlim()
        ' The handler stores the arguments and signals, and the test reads recibido only after
        ' Wait returns.
        AddHandler proxy.TimbrarCompleted, Sub(s, e)
                                               recibido = e
                                               listo.Set()
                                           End Sub
        proxy.TimbrarAsync(Cfdi, token, "estado")
        Assert.True(listo.Wait(10000))
        Assert.Equal("estado", recibido.UserState)
        Uuid(recibido.Result)
        listo.Reset()
        ' A port that was just freed has no listener, so the second call fails: Error is set and
        ' Result throws.
        proxy.Url = "http://localhost:" & PuertoLibre() & "/WSVelladorService"
        proxy.TimbrarAsync(Cfdi, token)
        Assert.True(listo.Wait(10000))
        Assert.NotNull(recibido.Error)
        Assert.Throws(Of Reflection.TargetInvocationException)(Function() recibido.Result)
    End Sub

    <Fact>
    Public Sub CancelAsync_TerminaLaLlamadaPendienteComoCancelada()
        ' This listener accepts the connection but never answers, so the call stays pending until
        ' CancelAsync.
        Dim mudo As New Sockets.TcpListener(IPAddress.Loopback, 0)
        mudo.Start()
        proxy.Url = "http://localhost:" & CType(mudo.LocalEndpoint, IPEndPoint).Port & "/WSVelladorService"
        Dim recibido As AutenticarCompletedEventArgs = Nothing
        Dim listo As New Threading.ManualResetEventSlim()
        AddHandler proxy.AutenticarCompleted, Sub(s, e)
                                                  recibido = e
                                                  listo.Set()
                                              End Sub
        proxy.AutenticarAsync("demo", "secreto", "pendiente")
        ' AcceptTcpClient returns only once the proxy has connected, so the request is in flight
        ' before it is cancelled.
        Using conexion = mudo.AcceptTcpClient()
            ' The state given here must be the one passed to AutenticarAsync, and the same value
            ' returns as UserState.
            proxy.CancelAsync("pendiente")
            Assert.True(listo.Wait(10000))
        End Using
        mudo.Stop()
        Assert.True(recibido.Cancelled)
        Assert.Equal("pendiente", recibido.UserState)
        Assert.Throws(Of InvalidOperationException)(Function() recibido.Result)
    End Sub

    <Fact>
    Public Sub Constructor_TomaUrlDeAjustesYSoloQuitaCredencialesNoElegidas()
        Dim local As New WSVelladorService()
        Assert.Equal("http://localhost:8089/WSVelladorService", local.Url)
        Assert.True(local.UseDefaultCredentials)
        local.Url = "http://timbrado.example/WSVelladorService"
        ' Changing Url must turn default credentials off for a proxy that got them from
        ' construction, while one where the caller set them itself keeps them.
        Assert.False(local.UseDefaultCredentials)
        Dim elegido As New WSVelladorService() With {.UseDefaultCredentials = True}
        elegido.Url = "http://timbrado.example/WSVelladorService"
        Assert.True(elegido.UseDefaultCredentials)
    End Sub
End Class
