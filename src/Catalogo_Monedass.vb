' Maps rows of the dbo.Catalogo_Monedass table to objects for LINQ to SQL, with an integer key and
' two text columns. Each setter compares the new value with the stored one. Only when they differ
' does it call SendPropertyChanging before writing the field and SendPropertyChanged after it, so
' a change tracker sees the old value before it is replaced. Values loaded from the database go
' straight into the private fields named by Storage and raise no events.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel
<Table(Name:="dbo.Catalogo_Monedass")>
Public Class Catalogo_Monedass
    Implements INotifyPropertyChanging, INotifyPropertyChanged
    ''' <summary>
    ''' One shared argument object with an empty property name serves every PropertyChanging event
    ''' of every instance. That notice therefore never says which property is changing; the name
    ''' comes only with PropertyChanged.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _Id_Moneda As Integer

    Private _Moneda As String

    Private _Pais As String
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The key is not generated by the database, so the caller must assign it before insert; a new
    ''' object holds 0 until then.
    ''' </summary>
    <Column(Storage:="_Id_Moneda", DbType:="Int NOT NULL", IsPrimaryKey:=True)>
    Public Property Id_Moneda() As Integer
        Get
            Return Me._Id_Moneda
        End Get
        Set(value As Integer)
            If ((Me._Id_Moneda = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._Id_Moneda = value
                Me.SendPropertyChanged("Id_Moneda")
            End If

        End Set

    End Property
    ''' <summary>
    ''' NOT NULL is enforced only when the row is written; this setter still accepts Nothing.
    ''' String.Equals is ordinal and case-sensitive: changing "usd" to "USD" raises both events,
    ''' while Nothing to Nothing raises none.
    ''' </summary>
    <Column(Storage:="_Moneda", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property Moneda() As String
        Get
            Return Me._Moneda
        End Get
        Set(value As String)
            If (String.Equals(Me._Moneda, value) = False) Then
                Me.SendPropertyChanging()
                Me._Moneda = value
                Me.SendPropertyChanged("Moneda")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Pais", DbType:="NVarChar(50)")>
    Public Property Pais() As String
        Get
            Return Me._Pais
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Pais, value) = False) Then
                Me.SendPropertyChanging()
                Me._Pais = value
                Me.SendPropertyChanged("Pais")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If

    End Sub

    ''' <summary>
    ''' The event field is tested first so that no event argument object is allocated when nobody
    ''' has subscribed.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If

    End Sub
End Class
