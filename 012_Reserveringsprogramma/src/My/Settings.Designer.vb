Option Strict On
Option Explicit On

Namespace My
    
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase
        
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)
        
#Region "My.Settings Auto-Save Functionality"
#If _MyType = "WindowsForms" Then
    Private Shared addedHandler As Boolean

    Private Shared addedHandlerLockObject As New Object

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Private Shared Sub AutoSaveSettings(sender As Global.System.Object, e As Global.System.EventArgs)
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
         Global.System.Configuration.DefaultSettingValueAttribute("nl-NL")>  _
        Public Property Taal() As String
            Get
                Return CType(Me("Taal"),String)
            End Get
            Set
                Me("Taal") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Version() As String
            Get
                Return CType(Me("Version"),String)
            End Get
            Set
                Me("Version") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Stijl() As String
            Get
                Return CType(Me("Stijl"),String)
            End Get
            Set
                Me("Stijl") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property PalleteName() As String
            Get
                Return CType(Me("PalleteName"),String)
            End Get
            Set
                Me("PalleteName") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property ReserveringCaption() As String
            Get
                Return CType(Me("ReserveringCaption"),String)
            End Get
            Set
                Me("ReserveringCaption") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Licentiecode() As String
            Get
                Return CType(Me("Licentiecode"),String)
            End Get
            Set
                Me("Licentiecode") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Licentienaam() As String
            Get
                Return CType(Me("Licentienaam"),String)
            End Get
            Set
                Me("Licentienaam") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property LoginUsername() As String
            Get
                Return CType(Me("LoginUsername"),String)
            End Get
            Set
                Me("LoginUsername") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property LoginPassword() As String
            Get
                Return CType(Me("LoginPassword"),String)
            End Get
            Set
                Me("LoginPassword") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property LastPayment() As String
            Get
                Return CType(Me("LastPayment"),String)
            End Get
            Set
                Me("LastPayment") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Iban() As String
            Get
                Return CType(Me("Iban"),String)
            End Get
            Set
                Me("Iban") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Bic() As String
            Get
                Return CType(Me("Bic"),String)
            End Get
            Set
                Me("Bic") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property HotekServer() As String
            Get
                Return CType(Me("HotekServer"),String)
            End Get
            Set
                Me("HotekServer") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property LastAnalyseReserveringen() As String
            Get
                Return CType(Me("LastAnalyseReserveringen"),String)
            End Get
            Set
                Me("LastAnalyseReserveringen") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property LastAnalyeDag() As String
            Get
                Return CType(Me("LastAnalyeDag"),String)
            End Get
            Set
                Me("LastAnalyeDag") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property LastAnalsyeKosten() As String
            Get
                Return CType(Me("LastAnalsyeKosten"),String)
            End Get
            Set
                Me("LastAnalsyeKosten") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property LastAnalsyeAccommodaties() As String
            Get
                Return CType(Me("LastAnalsyeAccommodaties"),String)
            End Get
            Set
                Me("LastAnalsyeAccommodaties") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property LastAnalyeDagKosten() As String
            Get
                Return CType(Me("LastAnalyeDagKosten"),String)
            End Get
            Set
                Me("LastAnalyeDagKosten") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("01/01/2000 00:00:00")>  _
        Public Property ReserveringenVanaf() As Date
            Get
                Return CType(Me("ReserveringenVanaf"),Date)
            End Get
            Set
                Me("ReserveringenVanaf") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("30")>  _
        Public Property ReserveringenVanafDagen() As Integer
            Get
                Return CType(Me("ReserveringenVanafDagen"),Integer)
            End Get
            Set
                Me("ReserveringenVanafDagen") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Aankomstdagen() As Boolean
            Get
                Return CType(Me("Aankomstdagen"),Boolean)
            End Get
            Set
                Me("Aankomstdagen") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property AnnuleringenInPlanbordTonen() As Boolean
            Get
                Return CType(Me("AnnuleringenInPlanbordTonen"),Boolean)
            End Get
            Set
                Me("AnnuleringenInPlanbordTonen") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property AutomatischeHoogte() As Boolean
            Get
                Return CType(Me("AutomatischeHoogte"),Boolean)
            End Get
            Set
                Me("AutomatischeHoogte") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Bcc() As Boolean
            Get
                Return CType(Me("Bcc"),Boolean)
            End Get
            Set
                Me("Bcc") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property EenvoudigInvoerReserveringen() As Boolean
            Get
                Return CType(Me("EenvoudigInvoerReserveringen"),Boolean)
            End Get
            Set
                Me("EenvoudigInvoerReserveringen") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Filter() As Boolean
            Get
                Return CType(Me("Filter"),Boolean)
            End Get
            Set
                Me("Filter") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property IconenTonen() As Boolean
            Get
                Return CType(Me("IconenTonen"),Boolean)
            End Get
            Set
                Me("IconenTonen") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property LoginOpslaan() As Boolean
            Get
                Return CType(Me("LoginOpslaan"),Boolean)
            End Get
            Set
                Me("LoginOpslaan") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property OldPlanboard() As Boolean
            Get
                Return CType(Me("OldPlanboard"),Boolean)
            End Get
            Set
                Me("OldPlanboard") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property PlanbordHeledagen() As Boolean
            Get
                Return CType(Me("PlanbordHeledagen"),Boolean)
            End Get
            Set
                Me("PlanbordHeledagen") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property PrijzenOverzichtAccommodatiesTonen() As Boolean
            Get
                Return CType(Me("PrijzenOverzichtAccommodatiesTonen"),Boolean)
            End Get
            Set
                Me("PrijzenOverzichtAccommodatiesTonen") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property PrijzenOverzichtRateplansTonen() As Boolean
            Get
                Return CType(Me("PrijzenOverzichtRateplansTonen"),Boolean)
            End Get
            Set
                Me("PrijzenOverzichtRateplansTonen") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property PrijzenOverzichtSmal() As Boolean
            Get
                Return CType(Me("PrijzenOverzichtSmal"),Boolean)
            End Get
            Set
                Me("PrijzenOverzichtSmal") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property SortByName() As Boolean
            Get
                Return CType(Me("SortByName"),Boolean)
            End Get
            Set
                Me("SortByName") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property ToonHiddenRows() As Boolean
            Get
                Return CType(Me("ToonHiddenRows"),Boolean)
            End Get
            Set
                Me("ToonHiddenRows") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property ToonMeerKnoppen() As Boolean
            Get
                Return CType(Me("ToonMeerKnoppen"),Boolean)
            End Get
            Set
                Me("ToonMeerKnoppen") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property UrenObjecten() As Boolean
            Get
                Return CType(Me("UrenObjecten"),Boolean)
            End Get
            Set
                Me("UrenObjecten") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Vakanties() As Boolean
            Get
                Return CType(Me("Vakanties"),Boolean)
            End Get
            Set
                Me("Vakanties") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property NuvoposExporteren() As Boolean
            Get
                Return CType(Me("NuvoposExporteren"),Boolean)
            End Get
            Set
                Me("NuvoposExporteren") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property NuvoposVasteTijd() As Boolean
            Get
                Return CType(Me("NuvoposVasteTijd"),Boolean)
            End Get
            Set
                Me("NuvoposVasteTijd") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("-1")>  _
        Public Property DagenInBeeld() As Integer
            Get
                Return CType(Me("DagenInBeeld"),Integer)
            End Get
            Set
                Me("DagenInBeeld") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("31")>  _
        Public Property PrijzenOverzichtDagen() As Integer
            Get
                Return CType(Me("PrijzenOverzichtDagen"),Integer)
            End Get
            Set
                Me("PrijzenOverzichtDagen") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("233")>  _
        Public Property NavigationCalendarWidth() As Integer
            Get
                Return CType(Me("NavigationCalendarWidth"),Integer)
            End Get
            Set
                Me("NavigationCalendarWidth") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("100")>  _
        Public Property ReserveringRegelCodeWidth() As Integer
            Get
                Return CType(Me("ReserveringRegelCodeWidth"),Integer)
            End Get
            Set
                Me("ReserveringRegelCodeWidth") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property LastKltTab() As Integer
            Get
                Return CType(Me("LastKltTab"),Integer)
            End Get
            Set
                Me("LastKltTab") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property jaar() As Integer
            Get
                Return CType(Me("jaar"),Integer)
            End Get
            Set
                Me("jaar") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property HotekPoort() As Integer
            Get
                Return CType(Me("HotekPoort"),Integer)
            End Get
            Set
                Me("HotekPoort") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property HotekDevice() As Integer
            Get
                Return CType(Me("HotekDevice"),Integer)
            End Get
            Set
                Me("HotekDevice") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property HotekClient() As Integer
            Get
                Return CType(Me("HotekClient"),Integer)
            End Get
            Set
                Me("HotekClient") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property NuvoposPerxMinuten() As Integer
            Get
                Return CType(Me("NuvoposPerxMinuten"),Integer)
            End Get
            Set
                Me("NuvoposPerxMinuten") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property NuvoposTijd() As Long
            Get
                Return CType(Me("NuvoposTijd"),Long)
            End Get
            Set
                Me("NuvoposTijd") = value
            End Set
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public ReadOnly Property NuvoposLaatsteExport() As String
            Get
                Return CType(Me("NuvoposLaatsteExport"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public ReadOnly Property ICYLaatsteExport() As String
            Get
                Return CType(Me("ICYLaatsteExport"),String)
            End Get
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("-1")>  _
        Public Property ProgLeft() As Integer
            Get
                Return CType(Me("ProgLeft"),Integer)
            End Get
            Set
                Me("ProgLeft") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("-1")>  _
        Public Property ProgTop() As Integer
            Get
                Return CType(Me("ProgTop"),Integer)
            End Get
            Set
                Me("ProgTop") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("800")>  _
        Public Property ProgWidth() As Integer
            Get
                Return CType(Me("ProgWidth"),Integer)
            End Get
            Set
                Me("ProgWidth") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("600")>  _
        Public Property ProgHeight() As Integer
            Get
                Return CType(Me("ProgHeight"),Integer)
            End Get
            Set
                Me("ProgHeight") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property ProgMaximized() As Boolean
            Get
                Return CType(Me("ProgMaximized"),Boolean)
            End Get
            Set
                Me("ProgMaximized") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("-1")>  _
        Public Property frmAccLeft() As Integer
            Get
                Return CType(Me("frmAccLeft"),Integer)
            End Get
            Set
                Me("frmAccLeft") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("-1")>  _
        Public Property frmAccTop() As Integer
            Get
                Return CType(Me("frmAccTop"),Integer)
            End Get
            Set
                Me("frmAccTop") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("800")>  _
        Public Property frmAccWidth() As Integer
            Get
                Return CType(Me("frmAccWidth"),Integer)
            End Get
            Set
                Me("frmAccWidth") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("600")>  _
        Public Property frmAccHeight() As Integer
            Get
                Return CType(Me("frmAccHeight"),Integer)
            End Get
            Set
                Me("frmAccHeight") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property frmAccMaximized() As Boolean
            Get
                Return CType(Me("frmAccMaximized"),Boolean)
            End Get
            Set
                Me("frmAccMaximized") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("-1")>  _
        Public Property frmActLeft() As Integer
            Get
                Return CType(Me("frmActLeft"),Integer)
            End Get
            Set
                Me("frmActLeft") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("-1")>  _
        Public Property frmActTop() As Integer
            Get
                Return CType(Me("frmActTop"),Integer)
            End Get
            Set
                Me("frmActTop") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("800")>  _
        Public Property frmActWidth() As Integer
            Get
                Return CType(Me("frmActWidth"),Integer)
            End Get
            Set
                Me("frmActWidth") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("600")>  _
        Public Property frmActHeight() As Integer
            Get
                Return CType(Me("frmActHeight"),Integer)
            End Get
            Set
                Me("frmActHeight") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property frmActMaximized() As Boolean
            Get
                Return CType(Me("frmActMaximized"),Boolean)
            End Get
            Set
                Me("frmActMaximized") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("-1")>  _
        Public Property frmBetwLeft() As Integer
            Get
                Return CType(Me("frmBetwLeft"),Integer)
            End Get
            Set
                Me("frmBetwLeft") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("-1")>  _
        Public Property frmBetwTop() As Integer
            Get
                Return CType(Me("frmBetwTop"),Integer)
            End Get
            Set
                Me("frmBetwTop") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("800")>  _
        Public Property frmBetwWidth() As Integer
            Get
                Return CType(Me("frmBetwWidth"),Integer)
            End Get
            Set
                Me("frmBetwWidth") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("600")>  _
        Public Property frmBetwHeight() As Integer
            Get
                Return CType(Me("frmBetwHeight"),Integer)
            End Get
            Set
                Me("frmBetwHeight") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property frmBetwMaximized() As Boolean
            Get
                Return CType(Me("frmBetwMaximized"),Boolean)
            End Get
            Set
                Me("frmBetwMaximized") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("-1")>  _
        Public Property frmGebrLeft() As Integer
            Get
                Return CType(Me("frmGebrLeft"),Integer)
            End Get
            Set
                Me("frmGebrLeft") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("-1")>  _
        Public Property frmGebrTop() As Integer
            Get
                Return CType(Me("frmGebrTop"),Integer)
            End Get
            Set
                Me("frmGebrTop") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("800")>  _
        Public Property frmGebrWidth() As Integer
            Get
                Return CType(Me("frmGebrWidth"),Integer)
            End Get
            Set
                Me("frmGebrWidth") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("600")>  _
        Public Property frmGebrHeight() As Integer
            Get
                Return CType(Me("frmGebrHeight"),Integer)
            End Get
            Set
                Me("frmGebrHeight") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property frmGebrMaximized() As Boolean
            Get
                Return CType(Me("frmGebrMaximized"),Boolean)
            End Get
            Set
                Me("frmGebrMaximized") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("-1")>  _
        Public Property frmKenmLeft() As Integer
            Get
                Return CType(Me("frmKenmLeft"),Integer)
            End Get
            Set
                Me("frmKenmLeft") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("-1")>  _
        Public Property frmKenmTop() As Integer
            Get
                Return CType(Me("frmKenmTop"),Integer)
            End Get
            Set
                Me("frmKenmTop") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("800")>  _
        Public Property frmKenmWidth() As Integer
            Get
                Return CType(Me("frmKenmWidth"),Integer)
            End Get
            Set
                Me("frmKenmWidth") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("600")>  _
        Public Property frmKenmHeight() As Integer
            Get
                Return CType(Me("frmKenmHeight"),Integer)
            End Get
            Set
                Me("frmKenmHeight") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property frmKenmMaximized() As Boolean
            Get
                Return CType(Me("frmKenmMaximized"),Boolean)
            End Get
            Set
                Me("frmKenmMaximized") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("-1")>  _
        Public Property frmKlantLeft() As Integer
            Get
                Return CType(Me("frmKlantLeft"),Integer)
            End Get
            Set
                Me("frmKlantLeft") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("-1")>  _
        Public Property frmKlantTop() As Integer
            Get
                Return CType(Me("frmKlantTop"),Integer)
            End Get
            Set
                Me("frmKlantTop") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("800")>  _
        Public Property frmKlantWidth() As Integer
            Get
                Return CType(Me("frmKlantWidth"),Integer)
            End Get
            Set
                Me("frmKlantWidth") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("600")>  _
        Public Property frmKlantHeight() As Integer
            Get
                Return CType(Me("frmKlantHeight"),Integer)
            End Get
            Set
                Me("frmKlantHeight") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property frmKlantMaximized() As Boolean
            Get
                Return CType(Me("frmKlantMaximized"),Boolean)
            End Get
            Set
                Me("frmKlantMaximized") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("-1")>  _
        Public Property frmKostLeft() As Integer
            Get
                Return CType(Me("frmKostLeft"),Integer)
            End Get
            Set
                Me("frmKostLeft") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("-1")>  _
        Public Property frmKostTop() As Integer
            Get
                Return CType(Me("frmKostTop"),Integer)
            End Get
            Set
                Me("frmKostTop") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("800")>  _
        Public Property frmKostWidth() As Integer
            Get
                Return CType(Me("frmKostWidth"),Integer)
            End Get
            Set
                Me("frmKostWidth") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("600")>  _
        Public Property frmKostHeight() As Integer
            Get
                Return CType(Me("frmKostHeight"),Integer)
            End Get
            Set
                Me("frmKostHeight") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property frmKostMaximized() As Boolean
            Get
                Return CType(Me("frmKostMaximized"),Boolean)
            End Get
            Set
                Me("frmKostMaximized") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("-1")>  _
        Public Property frmLayBLeft() As Integer
            Get
                Return CType(Me("frmLayBLeft"),Integer)
            End Get
            Set
                Me("frmLayBLeft") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("-1")>  _
        Public Property frmLayBTop() As Integer
            Get
                Return CType(Me("frmLayBTop"),Integer)
            End Get
            Set
                Me("frmLayBTop") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("800")>  _
        Public Property frmLayBWidth() As Integer
            Get
                Return CType(Me("frmLayBWidth"),Integer)
            End Get
            Set
                Me("frmLayBWidth") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("600")>  _
        Public Property frmLayBHeight() As Integer
            Get
                Return CType(Me("frmLayBHeight"),Integer)
            End Get
            Set
                Me("frmLayBHeight") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property frmLaybMaximized() As Boolean
            Get
                Return CType(Me("frmLaybMaximized"),Boolean)
            End Get
            Set
                Me("frmLaybMaximized") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("-1")>  _
        Public Property frmPrLeft() As Integer
            Get
                Return CType(Me("frmPrLeft"),Integer)
            End Get
            Set
                Me("frmPrLeft") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("-1")>  _
        Public Property frmPrTop() As Integer
            Get
                Return CType(Me("frmPrTop"),Integer)
            End Get
            Set
                Me("frmPrTop") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("800")>  _
        Public Property frmPrWidth() As Integer
            Get
                Return CType(Me("frmPrWidth"),Integer)
            End Get
            Set
                Me("frmPrWidth") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("600")>  _
        Public Property frmPrHeight() As Integer
            Get
                Return CType(Me("frmPrHeight"),Integer)
            End Get
            Set
                Me("frmPrHeight") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property frmPrMaximized() As Boolean
            Get
                Return CType(Me("frmPrMaximized"),Boolean)
            End Get
            Set
                Me("frmPrMaximized") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("-1")>  _
        Public Property frmResLeft() As Integer
            Get
                Return CType(Me("frmResLeft"),Integer)
            End Get
            Set
                Me("frmResLeft") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("-1")>  _
        Public Property frmResTop() As Integer
            Get
                Return CType(Me("frmResTop"),Integer)
            End Get
            Set
                Me("frmResTop") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("800")>  _
        Public Property frmResWidth() As Integer
            Get
                Return CType(Me("frmResWidth"),Integer)
            End Get
            Set
                Me("frmResWidth") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("600")>  _
        Public Property frmResHeight() As Integer
            Get
                Return CType(Me("frmResHeight"),Integer)
            End Get
            Set
                Me("frmResHeight") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property frmResMaximized() As Boolean
            Get
                Return CType(Me("frmResMaximized"),Boolean)
            End Get
            Set
                Me("frmResMaximized") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("-1")>  _
        Public Property frmTourLeft() As Integer
            Get
                Return CType(Me("frmTourLeft"),Integer)
            End Get
            Set
                Me("frmTourLeft") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("-1")>  _
        Public Property frmTourTop() As Integer
            Get
                Return CType(Me("frmTourTop"),Integer)
            End Get
            Set
                Me("frmTourTop") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("800")>  _
        Public Property frmTourWidth() As Integer
            Get
                Return CType(Me("frmTourWidth"),Integer)
            End Get
            Set
                Me("frmTourWidth") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("600")>  _
        Public Property frmTourHeight() As Integer
            Get
                Return CType(Me("frmTourHeight"),Integer)
            End Get
            Set
                Me("frmTourHeight") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property frmTourMaximized() As Boolean
            Get
                Return CType(Me("frmTourMaximized"),Boolean)
            End Get
            Set
                Me("frmTourMaximized") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("-1")>  _
        Public Property frmVacLeft() As Integer
            Get
                Return CType(Me("frmVacLeft"),Integer)
            End Get
            Set
                Me("frmVacLeft") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("-1")>  _
        Public Property frmVacTop() As Integer
            Get
                Return CType(Me("frmVacTop"),Integer)
            End Get
            Set
                Me("frmVacTop") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("800")>  _
        Public Property frmVacWidth() As Integer
            Get
                Return CType(Me("frmVacWidth"),Integer)
            End Get
            Set
                Me("frmVacWidth") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("600")>  _
        Public Property frmVacHeight() As Integer
            Get
                Return CType(Me("frmVacHeight"),Integer)
            End Get
            Set
                Me("frmVacHeight") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property frmVacMaximized() As Boolean
            Get
                Return CType(Me("frmVacMaximized"),Boolean)
            End Get
            Set
                Me("frmVacMaximized") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property frmAccNavHorizontal() As Boolean
            Get
                Return CType(Me("frmAccNavHorizontal"),Boolean)
            End Get
            Set
                Me("frmAccNavHorizontal") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property frmKlantNavHorizontal() As Boolean
            Get
                Return CType(Me("frmKlantNavHorizontal"),Boolean)
            End Get
            Set
                Me("frmKlantNavHorizontal") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property frmKostNavHorizontal() As Boolean
            Get
                Return CType(Me("frmKostNavHorizontal"),Boolean)
            End Get
            Set
                Me("frmKostNavHorizontal") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property frmResNavHorizontal() As Boolean
            Get
                Return CType(Me("frmResNavHorizontal"),Boolean)
            End Get
            Set
                Me("frmResNavHorizontal") = value
            End Set
        End Property
    End Class
End Namespace
