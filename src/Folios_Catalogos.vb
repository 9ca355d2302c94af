' Maps dbo.Folios_Catalogos for LINQ to SQL as an identity key and one nullable integer. Like the
' other mapped classes, each setter raises PropertyChanging, assigns, then raises PropertyChanged,
' and does so only when the value actually differs.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel
<Table(Name:="dbo.Folios_Catalogos")>
Public Class Folios_Catalogos
    Implements INotifyPropertyChanging, INotifyPropertyChanged
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _Id_Folio As Integer

    Private _Folio_ActivoF As System.Nullable(Of Integer)

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The database generates the key through IDENTITY and AutoSync.OnInsert copies it back into
    ''' _Id_Folio after insert. Any value set on a new object before insert is not used as the key.
    ''' </summary>
    <Column(Storage:="_Id_Folio", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property Id_Folio() As Integer
        Get
            Return Me._Id_Folio
        End Get
        Set(value As Integer)
            If ((Me._Id_Folio = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._Id_Folio = value
                Me.SendPropertyChanged("Id_Folio")
            End If

        End Set
    End Property

    <Column(Storage:="_Folio_ActivoF", DbType:="Int")>
    Public Property Folio_ActivoF() As System.Nullable(Of Integer)
        Get
            Return Me._Folio_ActivoF
        End Get
        Set(value As System.Nullable(Of Integer))
            ' Nullable equality treats two Nothing values as equal, and Nothing as different from
            ' 0. Going from Nothing to 0 raises both events, while 5 to 5 raises none.
            If (Me._Folio_ActivoF.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._Folio_ActivoF = value
                Me.SendPropertyChanged("Folio_ActivoF")
            End If

        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        ' No listener means no event is raised; the shared empty-name arguments are reused
        ' otherwise.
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
