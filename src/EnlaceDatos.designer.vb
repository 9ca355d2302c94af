Option Strict On
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions


<System.Data.Linq.Mapping.DatabaseAttribute(Name:="BD_FenraTix")>  _
Partial Public Class EnlaceDatos
	Inherits System.Data.Linq.DataContext
	
	Private Shared mappingSource As System.Data.Linq.Mapping.MappingSource = New AttributeMappingSource()
	
  #Region "Definiciones de método de extensibilidad"
  Partial Private Sub OnCreated()
  End Sub
  #End Region
	
	Public Sub New()
		MyBase.New(Global.GalbeRen.My.MySettings.Default.BD_FenraTixConnectionString, mappingSource)
		OnCreated
	End Sub
	
	Public Sub New(ByVal connection As String)
		MyBase.New(connection, mappingSource)
		OnCreated
	End Sub
	
	Public Sub New(ByVal connection As System.Data.IDbConnection)
		MyBase.New(connection, mappingSource)
		OnCreated
	End Sub
	
	Public Sub New(ByVal connection As String, ByVal mappingSource As System.Data.Linq.Mapping.MappingSource)
		MyBase.New(connection, mappingSource)
		OnCreated
	End Sub
	
	Public Sub New(ByVal connection As System.Data.IDbConnection, ByVal mappingSource As System.Data.Linq.Mapping.MappingSource)
		MyBase.New(connection, mappingSource)
		OnCreated
	End Sub
	
	Public ReadOnly Property Catalogo_ActivoF() As System.Data.Linq.Table(Of Catalogo_ActivoF)
		Get
			Return Me.GetTable(Of Catalogo_ActivoF)
		End Get
	End Property
	
	Public ReadOnly Property Catalogo_ClasificacionActivos() As System.Data.Linq.Table(Of Catalogo_ClasificacionActivos)
		Get
			Return Me.GetTable(Of Catalogo_ClasificacionActivos)
		End Get
	End Property
	
	Public ReadOnly Property Catalogo_Departamentos() As System.Data.Linq.Table(Of Catalogo_Departamentos)
		Get
			Return Me.GetTable(Of Catalogo_Departamentos)
		End Get
	End Property
	
	Public ReadOnly Property Catalogo_Monedass() As System.Data.Linq.Table(Of Catalogo_Monedass)
		Get
			Return Me.GetTable(Of Catalogo_Monedass)
		End Get
	End Property
	
	Public ReadOnly Property Catalogo_ProveedoresActivos() As System.Data.Linq.Table(Of Catalogo_ProveedoresActivos)
		Get
			Return Me.GetTable(Of Catalogo_ProveedoresActivos)
		End Get
	End Property
	
	Public ReadOnly Property Folios_Catalogos() As System.Data.Linq.Table(Of Folios_Catalogos)
		Get
			Return Me.GetTable(Of Folios_Catalogos)
		End Get
	End Property
	
	Public ReadOnly Property Registro() As System.Data.Linq.Table(Of Registro)
		Get
			Return Me.GetTable(Of Registro)
		End Get
	End Property
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.Catalogo_ActivoF")>  _
Partial Public Class Catalogo_ActivoF
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Private _Id_AFijo As Integer
	
	Private _Codigo As String
	
	Private _Fecha As System.Nullable(Of Date)
	
	Private _Factura As String
	
	Private _Descripcion_Activo As String
	
	Private _Modelo As String
	
	Private _Serie As String
	
	Private _Monto_Original As System.Nullable(Of Double)
	
	Private _Id_Proveedor As Integer
	
	Private _Id_Departamento As System.Nullable(Of Integer)
	
	Private _Id_Moneda As System.Nullable(Of Integer)
	
	Private _Responsable As String
	
	Private _RutaImg As String
	
	Private _Id_Clasificacion As System.Nullable(Of Integer)
	
  #Region "Definiciones de método de extensibilidad"
  Partial Private Sub OnLoaded()
  End Sub
  Partial Private Sub OnValidate(action As System.Data.Linq.ChangeAction)
  End Sub
  Partial Private Sub OnCreated()
  End Sub
  Partial Private Sub OnId_AFijoChanging(value As Integer)
  End Sub
  Partial Private Sub OnId_AFijoChanged()
  End Sub
  Partial Private Sub OnCodigoChanging(value As String)
  End Sub
  Partial Private Sub OnCodigoChanged()
  End Sub
  Partial Private Sub OnFechaChanging(value As System.Nullable(Of Date))
  End Sub
  Partial Private Sub OnFechaChanged()
  End Sub
  Partial Private Sub OnFacturaChanging(value As String)
  End Sub
  Partial Private Sub OnFacturaChanged()
  End Sub
  Partial Private Sub OnDescripcion_ActivoChanging(value As String)
  End Sub
  Partial Private Sub OnDescripcion_ActivoChanged()
  End Sub
  Partial Private Sub OnModeloChanging(value As String)
  End Sub
  Partial Private Sub OnModeloChanged()
  End Sub
  Partial Private Sub OnSerieChanging(value As String)
  End Sub
  Partial Private Sub OnSerieChanged()
  End Sub
  Partial Private Sub OnMonto_OriginalChanging(value As System.Nullable(Of Double))
  End Sub
  Partial Private Sub OnMonto_OriginalChanged()
  End Sub
  Partial Private Sub OnId_ProveedorChanging(value As Integer)
  End Sub
  Partial Private Sub OnId_ProveedorChanged()
  End Sub
  Partial Private Sub OnId_DepartamentoChanging(value As System.Nullable(Of Integer))
  End Sub
  Partial Private Sub OnId_DepartamentoChanged()
  End Sub
  Partial Private Sub OnId_MonedaChanging(value As System.Nullable(Of Integer))
  End Sub
  Partial Private Sub OnId_MonedaChanged()
  End Sub
  Partial Private Sub OnResponsableChanging(value As String)
  End Sub
  Partial Private Sub OnResponsableChanged()
  End Sub
  Partial Private Sub OnRutaImgChanging(value As String)
  End Sub
  Partial Private Sub OnRutaImgChanged()
  End Sub
  Partial Private Sub OnId_ClasificacionChanging(value As System.Nullable(Of Integer))
  End Sub
  Partial Private Sub OnId_ClasificacionChanged()
  End Sub
  #End Region
	
	Public Sub New()
		MyBase.New
		OnCreated
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Id_AFijo", DbType:="Int NOT NULL", IsPrimaryKey:=true)>  _
	Public Property Id_AFijo() As Integer
		Get
			Return Me._Id_AFijo
		End Get
		Set
			If ((Me._Id_AFijo = value)  _
						= false) Then
				Me.OnId_AFijoChanging(value)
				Me.SendPropertyChanging
				Me._Id_AFijo = value
				Me.SendPropertyChanged("Id_AFijo")
				Me.OnId_AFijoChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Codigo", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false)>  _
	Public Property Codigo() As String
		Get
			Return Me._Codigo
		End Get
		Set
			If (String.Equals(Me._Codigo, value) = false) Then
				Me.OnCodigoChanging(value)
				Me.SendPropertyChanging
				Me._Codigo = value
				Me.SendPropertyChanged("Codigo")
				Me.OnCodigoChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Fecha", DbType:="Date")>  _
	Public Property Fecha() As System.Nullable(Of Date)
		Get
			Return Me._Fecha
		End Get
		Set
			If (Me._Fecha.Equals(value) = false) Then
				Me.OnFechaChanging(value)
				Me.SendPropertyChanging
				Me._Fecha = value
				Me.SendPropertyChanged("Fecha")
				Me.OnFechaChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Factura", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false)>  _
	Public Property Factura() As String
		Get
			Return Me._Factura
		End Get
		Set
			If (String.Equals(Me._Factura, value) = false) Then
				Me.OnFacturaChanging(value)
				Me.SendPropertyChanging
				Me._Factura = value
				Me.SendPropertyChanged("Factura")
				Me.OnFacturaChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Descripcion_Activo", DbType:="NVarChar(50)")>  _
	Public Property Descripcion_Activo() As String
		Get
			Return Me._Descripcion_Activo
		End Get
		Set
			If (String.Equals(Me._Descripcion_Activo, value) = false) Then
				Me.OnDescripcion_ActivoChanging(value)
				Me.SendPropertyChanging
				Me._Descripcion_Activo = value
				Me.SendPropertyChanged("Descripcion_Activo")
				Me.OnDescripcion_ActivoChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Modelo", DbType:="NVarChar(50)")>  _
	Public Property Modelo() As String
		Get
			Return Me._Modelo
		End Get
		Set
			If (String.Equals(Me._Modelo, value) = false) Then
				Me.OnModeloChanging(value)
				Me.SendPropertyChanging
				Me._Modelo = value
				Me.SendPropertyChanged("Modelo")
				Me.OnModeloChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Serie", DbType:="NVarChar(50)")>  _
	Public Property Serie() As String
		Get
			Return Me._Serie
		End Get
		Set
			If (String.Equals(Me._Serie, value) = false) Then
				Me.OnSerieChanging(value)
				Me.SendPropertyChanging
				Me._Serie = value
				Me.SendPropertyChanged("Serie")
				Me.OnSerieChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Monto_Original", DbType:="Float")>  _
	Public Property Monto_Original() As System.Nullable(Of Double)
		Get
			Return Me._Monto_Original
		End Get
		Set
			If (Me._Monto_Original.Equals(value) = false) Then
				Me.OnMonto_OriginalChanging(value)
				Me.SendPropertyChanging
				Me._Monto_Original = value
				Me.SendPropertyChanged("Monto_Original")
				Me.OnMonto_OriginalChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Id_Proveedor", DbType:="Int NOT NULL")>  _
	Public Property Id_Proveedor() As Integer
		Get
			Return Me._Id_Proveedor
		End Get
		Set
			If ((Me._Id_Proveedor = value)  _
						= false) Then
				Me.OnId_ProveedorChanging(value)
				Me.SendPropertyChanging
				Me._Id_Proveedor = value
				Me.SendPropertyChanged("Id_Proveedor")
				Me.OnId_ProveedorChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Id_Departamento", DbType:="Int")>  _
	Public Property Id_Departamento() As System.Nullable(Of Integer)
		Get
			Return Me._Id_Departamento
		End Get
		Set
			If (Me._Id_Departamento.Equals(value) = false) Then
				Me.OnId_DepartamentoChanging(value)
				Me.SendPropertyChanging
				Me._Id_Departamento = value
				Me.SendPropertyChanged("Id_Departamento")
				Me.OnId_DepartamentoChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Id_Moneda", DbType:="Int")>  _
	Public Property Id_Moneda() As System.Nullable(Of Integer)
		Get
			Return Me._Id_Moneda
		End Get
		Set
			If (Me._Id_Moneda.Equals(value) = false) Then
				Me.OnId_MonedaChanging(value)
				Me.SendPropertyChanging
				Me._Id_Moneda = value
				Me.SendPropertyChanged("Id_Moneda")
				Me.OnId_MonedaChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Responsable", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false)>  _
	Public Property Responsable() As String
		Get
			Return Me._Responsable
		End Get
		Set
			If (String.Equals(Me._Responsable, value) = false) Then
				Me.OnResponsableChanging(value)
				Me.SendPropertyChanging
				Me._Responsable = value
				Me.SendPropertyChanged("Responsable")
				Me.OnResponsableChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RutaImg", DbType:="NVarChar(MAX)")>  _
	Public Property RutaImg() As String
		Get
			Return Me._RutaImg
		End Get
		Set
			If (String.Equals(Me._RutaImg, value) = false) Then
				Me.OnRutaImgChanging(value)
				Me.SendPropertyChanging
				Me._RutaImg = value
				Me.SendPropertyChanged("RutaImg")
				Me.OnRutaImgChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Id_Clasificacion", DbType:="Int")>  _
	Public Property Id_Clasificacion() As System.Nullable(Of Integer)
		Get
			Return Me._Id_Clasificacion
		End Get
		Set
			If (Me._Id_Clasificacion.Equals(value) = false) Then
				Me.OnId_ClasificacionChanging(value)
				Me.SendPropertyChanging
				Me._Id_Clasificacion = value
				Me.SendPropertyChanged("Id_Clasificacion")
				Me.OnId_ClasificacionChanged
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If (Not (Me.PropertyChangingEvent) Is Nothing) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If (Not (Me.PropertyChangedEvent) Is Nothing) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.Catalogo_ClasificacionActivos")>  _
Partial Public Class Catalogo_ClasificacionActivos
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Private _Id_Clasificacion As Integer
	
	Private _Clasificacion As String
	
  #Region "Definiciones de método de extensibilidad"
  Partial Private Sub OnLoaded()
  End Sub
  Partial Private Sub OnValidate(action As System.Data.Linq.ChangeAction)
  End Sub
  Partial Private Sub OnCreated()
  End Sub
  Partial Private Sub OnId_ClasificacionChanging(value As Integer)
  End Sub
  Partial Private Sub OnId_ClasificacionChanged()
  End Sub
  Partial Private Sub OnClasificacionChanging(value As String)
  End Sub
  Partial Private Sub OnClasificacionChanged()
  End Sub
  #End Region
	
	Public Sub New()
		MyBase.New
		OnCreated
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Id_Clasificacion", DbType:="Int NOT NULL", IsPrimaryKey:=true)>  _
	Public Property Id_Clasificacion() As Integer
		Get
			Return Me._Id_Clasificacion
		End Get
		Set
			If ((Me._Id_Clasificacion = value)  _
						= false) Then
				Me.OnId_ClasificacionChanging(value)
				Me.SendPropertyChanging
				Me._Id_Clasificacion = value
				Me.SendPropertyChanged("Id_Clasificacion")
				Me.OnId_ClasificacionChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Clasificacion", DbType:="NVarChar(MAX)")>  _
	Public Property Clasificacion() As String
		Get
			Return Me._Clasificacion
		End Get
		Set
			If (String.Equals(Me._Clasificacion, value) = false) Then
				Me.OnClasificacionChanging(value)
				Me.SendPropertyChanging
				Me._Clasificacion = value
				Me.SendPropertyChanged("Clasificacion")
				Me.OnClasificacionChanged
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If (Not (Me.PropertyChangingEvent) Is Nothing) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If (Not (Me.PropertyChangedEvent) Is Nothing) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.Catalogo_Departamentos")>  _
Partial Public Class Catalogo_Departamentos
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Private _Id_Departamento As Integer
	
	Private _Departamento As String
	
	Private _Personal_Encargado As String
	
	Private _Id_TrabajadorRes As System.Nullable(Of Integer)
	
	Private _Tipo_Departamento As String
	
	Private _Objetivo As String
	
	Private _Calificacion As System.Nullable(Of Double)
	
  #Region "Definiciones de método de extensibilidad"
  Partial Private Sub OnLoaded()
  End Sub
  Partial Private Sub OnValidate(action As System.Data.Linq.ChangeAction)
  End Sub
  Partial Private Sub OnCreated()
  End Sub
  Partial Private Sub OnId_DepartamentoChanging(value As Integer)
  End Sub
  Partial Private Sub OnId_DepartamentoChanged()
  End Sub
  Partial Private Sub OnDepartamentoChanging(value As String)
  End Sub
  Partial Private Sub OnDepartamentoChanged()
  End Sub
  Partial Private Sub OnPersonal_EncargadoChanging(value As String)
  End Sub
  Partial Private Sub OnPersonal_EncargadoChanged()
  End Sub
  Partial Private Sub OnId_TrabajadorResChanging(value As System.Nullable(Of Integer))
  End Sub
  Partial Private Sub OnId_TrabajadorResChanged()
  End Sub
  Partial Private Sub OnTipo_DepartamentoChanging(value As String)
  End Sub
  Partial Private Sub OnTipo_DepartamentoChanged()
  End Sub
  Partial Private Sub OnObjetivoChanging(value As String)
  End Sub
  Partial Private Sub OnObjetivoChanged()
  End Sub
  Partial Private Sub OnCalificacionChanging(value As System.Nullable(Of Double))
  End Sub
  Partial Private Sub OnCalificacionChanged()
  End Sub
  #End Region
	
	Public Sub New()
		MyBase.New
		OnCreated
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Id_Departamento", DbType:="Int NOT NULL", IsPrimaryKey:=true)>  _
	Public Property Id_Departamento() As Integer
		Get
			Return Me._Id_Departamento
		End Get
		Set
			If ((Me._Id_Departamento = value)  _
						= false) Then
				Me.OnId_DepartamentoChanging(value)
				Me.SendPropertyChanging
				Me._Id_Departamento = value
				Me.SendPropertyChanged("Id_Departamento")
				Me.OnId_DepartamentoChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Departamento", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false)>  _
	Public Property Departamento() As String
		Get
			Return Me._Departamento
		End Get
		Set
			If (String.Equals(Me._Departamento, value) = false) Then
				Me.OnDepartamentoChanging(value)
				Me.SendPropertyChanging
				Me._Departamento = value
				Me.SendPropertyChanged("Departamento")
				Me.OnDepartamentoChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Personal_Encargado", DbType:="NVarChar(50)")>  _
	Public Property Personal_Encargado() As String
		Get
			Return Me._Personal_Encargado
		End Get
		Set
			If (String.Equals(Me._Personal_Encargado, value) = false) Then
				Me.OnPersonal_EncargadoChanging(value)
				Me.SendPropertyChanging
				Me._Personal_Encargado = value
				Me.SendPropertyChanged("Personal_Encargado")
				Me.OnPersonal_EncargadoChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Id_TrabajadorRes", DbType:="Int")>  _
	Public Property Id_TrabajadorRes() As System.Nullable(Of Integer)
		Get
			Return Me._Id_TrabajadorRes
		End Get
		Set
			If (Me._Id_TrabajadorRes.Equals(value) = false) Then
				Me.OnId_TrabajadorResChanging(value)
				Me.SendPropertyChanging
				Me._Id_TrabajadorRes = value
				Me.SendPropertyChanged("Id_TrabajadorRes")
				Me.OnId_TrabajadorResChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Tipo_Departamento", DbType:="NVarChar(50)")>  _
	Public Property Tipo_Departamento() As String
		Get
			Return Me._Tipo_Departamento
		End Get
		Set
			If (String.Equals(Me._Tipo_Departamento, value) = false) Then
				Me.OnTipo_DepartamentoChanging(value)
				Me.SendPropertyChanging
				Me._Tipo_Departamento = value
				Me.SendPropertyChanged("Tipo_Departamento")
				Me.OnTipo_DepartamentoChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Objetivo", DbType:="NVarChar(50)")>  _
	Public Property Objetivo() As String
		Get
			Return Me._Objetivo
		End Get
		Set
			If (String.Equals(Me._Objetivo, value) = false) Then
				Me.OnObjetivoChanging(value)
				Me.SendPropertyChanging
				Me._Objetivo = value
				Me.SendPropertyChanged("Objetivo")
				Me.OnObjetivoChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Calificacion", DbType:="Float")>  _
	Public Property Calificacion() As System.Nullable(Of Double)
		Get
			Return Me._Calificacion
		End Get
		Set
			If (Me._Calificacion.Equals(value) = false) Then
				Me.OnCalificacionChanging(value)
				Me.SendPropertyChanging
				Me._Calificacion = value
				Me.SendPropertyChanged("Calificacion")
				Me.OnCalificacionChanged
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If (Not (Me.PropertyChangingEvent) Is Nothing) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If (Not (Me.PropertyChangedEvent) Is Nothing) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
