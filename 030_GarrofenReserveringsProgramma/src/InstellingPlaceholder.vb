' Carries the organisation settings used when printing. LoadInstellingen copies the identity,
' address, logo bytes, free fields, bank details and next invoice and reservation numbers from an
' Instelling. It then fills the five extra texts from the print field whose language matches. Most
' values live in var-prefixed private fields that the public properties below wrap one to one. The
' logo is kept as raw bytes and converted to and from an Image only when the Logo property is read
' or written.
Imports System.Drawing
Imports Garrofen.Business.Interfaces
Imports Garrofen.Business.Interfaces.Models.Reports
Imports Garrofen.Data.Models
Imports Garrofen.Utils

Public Class InstellingPlaceholder
    ''' <summary>
    ''' Backing fields for the settings copied in LoadInstellingen; the Id field is declared further
    ''' down beside its property.
    ''' </summary>
    Private varInstellingAdres As String
    ''' <summary>
    ''' Holds the raw bytes from the settings record; the Logo property does the conversion to and
    ''' from Image.
    ''' </summary>
    Private varInstellingLogo As Byte()
    Private varInstellingNaam As String
    Private varInstellingPostcodePlaats As String
    Private varInstellingVolgendFactuurnummer As Long
    Private varInstellingVolgendReserveringnummer As Long
    Private varInstellingVrijveld1 As String
    Private varInstellingVrijveld2 As String
    Private varInstellingVrijveld3 As String
    Private varInstellingVrijveld4 As String
    Private varInstellingVrijveld5 As String

    ''' <summary>
    ''' ExtraText1 to ExtraText5 come from a print field matched on language, not from the
    ''' Instelling record, and are left untouched when no print field matches.
    ''' </summary>
    Private _ExtraText1 As String
    Public Property ExtraText1 As String
        Get
            Return _ExtraText1
        End Get
        Set(value As String)
            _ExtraText1 = value
        End Set
    End Property

    Private _ExtraText2 As String
    Public Property ExtraText2 As String
        Get
            Return _ExtraText2
        End Get
        Set(value As String)
            _ExtraText2 = value
        End Set
    End Property

    Private _ExtraText3 As String
    Public Property ExtraText3 As String
        Get
            Return _ExtraText3
        End Get
        Set(value As String)
            _ExtraText3 = value
        End Set
    End Property

    Private _ExtraText4 As String
    Public Property ExtraText4 As String
        Get
            Return _ExtraText4
        End Get
        Set(value As String)
            _ExtraText4 = value
        End Set
    End Property

    Private _ExtraText5 As String
    Public Property ExtraText5 As String
        Get
            Return _ExtraText5
        End Get
        Set(value As String)
            _ExtraText5 = value
        End Set
    End Property


    ''' <summary>
    ''' Both instellingen and printfields must be set, since their members are read without a
    ''' Nothing check.
    ''' </summary>
    Public Sub LoadInstellingen(instellingen As Instelling, taal As Integer, printfields As List(Of PrintField))
        varInstellingId = instellingen.ID
        varInstellingLogo = instellingen.Logo
        varInstellingNaam = instellingen.Naam
        varInstellingAdres = instellingen.Adres
        varInstellingPostcodePlaats = instellingen.PostcodePlaats
        varInstellingVolgendFactuurnummer = instellingen.VolgendFactuurnummer
        varInstellingVolgendReserveringnummer = instellingen.VolgendReserveringnummer
        varInstellingVrijveld1 = instellingen.Vrijveld1
        varInstellingVrijveld2 = instellingen.Vrijveld2
        varInstellingVrijveld3 = instellingen.Vrijveld3
        varInstellingVrijveld4 = instellingen.Vrijveld4
        varInstellingVrijveld5 = instellingen.Vrijveld5
        InstellingIban = instellingen.Iban
        InstellingBic = instellingen.Bic
        varInstellingId = instellingen.ID

        ' The loop does not stop at a match, so if several print fields share the language, the
        ' last one in the list supplies the texts. All five texts always come together from that
        ' one print field.
        For Each p In printfields
            If p.TaalID = taal Then
                ExtraText1 = p.FreeText1
                ExtraText2 = p.FreeText2
                ExtraText3 = p.FreeText3
                ExtraText4 = p.FreeText4
                ExtraText5 = p.FreeText5
            End If
        Next
    End Sub

    Private _InstellingIban As String
    Public Property InstellingIban As String
        Get
            Return _InstellingIban
        End Get
        Set(value As String)
            _InstellingIban = value
        End Set
    End Property

    Private _InstellingBic As String
    Public Property InstellingBic As String
        Get
            Return _InstellingBic
        End Get
        Set(value As String)
            _InstellingBic = value
        End Set
    End Property

    Private varInstellingId As Long
    Public Property Id As Long
        Get
            Return Me.varInstellingId
        End Get
        Set(value As Long)
            Me.varInstellingId = value
        End Set
    End Property

    Public Property Naam As String
        Get
            Return Me.varInstellingNaam
        End Get
        Set(value As String)
            Me.varInstellingNaam = value
        End Set
    End Property

    Public Property Adres As String
        Get
            Return Me.varInstellingAdres
        End Get
        Set(value As String)
            Me.varInstellingAdres = value
        End Set
    End Property

    Public Property PostcodePlaats As String
        Get
            Return Me.varInstellingPostcodePlaats
        End Get
        Set(value As String)
            Me.varInstellingPostcodePlaats = value
        End Set
    End Property

    Public Property Vrijveld1 As String
        Get
            Return Me.varInstellingVrijveld1
        End Get
        Set(value As String)
            Me.varInstellingVrijveld1 = value
        End Set
    End Property

    Public Property Vrijveld2 As String
        Get
            Return Me.varInstellingVrijveld2
        End Get
        Set(value As String)
            Me.varInstellingVrijveld2 = value
        End Set
    End Property

    Public Property Vrijveld3 As String
        Get
            Return Me.varInstellingVrijveld3
        End Get
        Set(value As String)
            Me.varInstellingVrijveld3 = value
        End Set
    End Property

    Public Property Vrijveld4 As String
        Get
            Return Me.varInstellingVrijveld4
        End Get
        Set(value As String)
            Me.varInstellingVrijveld4 = value
        End Set
    End Property

    Public Property Vrijveld5 As String
        Get
            Return Me.varInstellingVrijveld5
        End Get
        Set(value As String)
            Me.varInstellingVrijveld5 = value
        End Set
    End Property

    Public Property Logo As Image
        Get
            ' Each read decodes the stored bytes into a new Image, so callers get a separate
            ' object every time. The Using block disposes the MemoryStream as the Return leaves
            ' it.
            If Me.varInstellingLogo IsNot Nothing Then
                Using b = New IO.MemoryStream(Me.varInstellingLogo)
                    Return Image.FromStream(b)
                End Using
            Else
                Return Nothing
            End If
        End Get
        Set(value As Image)
            ' Setting Nothing clears the stored bytes. Any other image is serialised through
            ' DrawingUtils.ConvertToByteArray, so what is kept is the encoded bytes, not the Image
            ' instance passed in.
            If value IsNot Nothing Then
                Dim b = Garrofen.Utils.DrawingUtils.ConvertToByteArray(value)
                Me.varInstellingLogo = b
            Else
                Me.varInstellingLogo = Nothing
            End If
        End Set
    End Property

    ''' <summary>
    ''' Copied once at load time; setting it here only changes the value held by this object.
    ''' </summary>
    Public Property VolgendReserveringnummer As Long
        Get
            Return Me.varInstellingVolgendReserveringnummer
        End Get
        Set(value As Long)
            Me.varInstellingVolgendReserveringnummer = value
        End Set
    End Property

    Public Property VolgendFactuurnummer As Long
        Get
            Return Me.varInstellingVolgendFactuurnummer
        End Get
        Set(value As Long)
            Me.varInstellingVolgendFactuurnummer = value
        End Set
    End Property
End Class
