Namespace My

    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "17.13.0.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)

        Private Shared userOverrides() As String = New String() {"BrirobexConnectionString"}

        Private Shared userOverrideSuffix As String = "UserOverride"

#Region "Funcionalidade de Autoguardar My.Settings"
#If _MyType = "WindowsForms" Then
    Private Shared addedHandler As Boolean

    Private Shared addedHandlerLockObject As New Object

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Private Shared Sub AutoSaveSettings(ByVal sender As Global.System.Object, ByVal e As Global.System.EventArgs)
        If My.Application.SaveMySettingsOnExit Then
            My.Settings.Save()
        End If
    End Sub
#End If
#End Region

        Public Shared ReadOnly Property [Default]() As MySettings
            Get

#If _MyType = "WindowsForms" Then
               If Not addedHandler Then
                    SyncLock addedHandlerLockObject
                        If Not addedHandler Then
                            AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                            addedHandler = True
                        End If
                    End SyncLock
                End If
#End If
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Utilizador() As String
            Get
                Return CType(Me("Utilizador"),String)
            End Get
            Set
                Me("Utilizador") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("pt-PT")>  _
        Public Property idioma() As String
            Get
                Return CType(Me("idioma"),String)
            End Get
            Set
                Me("idioma") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0,25")>  _
        Public Property AgrDimensMIN() As String
            Get
                Return CType(Me("AgrDimensMIN"),String)
            End Get
            Set
                Me("AgrDimensMIN") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Server=server2.example;Database=NewIndustry;User Id=sa;Password=")>  _
        Public Property Brirobex_Express() As String
            Get
                Return CType(Me("Brirobex_Express"),String)
            End Get
            Set
                Me("Brirobex_Express") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("FLCL4")>  _
        Public Property VDuplo_Base() As String
            Get
                Return CType(Me("VDuplo_Base"),String)
            End Get
            Set
                Me("VDuplo_Base") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("12")>  _
        Public Property Caixa_Base() As String
            Get
                Return CType(Me("Caixa_Base"),String)
            End Get
            Set
                Me("Caixa_Base") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("14,80")>  _
        Public Property VD_Preco_Base() As String
            Get
                Return CType(Me("VD_Preco_Base"),String)
            End Get
            Set
                Me("VD_Preco_Base") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property InsAbrv() As String
            Get
                Return CType(Me("InsAbrv"),String)
            End Get
            Set
                Me("InsAbrv") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property Agravamentos() As String
            Get
                Return CType(Me("Agravamentos"),String)
            End Get
            Set
                Me("Agravamentos") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("2,5")>  _
        Public Property Var_Peso() As String
            Get
                Return CType(Me("Var_Peso"),String)
            End Get
            Set
                Me("Var_Peso") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property BrirobexConnectionStringUserOverride() As String
            Get
                Return CType(Me("BrirobexConnectionStringUserOverride"),String)
            End Get
            Set
                Me("BrirobexConnectionStringUserOverride") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("94")>  _
        Public Property Opti_Pedal_Left() As String
            Get
                Return CType(Me("Opti_Pedal_Left"),String)
            End Get
            Set
                Me("Opti_Pedal_Left") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("254")>  _
        Public Property Opti_Pedal_Right() As String
            Get
                Return CType(Me("Opti_Pedal_Right"),String)
            End Get
            Set
                Me("Opti_Pedal_Right") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("D:\Apps\BrirobexIndustry\Brirobex1\Resources\Reports")>  _
        Public Property Reports() As String
            Get
                Return CType(Me("Reports"),String)
            End Get
            Set
                Me("Reports") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property GuardaLinha() As Boolean
            Get
                Return CType(Me("GuardaLinha"),Boolean)
            End Get
            Set
                Me("GuardaLinha") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("LIVRE")>  _
        Public Property ArtigoLivre() As String
            Get
                Return CType(Me("ArtigoLivre"),String)
            End Get
            Set
                Me("ArtigoLivre") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property LigarContabilidade() As Boolean
            Get
                Return CType(Me("LigarContabilidade"),Boolean)
            End Get
            Set
                Me("LigarContabilidade") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Data Source=server2.example;Initial Catalog=NewIndustry;User Id=sa;Password=")>  _
        Public Property Brirobex_vpn() As String
            Get
                Return CType(Me("Brirobex_vpn"),String)
            End Get
            Set
                Me("Brirobex_vpn") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("server1.example")>  _
        Public Property vpn_server() As String
            Get
                Return CType(Me("vpn_server"),String)
            End Get
            Set
                Me("vpn_server") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("sa")>  _
        Public Property vpn_user() As String
            Get
                Return CType(Me("vpn_user"),String)
            End Get
            Set
                Me("vpn_user") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property vpn_pass() As String
            Get
                Return CType(Me("vpn_pass"),String)
            End Get
            Set
                Me("vpn_pass") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property VDescricaoProd() As Boolean
            Get
                Return CType(Me("VDescricaoProd"),Boolean)
            End Get
            Set
                Me("VDescricaoProd") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Server=server1.example\INSTANCE1;Database=NewIndustry;User Id=sa;Password=")>  _
        Public Property Brirobex_Server() As String
            Get
                Return CType(Me("Brirobex_Server"),String)
            End Get
            Set
                Me("Brirobex_Server") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("7")>  _
        Public Property Estilo() As String
            Get
                Return CType(Me("Estilo"),String)
            End Get
            Set
                Me("Estilo") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("NewIndustry")>  _
        Public Property BDados() As String
            Get
                Return CType(Me("BDados"),String)
            End Get
            Set
                Me("BDados") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property MemPrecoWorks() As Boolean
            Get
                Return CType(Me("MemPrecoWorks"),Boolean)
            End Get
            Set
                Me("MemPrecoWorks") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("C:\Brirobex")>  _
        Public Property DocsXML() As String
            Get
                Return CType(Me("DocsXML"),String)
            End Get
            Set
                Me("DocsXML") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property MemLastPrice() As Boolean
            Get
                Return CType(Me("MemLastPrice"),Boolean)
            End Get
            Set
                Me("MemLastPrice") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Data Source=server3.example\INSTANCE2;Initial Catalog=Parabola;User Id=sa;Password=")>  _
        Public Property Parabola_Server() As String
            Get
                Return CType(Me("Parabola_Server"),String)
            End Get
            Set
                Me("Parabola_Server") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Data Source=server3.example\INSTANCE2;Initial Catalog=Parabola;User Id=sa;Password=")>  _
        Public Property Parabola_Local() As String
            Get
                Return CType(Me("Parabola_Local"),String)
            End Get
            Set
                Me("Parabola_Local") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Data Source=server1.example;Initial Catalog=Parabola;User Id=sa;Password=")>  _
        Public Property Parabola_VPN() As String
            Get
                Return CType(Me("Parabola_VPN"),String)
            End Get
            Set
                Me("Parabola_VPN") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Parabola")>  _
        Public Property Parabola_VPN_BDados() As String
            Get
                Return CType(Me("Parabola_VPN_BDados"),String)
            End Get
            Set
                Me("Parabola_VPN_BDados") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Server")>  _
        Public Property Parabola_VPN_Server() As String
            Get
                Return CType(Me("Parabola_VPN_Server"),String)
            End Get
            Set
                Me("Parabola_VPN_Server") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("sa")>  _
        Public Property Parabola_VPN_User() As String
            Get
                Return CType(Me("Parabola_VPN_User"),String)
            End Get
            Set
                Me("Parabola_VPN_User") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Parabola_VPN_Pass() As String
            Get
                Return CType(Me("Parabola_VPN_Pass"),String)
            End Get
            Set
                Me("Parabola_VPN_Pass") = value
            End Set
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://ec.europa.eu/taxation_customs/vies/services/checkVatService")>  _
        Public ReadOnly Property Brirobex_Industry_EuEuropaEc_checkVatService() As String
            Get
                Return CType(Me("Brirobex_Industry_EuEuropaEc_checkVatService"),String)
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("FSE")>  _
        Public Property ArtigoFSE() As String
            Get
                Return CType(Me("ArtigoFSE"),String)
            End Get
            Set
                Me("ArtigoFSE") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("AFT")>  _
        Public Property ArtigoAFT() As String
            Get
                Return CType(Me("ArtigoAFT"),String)
            End Get
            Set
                Me("ArtigoAFT") = value
            End Set
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.ConnectionString),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Server=workstation.example;Database=NewIndustry;User Id=sa;Password=")>  _
        Public ReadOnly Property BrirobexConnectionString() As String
            Get
                Return CType(Me("BrirobexConnectionString"),String)
            End Get
        End Property

        Public Sub SetUserOverride(ByVal [property] As String, ByVal value As String)
            Me([property]) = value
        End Sub

        Private Sub userOverride_SettingsLoaded(ByVal sender As Object, ByVal e As Global.System.Configuration.SettingsLoadedEventArgs) Handles Me.SettingsLoaded
            Dim propSetting As String
            For Each propName As String In userOverrides
                propSetting = propName & userOverrideSuffix
                If CStr(Me(propSetting)).Length > 0 Then
                    Me(propName) = Me(propSetting)
                End If
            Next
        End Sub

        Private Sub userOverride_SettingsSaving(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.SettingsSaving
            Dim propOverride As String
            For Each propName As String In userOverrides
                propOverride = propName & userOverrideSuffix
                Me(propOverride) = Me(propName)
            Next
        End Sub
    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global.Brirobex.My.MySettings
            Get
                Return Global.Brirobex.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
