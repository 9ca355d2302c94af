' Maps rows of dbo.Registro for LINQ to SQL as a database-generated integer key and twelve
' optional NVarChar(50) text columns. Query results are copied straight into the private fields
' named by Storage, bypassing the setters. Afterwards, every property assignment that changes a
' value goes through the same sequence: the value is compared, SendPropertyChanging is called, the
' field is updated, and SendPropertyChanged is called with the property's name. That lets a
' subscribed change tracker snapshot the original and later write only changed rows.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel
<Table(Name:="dbo.Registro")>
Public Class Registro
    Implements INotifyPropertyChanging, INotifyPropertyChanged
    ''' <summary>
    ''' A single shared argument object with an empty name serves all PropertyChanging notices of
    ''' all instances. Listeners must not rely on it to identify the property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Filled by the database on insert; stays 0 on objects that have not yet been inserted.
    ''' </summary>
    Private _Id_Registro As Integer

    Private _Razon_Social As String

    Private _RFC As String

    Private _IMMEX As String

    Private _Representante_Legal As String

    Private _Calle As String

    Private _Colonia As String

    Private _CP As String

    Private _Pais As String

    Private _Ciudad As String

    Private _Estado As String

    Private _Clave_Activacion As String

    Private _Telefono As String

    ''' <summary>
    ''' All text fields start as Nothing, which these columns allow because none is declared NOT
    ''' NULL.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' IsDbGenerated with AutoSync.OnInsert means the server's identity value is written back here
    ''' after the insert. Code should read the key only after changes are submitted, not set it.
    ''' </summary>
    <Column(Storage:="_Id_Registro", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property Id_Registro() As Integer
        Get
            Return Me._Id_Registro
        End Get
        Set(value As Integer)
            If ((Me._Id_Registro = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._Id_Registro = value
                Me.SendPropertyChanged("Id_Registro")
            End If

        End Set
    End Property

    <Column(Storage:="_Razon_Social", DbType:="NVarChar(50)")>
    Public Property Razon_Social() As String
        Get
            Return Me._Razon_Social
        End Get
        Set(value As String)
            ' String.Equals handles Nothing on either side without throwing. Nothing to "" counts
            ' as a change, but Nothing to Nothing does not.
            If (String.Equals(Me._Razon_Social, value) = False) Then
                ' Raised before the field changes so any tracker can capture the value being
                ' replaced.
                Me.SendPropertyChanging()
                Me._Razon_Social = value
                Me.SendPropertyChanged("Razon_Social")
            End If

        End Set
    End Property

    <Column(Storage:="_RFC", DbType:="NVarChar(50)")>
    Public Property RFC() As String
        Get
            Return Me._RFC
        End Get
        Set(value As String)
            If (String.Equals(Me._RFC, value) = False) Then
                Me.SendPropertyChanging()
                Me._RFC = value
                Me.SendPropertyChanged("RFC")
            End If

        End Set
    End Property

    ''' <summary>
    ''' Plain text up to the column's 50 characters; the setter does not trim, validate, or enforce
    ''' the length, so longer values fail only when submitted.
    ''' </summary>
    <Column(Storage:="_IMMEX", DbType:="NVarChar(50)")>
    Public Property IMMEX() As String
        Get
            Return Me._IMMEX
        End Get
        Set(value As String)
            If (String.Equals(Me._IMMEX, value) = False) Then
                Me.SendPropertyChanging()
                Me._IMMEX = value
                Me.SendPropertyChanged("IMMEX")
            End If

        End Set
    End Property

    <Column(Storage:="_Representante_Legal", DbType:="NVarChar(50)")>
    Public Property Representante_Legal() As String
        Get
            Return Me._Representante_Legal
        End Get
        Set(value As String)
            If (String.Equals(Me._Representante_Legal, value) = False) Then
                Me.SendPropertyChanging()
                Me._Representante_Legal = value
                Me.SendPropertyChanged("Representante_Legal")
            End If

        End Set
    End Property

    <Column(Storage:="_Calle", DbType:="NVarChar(50)")>
    Public Property Calle() As String
        Get
            Return Me._Calle
        End Get
        Set(value As String)
            If (String.Equals(Me._Calle, value) = False) Then
                Me.SendPropertyChanging()
                Me._Calle = value
                Me.SendPropertyChanged("Calle")
            End If

        End Set
    End Property

    <Column(Storage:="_Colonia", DbType:="NVarChar(50)")>
    Public Property Colonia() As String
        Get
            Return Me._Colonia
        End Get
        Set(value As String)
            If (String.Equals(Me._Colonia, value) = False) Then
                Me.SendPropertyChanging()
                Me._Colonia = value
                Me.SendPropertyChanged("Colonia")
            End If

        End Set
    End Property

    ''' <summary>
    ''' Kept as text so leading zeros survive; "01000" is stored exactly as typed.
    ''' </summary>
    <Column(Storage:="_CP", DbType:="NVarChar(50)")>
    Public Property CP() As String
        Get
            Return Me._CP
        End Get
        Set(value As String)
            If (String.Equals(Me._CP, value) = False) Then
                Me.SendPropertyChanging()
                Me._CP = value
                Me.SendPropertyChanged("CP")
            End If

        End Set
    End Property

    <Column(Storage:="_Pais", DbType:="NVarChar(50)")>
    Public Property Pais() As String
        Get
            Return Me._Pais
        End Get
        Set(value As String)
            If (String.Equals(Me._Pais, value) = False) Then
                Me.SendPropertyChanging()
                Me._Pais = value
                Me.SendPropertyChanged("Pais")
            End If

        End Set
    End Property

    <Column(Storage:="_Ciudad", DbType:="NVarChar(50)")>
    Public Property Ciudad() As String
        Get
            Return Me._Ciudad
        End Get
        Set(value As String)
            If (String.Equals(Me._Ciudad, value) = False) Then
                Me.SendPropertyChanging()
                Me._Ciudad = value
                Me.SendPropertyChanged("Ciudad")
            End If

        End Set
    End Property

    <Column(Storage:="_Estado", DbType:="NVarChar(50)")>
    Public Property Estado() As String
        Get
            Return Me._Estado
        End Get
        Set(value As String)
            If (String.Equals(Me._Estado, value) = False) Then
                Me.SendPropertyChanging()
                Me._Estado = value
                Me.SendPropertyChanged("Estado")
            End If

        End Set
    End Property

    ''' <summary>
    ''' Compared ordinally, so values differing only in letter case, such as "ab12" and "AB12", are
    ''' distinct and the assignment raises both events.
    ''' </summary>
    <Column(Storage:="_Clave_Activacion", DbType:="NVarChar(50)")>
    Public Property Clave_Activacion() As String
        Get
            Return Me._Clave_Activacion
        End Get
        Set(value As String)
            If (String.Equals(Me._Clave_Activacion, value) = False) Then
                Me.SendPropertyChanging()
                Me._Clave_Activacion = value
                Me.SendPropertyChanged("Clave_Activacion")
            End If

        End Set
    End Property

    ''' <summary>
    ''' Stored as free text with no format rules applied here.
    ''' </summary>
    <Column(Storage:="_Telefono", DbType:="NVarChar(50)")>
    Public Property Telefono() As String
        Get
            Return Me._Telefono
        End Get
        Set(value As String)
            If (String.Equals(Me._Telefono, value) = False) Then
                Me.SendPropertyChanging()
                Me._Telefono = value
                Me.SendPropertyChanged("Telefono")
            End If

        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Overridable so a subclass can hook every setter's pre-change notice. An override that skips
    ''' the base call stops listeners from receiving it.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If

    End Sub

    ''' <summary>
    ''' The name passed in is the literal string from each setter, so a renamed property must have
    ''' its string updated to keep notifications accurate.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If

    End Sub
End Class
