Module Module2
    ''' <summary>
    ''' Both branches make ruta the current directory and set the PAQ name. Only "CONTPAQ I
    ''' COMERCIAL" also opens the company at the fixed path. In that branch the result is
    ''' "CONEXION ESTABLECIDA" only when fAbreEmpresa returns 0.
    ''' </summary>
    Public Function iniciarSistemasComerciales(ByVal sistema As String, ByVal ruta As String) 'Abre la ddbb y manda a llamar la empresa en cual se va a trabajar
        Dim estadoConexion As String = ""
        If sistema = "CONTPAQ I COMERCIAL" Then
            Dim lError As Integer


            GalbeRen.SDKCommer.SetCurrentDirectory(ruta)
            GalbeRen.SDKCommer.fSetNombrePAQ(sistema)



            Dim ListaUsuarios As String

            Dim PathEmpresa As String 'Ruta completa relacionada a la ruta de la empresa en donde se le preguntará al usuario por su contraseña

            PathEmpresa = "C:\Compac\Empresas\adEMPRESA_DEMO"
            lError = GalbeRen.SDKCommer.fAbreEmpresa(PathEmpresa)
            ' A nonzero code from the SDK is passed to rError.
            If lError <> 0 Then
                GalbeRen.SDKCommer.rError(lError)
            Else
                estadoConexion = "CONEXION ESTABLECIDA"
            End If
        Else
            Dim lError As Integer
            'CONEXION CON SDK
            GalbeRen.SDKCommer.SetCurrentDirectory(ruta)
            GalbeRen.SDKCommer.fSetNombrePAQ(sistema)
            estadoConexion = "CONEXION ESTABLECIDA"
        End If
        Return estadoConexion
    End Function
    '----------------------------------------------------------------------------------------------------------------------

    'CONFIG COMERCIAL -------------------------------------------------------
    Public Function ConexionComercial(ByVal ruta As String, ByVal empresa As String) As Object
        ' Returns "CONEXION ESTABLECIDA" only when fSetNombrePAQ and fAbreEmpresa both return 0.
        ' Otherwise rError is called and the result is an empty string.
        Dim estadoConexion As String = ""
        Dim lError As Integer
        Dim ListaUsuarios As String

        Dim PathEmpresa As String 'Ruta completa relacionada a la ruta de la empresa en donde se le preguntará al usuario por su contraseña

        'CONEXION CON SDK
        GalbeRen.SDKCommer.SetCurrentDirectory(ruta)
        Dim Nombre As String = "CAPTURISTA"
        Dim Password As String = "<PASSWORD>"

        ' The calls run in this order: SDK login, PAQ name, CONTPAQi login, then opening the
        ' company. The login results are not checked.
        GalbeRen.SDKCommer.fInicioSesionSDK(Nombre, Password)
        lError = GalbeRen.SDKCommer.fSetNombrePAQ("CONTPAQ I COMERCIAL")
        If lError <> 0 Then
            GalbeRen.SDKCommer.rError(lError)
        Else
            'Conectarse al sistema de CONTPAQi COMERCIAL
            Nombre = "SUPERVISOR"
            Password = ""

            GalbeRen.SDKCommer.fInicioSesionSDKCONTPAQi(Nombre, Password)

            lError = GalbeRen.SDKCommer.fAbreEmpresa(empresa)
            If lError <> 0 Then
                GalbeRen.SDKCommer.rError(lError)
            Else
                estadoConexion = "CONEXION ESTABLECIDA"
            End If
        End If
        Return estadoConexion
    End Function
    '----------------------------------------------------------------------------------------------------------------------
    Public Function cerrarSesion(ByVal sistemas As String) 'Cierra la sesion activa del programa
        ' Every value of sistemas ends the SDK the same way and returns "CONEXION CERRADA".
        Dim estadoConexion As String = ""
        'CERRAR SESION
        If sistemas = "CONTPAQ I COMERCIAL" Then
            GalbeRen.SDKCommer.fTerminaSDK()
            estadoConexion = "CONEXION CERRADA"
        Else
            'FORMA SOLO PARA EL CASO DE CERRAR SESION
            GalbeRen.SDKCommer.fTerminaSDK()
            estadoConexion = "CONEXION CERRADA"
        End If
        Return estadoConexion
    End Function
    '----------------------------------------------------------------------------------------------------------------------
End Module
