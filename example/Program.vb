' Stamps a CFDI and cancels it through WSVelladorService; the endpoint comes from App.config.
' Arguments: usuario contrasena cfdi.xml certificado.cer llave.key contrasenaLlave
Module Program
    ''' <summary>
    ''' The session token from Autenticar is passed on to both Timbrar and Cancelacion_1.
    ''' </summary>
    Function Main(args As String()) As Integer
        Dim servicio As New WSVelladorService()
        Dim sesion = servicio.Autenticar(args(0), args(1))
        Console.WriteLine("Autenticar: {0} {1}", sesion.codigo, sesion.mensaje)
        Dim timbrado = servicio.Timbrar(IO.File.ReadAllText(args(2)), sesion.token)
        Console.WriteLine("Timbrar: {0} {1}", timbrado.codigo, timbrado.mensaje)
        ' Exit code 1 when stamping is not 200, so cancellation is tried only on a CFDI the
        ' service stamped.
        If timbrado.codigo <> 200 Then Return 1
        Console.WriteLine(timbrado.cfdi)
        Dim cfdi = XDocument.Parse(timbrado.cfdi)
        ' Single throws unless exactly one TimbreFiscalDigital node is present.
        Dim uuid = CStr(cfdi.Descendants(XName.Get("TimbreFiscalDigital", "http://www.sat.gob.mx/TimbreFiscalDigital")).Single().Attribute("UUID"))
        ' Emisor is looked up in the root's own namespace, so it follows whatever CFDI namespace
        ' the input uses.
        Dim rfc = CStr(cfdi.Root.Element(cfdi.Root.Name.Namespace + "Emisor").Attribute("Rfc"))
        ' The current local time goes out in sortable "s" form, such as 2026-12-16T10:00:00.
        Dim cancelacion = servicio.Cancelacion_1(rfc, DateTime.Now.ToString("s"), {uuid}, IO.File.ReadAllBytes(args(3)), IO.File.ReadAllBytes(args(4)), args(5), sesion.token)
        Console.WriteLine("Cancelacion_1: {0} {1}", cancelacion.codigo, cancelacion.mensaje)
        Console.WriteLine(cancelacion.acuse)
        Return If(cancelacion.codigo = 200, 0, 1)
    End Function
End Module
