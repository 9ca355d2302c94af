' Stand-in for the commercial system's SDK DLL, which cannot be had here (it is a Windows DLL of
' the commercial system). It holds only the calls Module2 makes; each one succeeds and does
' nothing but what is said below.

Imports System.Diagnostics
Imports System.IO

Public Module SDKCommer

    ''' <summary>Makes the folder the process's current directory when it exists; otherwise does nothing.</summary>
    Public Sub SetCurrentDirectory(ByVal ruta As String)
        If Not String.IsNullOrEmpty(ruta) AndAlso Directory.Exists(ruta) Then
            Directory.SetCurrentDirectory(ruta)
        End If
    End Sub

    ''' <summary>Names the commercial system to work with. Always 0 (success).</summary>
    Public Function fSetNombrePAQ(ByVal sistema As String) As Integer
        Return 0
    End Function

    ''' <summary>Logs in to the SDK. Always 0 (success).</summary>
    Public Function fInicioSesionSDK(ByVal usuario As String, ByVal password As String) As Integer
        Return 0
    End Function

    ''' <summary>Logs in to the commercial system. Always 0 (success).</summary>
    Public Function fInicioSesionSDKCONTPAQi(ByVal usuario As String, ByVal password As String) As Integer
        Return 0
    End Function

    ''' <summary>Opens a company by its folder. Always 0 (success).</summary>
    Public Function fAbreEmpresa(ByVal empresa As String) As Integer
        Return 0
    End Function

    ''' <summary>Ends the SDK session. Always 0 (success).</summary>
    Public Function fTerminaSDK() As Integer
        Return 0
    End Function

    ''' <summary>Reports an SDK error code on the debug output only.</summary>
    Public Sub rError(ByVal lError As Integer)
        Debug.WriteLine("SDKCommer error " & lError.ToString())
    End Sub

End Module
