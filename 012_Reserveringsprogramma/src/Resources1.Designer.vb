Option Strict On
Option Explicit On

Imports System


'''<summary>
'''  A strongly-typed resource class, for looking up localized strings, etc.
'''</summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "15.0.0.0"),  _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
Friend Class Resources1
    
    Private Shared resourceMan As Global.System.Resources.ResourceManager
    
    Private Shared resourceCulture As Global.System.Globalization.CultureInfo
    
    <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
    Friend Sub New()
        MyBase.New
    End Sub
    
    '''<summary>
    '''  Returns the cached ResourceManager instance used by this class.
    '''</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
        Get
            If Object.ReferenceEquals(resourceMan, Nothing) Then
                Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Reserveringsprogramma.Resources1", GetType(Resources1).Assembly)
                resourceMan = temp
            End If
            Return resourceMan
        End Get
    End Property
    
    '''<summary>
    '''  Overrides the current thread's CurrentUICulture property for all
    '''  resource lookups using this strongly typed resource class.
    '''</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
        Get
            Return resourceCulture
        End Get
        Set
            resourceCulture = value
        End Set
    End Property
    
    '''<summary>
    '''  Looks up a localized string similar to Account.
    '''</summary>
    Friend Shared ReadOnly Property Account() As String
        Get
            Return ResourceManager.GetString("Account", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Looks up a localized string similar to Account naam.
    '''</summary>
    Friend Shared ReadOnly Property AccountNaam() As String
        Get
            Return ResourceManager.GetString("AccountNaam", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Looks up a localized string similar to Afbeeldingen.
    '''</summary>
    Friend Shared ReadOnly Property Afbeeldingen() As String
        Get
            Return ResourceManager.GetString("Afbeeldingen", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Looks up a localized string similar to Berekend provisiebedrag voor verhuur is.
    '''</summary>
    Friend Shared ReadOnly Property BerekendProvisieIs() As String
        Get
            Return ResourceManager.GetString("BerekendProvisieIs", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Looks up a localized string similar to Boeken per groep.
    '''</summary>
    Friend Shared ReadOnly Property Boekenpergroep() As String
        Get
            Return ResourceManager.GetString("Boekenpergroep", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Looks up a localized string similar to Boek tot en met.
    '''</summary>
    Friend Shared ReadOnly Property Boekentotenmet() As String
        Get
            Return ResourceManager.GetString("Boekentotenmet", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Looks up a localized string similar to Breedte.
    '''</summary>
    Friend Shared ReadOnly Property Breedte() As String
        Get
            Return ResourceManager.GetString("Breedte", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Looks up a localized string similar to Configuratie.
    '''</summary>
    Friend Shared ReadOnly Property Configuratie() As String
        Get
            Return ResourceManager.GetString("Configuratie", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Looks up a localized string similar to Groot.
    '''</summary>
    Friend Shared ReadOnly Property Groot() As String
        Get
            Return ResourceManager.GetString("Groot", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Looks up a localized string similar to Grootboekrekening vooruitbetalingen.
    '''</summary>
    Friend Shared ReadOnly Property GrootboekVooruitbetalingen() As String
        Get
            Return ResourceManager.GetString("GrootboekVooruitbetalingen", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Looks up a localized string similar to Hoogte.
    '''</summary>
    Friend Shared ReadOnly Property Hoogte() As String
        Get
            Return ResourceManager.GetString("Hoogte", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Looks up a localized string similar to Klantenportaal.
    '''</summary>
    Friend Shared ReadOnly Property Klantenportaal() As String
        Get
            Return ResourceManager.GetString("Klantenportaal", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Looks up a localized string similar to Klein.
    '''</summary>
    Friend Shared ReadOnly Property Klein() As String
        Get
            Return ResourceManager.GetString("Klein", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Looks up a localized string similar to Landcode.
    '''</summary>
    Friend Shared ReadOnly Property Landcode() As String
        Get
            Return ResourceManager.GetString("Landcode", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Looks up a localized string similar to Landcode (2 letters).
    '''</summary>
    Friend Shared ReadOnly Property LandcodeKort() As String
        Get
            Return ResourceManager.GetString("LandcodeKort", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Looks up a localized string similar to Middel.
    '''</summary>
    Friend Shared ReadOnly Property Middel() As String
        Get
            Return ResourceManager.GetString("Middel", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Looks up a localized string similar to Min. stay alleen aankomst.
    '''</summary>
    Friend Shared ReadOnly Property MinstayAlleenAankomst() As String
        Get
            Return ResourceManager.GetString("MinstayAlleenAankomst", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Looks up a localized string similar to Namen van vrije velden.
    '''</summary>
    Friend Shared ReadOnly Property Namenvrijevelden() As String
        Get
            Return ResourceManager.GetString("Namenvrijevelden", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Looks up a localized string similar to Omzet tonen.
    '''</summary>
    Friend Shared ReadOnly Property OmzetTonenEigenaren() As String
        Get
            Return ResourceManager.GetString("OmzetTonenEigenaren", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Looks up a localized string similar to Online betalen beschikbaar.
    '''</summary>
    Friend Shared ReadOnly Property OnlineBetalen() As String
        Get
            Return ResourceManager.GetString("OnlineBetalen", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Looks up a localized string similar to Percentage vooruitbetalen.
    '''</summary>
    Friend Shared ReadOnly Property PercentageVooruitbetalen() As String
        Get
            Return ResourceManager.GetString("PercentageVooruitbetalen", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Looks up a localized string similar to Provisie berekenen.
    '''</summary>
    Friend Shared ReadOnly Property ProvisieBerekenen() As String
        Get
            Return ResourceManager.GetString("ProvisieBerekenen", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Looks up a localized string similar to Tijdzone.
    '''</summary>
    Friend Shared ReadOnly Property Tijdzone() As String
        Get
            Return ResourceManager.GetString("Tijdzone", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Looks up a localized string similar to t/m.
    '''</summary>
    Friend Shared ReadOnly Property tM() As String
        Get
            Return ResourceManager.GetString("tM", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Looks up a localized string similar to (v.a).
    '''</summary>
    Friend Shared ReadOnly Property vA() As String
        Get
            Return ResourceManager.GetString("vA", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Looks up a localized string similar to Van de reeds ontvangen betalingen is conform Garrofen toe te rekenen aan Talrora.
    '''</summary>
    Friend Shared ReadOnly Property VanDeReedsOntvangenBetalingen() As String
        Get
            Return ResourceManager.GetString("VanDeReedsOntvangenBetalingen", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Looks up a localized string similar to Verplicht rateplan kiezen.
    '''</summary>
    Friend Shared ReadOnly Property VerplichtRateplanKiezen() As String
        Get
            Return ResourceManager.GetString("VerplichtRateplanKiezen", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Looks up a localized string similar to Vertrek alleen aankomst.
    '''</summary>
    Friend Shared ReadOnly Property VertrekAlleenAankomst() As String
        Get
            Return ResourceManager.GetString("VertrekAlleenAankomst", resourceCulture)
        End Get
    End Property
End Class
