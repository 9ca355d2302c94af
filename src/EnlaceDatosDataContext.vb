' Declares a LINQ to SQL DataContext whose constructors all forward a connection and a mapping
' source to the base class. Two identical definitions sit under conditional compilation: Config
' "Real" or "" compiles the first, and "PruebasADIJ" compiles the second. Exactly one of them is
' compiled for those values.
#If (Config = "Real") Or (Config = "") Then
Public Class EnlaceDatosDataContext
    Inherits System.Data.Linq.DataContext

    ''' <summary>
    ''' One shared attribute-based mapping source serves every instance built with the one-argument
    ''' constructors.
    ''' </summary>
    Private Shared mappingSource As System.Data.Linq.Mapping.MappingSource = New System.Data.Linq.Mapping.AttributeMappingSource()

    Public Sub New(ByVal connection As String)
        MyBase.New(connection, mappingSource)
    End Sub

    Public Sub New(ByVal connection As System.Data.IDbConnection)
        MyBase.New(connection, mappingSource)
    End Sub

    ''' <summary>
    ''' The mappingSource parameter hides the shared field, so the caller's mapping source is the
    ''' one used.
    ''' </summary>
    Public Sub New(ByVal connection As String, ByVal mappingSource As System.Data.Linq.Mapping.MappingSource)
        MyBase.New(connection, mappingSource)
    End Sub

    Public Sub New(ByVal connection As System.Data.IDbConnection, ByVal mappingSource As System.Data.Linq.Mapping.MappingSource)
        MyBase.New(connection, mappingSource)
    End Sub
End Class
#End If
#If (Config = "PruebasADIJ") Then
''' <summary>
''' Same members as the block above, compiled only when Config is "PruebasADIJ".
''' </summary>
Public Class EnlaceDatosDataContext
    Inherits System.Data.Linq.DataContext

    Private Shared mappingSource As System.Data.Linq.Mapping.MappingSource = New System.Data.Linq.Mapping.AttributeMappingSource()

    Public Sub New(ByVal connection As String)
        MyBase.New(connection, mappingSource)
    End Sub

    Public Sub New(ByVal connection As System.Data.IDbConnection)
        MyBase.New(connection, mappingSource)
    End Sub

    Public Sub New(ByVal connection As String, ByVal mappingSource As System.Data.Linq.Mapping.MappingSource)
        MyBase.New(connection, mappingSource)
    End Sub

    ''' <summary>
    ''' As above, the parameter hides the shared field here.
    ''' </summary>
    Public Sub New(ByVal connection As System.Data.IDbConnection, ByVal mappingSource As System.Data.Linq.Mapping.MappingSource)
        MyBase.New(connection, mappingSource)
    End Sub
End Class
#End If
