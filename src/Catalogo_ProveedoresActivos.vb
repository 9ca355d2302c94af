' Maps rows of dbo.Catalogo_ProveedoresActivos for LINQ to SQL as one integer key plus eleven
' optional NVarChar(50) text columns. All setters follow the same sequence. They compare the new
' value, and only on a difference they raise PropertyChanging, assign the field, and raise
' PropertyChanged with the property's name. A change tracker listening to these events can
' therefore record the original value and mark the row modified. Setting a property to the value
' it already holds leaves the object unmodified.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel
<Table(Name:="dbo.Catalogo_ProveedoresActivos")>
Public Class Catalogo_ProveedoresActivos
    Implements INotifyPropertyChanging, INotifyPropertyChanged
    ''' <summary>
    ''' Shared by every instance and reused for each PropertyChanging notice, so no new object is
    ''' allocated per change. Because its property name is empty, listeners learn which member
    ''' changed only from the later PropertyChanged event.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Each private field below is named in a Column attribute's Storage, so values loaded from a
    ''' query are written here directly, bypassing the setters and their events.
    ''' </summary>
    Private _Id_ProveedorAct As Integer

    Private _Razon_Social As String

    Private _Contacto As String

    Private _RFC As String

    Private _Domicilio As String

    Private _Colonia As String

    Private _Ciudad As String

    Private _Estado As String

    Private _Pais As String

    Private _CP As String

    Private _Telefono As String

    Private _Correo As String

    ''' <summary>
    ''' Leaves every field at its default: the key at 0 and all text columns at Nothing.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Not database-generated: the caller supplies this key before inserting, and two new objects
    ''' left at 0 would share the same key.
    ''' </summary>
    <Column(Storage:="_Id_ProveedorAct", DbType:="Int NOT NULL", IsPrimaryKey:=True)>
    Public Property Id_ProveedorAct() As Integer
        Get
            Return Me._Id_ProveedorAct
        End Get
        Set(value As Integer)
            If ((Me._Id_ProveedorAct = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._Id_ProveedorAct = value
                Me.SendPropertyChanged("Id_ProveedorAct")
            End If

        End Set
    End Property

    ''' <summary>
    ''' The attribute gives no nullability, so Nothing is a valid stored value here. The
    ''' 50-character limit is not checked by the setter; longer text is accepted in memory and meets
    ''' the column limit only when changes are submitted.
    ''' </summary>
    <Column(Storage:="_Razon_Social", DbType:="NVarChar(50)")>
    Public Property Razon_Social() As String
        Get
            Return Me._Razon_Social
        End Get
        Set(value As String)
            If (String.Equals(Me._Razon_Social, value) = False) Then
                ' PropertyChanging must come before the assignment so that a listener can still
                ' read the current value; raising it afterwards would expose only the new one.
                Me.SendPropertyChanging()
                Me._Razon_Social = value
                Me.SendPropertyChanged("Razon_Social")
            End If

        End Set
    End Property

    <Column(Storage:="_Contacto", DbType:="NVarChar(50)")>
    Public Property Contacto() As String
        Get
            Return Me._Contacto
        End Get
        Set(value As String)
            If (String.Equals(Me._Contacto, value) = False) Then
                Me.SendPropertyChanging()
                Me._Contacto = value
                Me.SendPropertyChanged("Contacto")
            End If

        End Set
    End Property

    ''' <summary>
    ''' Comparison is ordinal and case-sensitive, so replacing "abc" with "ABC" counts as a change
    ''' and raises both events.
    ''' </summary>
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

    <Column(Storage:="_Domicilio", DbType:="NVarChar(50)")>
    Public Property Domicilio() As String
        Get
            Return Me._Domicilio
        End Get
        Set(value As String)
            If (String.Equals(Me._Domicilio, value) = False) Then
                Me.SendPropertyChanging()
                Me._Domicilio = value
                Me.SendPropertyChanged("Domicilio")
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

    ''' <summary>
    ''' Held as text rather than a number, so a value such as "01000" keeps its leading zero instead
    ''' of becoming 1000.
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

    ''' <summary>
    ''' Stored as free text with no format check here; "555-1234" and "5551234" are different values
    ''' and switching between them raises both events.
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

    <Column(Storage:="_Correo", DbType:="NVarChar(50)")>
    Public Property Correo() As String
        Get
            Return Me._Correo
        End Get
        Set(value As String)
            If (String.Equals(Me._Correo, value) = False) Then
                Me.SendPropertyChanging()
                Me._Correo = value
                Me.SendPropertyChanged("Correo")
            End If

        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Overridable so that a derived class can add behavior to every setter's pre-change notice in
    ''' one place.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If

    End Sub

    ''' <summary>
    ''' A new argument object is created for each call because it carries the specific property
    ''' name.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If

    End Sub
End Class
