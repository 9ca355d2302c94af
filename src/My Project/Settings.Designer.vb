'------------------------------------------------------------------------------
' The program's settings (My.Settings): the connection strings and the hosts the code names,
' with the values the code held as defaults; App.config sets them for this machine.
'------------------------------------------------------------------------------
Option Strict On
Option Explicit On

Namespace My

    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("Data Source=dbsrv.example\SQLEXPRESS;Initial Catalog=BD_GalbeRen23;User Id=sa;Password=<db-password>;Connect Timeout=120;Max Pool Size=30000")>
        Public ReadOnly Property conection() As String
            Get
                Return CType(Me("conection"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("Data Source=dbsrv.example\SQLEXPRESS;Initial Catalog=adBrarotraFresh2022;User Id=sa;Password=<db-password>;Connect Timeout=120")>
        Public ReadOnly Property conectionCOMERCIAL() As String
            Get
                Return CType(Me("conectionCOMERCIAL"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("Data Source=bisrv.example\SQLEXPRESS;Initial Catalog=BD_BIODataWareHouseBraroTra;User Id=sa;Password=<bi-password>;Connect Timeout=120")>
        Public ReadOnly Property conectionAGROBI() As String
            Get
                Return CType(Me("conectionAGROBI"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("Data Source=dbsrv.example\SQLEXPRESS;Initial Catalog=BD_GalbeRen23;User Id=sa;Password=<db-password>")>
        Public ReadOnly Property BD_FenraTixConnectionString() As String
            Get
                Return CType(Me("BD_FenraTixConnectionString"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("Data Source=SERVIDOR.example\SQLEXPRESS;Initial Catalog=BD_GalbeRen22;User Id=sa;Password=<password>;Connect Timeout=120;Max Pool Size=30000")>
        Public ReadOnly Property conection2022() As String
            Get
                Return CType(Me("conection2022"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("Data Source=SERVIDOR.example\SQLEXPRESS;Initial Catalog=BD_GalbeRen;User Id=sa;Password=<password>;Connect Timeout=120;Max Pool Size=30000")>
        Public ReadOnly Property conection2021() As String
            Get
                Return CType(Me("conection2021"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("mail.empresa.example")>
        Public ReadOnly Property ServidorCorreo() As String
            Get
                Return CType(Me("ServidorCorreo"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("25")>
        Public ReadOnly Property PuertoCorreo() As Integer
            Get
                Return CType(Me("PuertoCorreo"), Integer)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("\\fileserver.example\Sistemas\Fot_Agrosystem\usuario.png")>
        Public ReadOnly Property FotoTrabajador() As String
            Get
                Return CType(Me("FotoTrabajador"), String)
            End Get
        End Property

    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module MySettingsProperty
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>
        Friend ReadOnly Property Settings() As Global.GalbeRen.My.MySettings
            Get
                Return Global.GalbeRen.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
