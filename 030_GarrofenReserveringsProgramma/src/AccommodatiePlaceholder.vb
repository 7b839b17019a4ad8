' Builds a flat, display-ready copy of an accommodation record, for use in reports and online
' output. The loading constructors pass the record to LoadAccommodatie. It copies the texts for
' one language, turns the RTF memo into plain text, counts the linked accommodations, works out a
' cleaning status and builds the image URLs from the settings' user name. GetSchoonMaakStatus is
' called during loading and reads the same source fields that fill ColorHeader and
' AccommodationAvailability, so those three values stay consistent. The parameterless constructor
' leaves everything at its defaults so callers can fill it themselves.
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.Business.Interfaces.Models.Reports
Imports DevExpress.XtraRichEdit

''' <summary>
''' A plain data holder with no validation; its values come from LoadAccommodatie or from direct
''' assignment.
''' </summary>
Public Class AccommodatiePlaceholder
    Public Property Id As Integer
    Public Property Naam As String
    Public Property Slaapplaatsen As Integer?

    Public Property Memo As String

    Public Property MinAantalPersonen As Integer?
    Public Property HuisdierenToegestaan As Boolean

    Public Property Adres As String
    Public Property UrlWebsite As String
    Public Property Postcode As String
    Public Property Plaats As String
    Public Property Omschrijving As String
    Public Property Vrijveld1 As String
    Public Property Vrijveld2 As String
    Public Property Vrijveld3 As String
    Public Property Vrijveld4 As String
    Public Property Vrijveld5 As String
    Public Property ReservationGroup As String

    Public Property KorteOmschrijving As String
    Public Property OnlineOmschrijving As String
    ''' <summary>
    ''' Holds the number of non-blank entries in the comma-separated linked-accommodation text, not
    ''' a count taken from the database.
    ''' </summary>
    Public Property AantalGekoppeld As Integer
    Public Property HControlEmail As String
    Public Property Titel1 As String
    Public Property Titel2 As String
    Public Property Titel3 As String
    Public Property Omschrijving3 As String
    Public Property Omschrijving2 As String
    Public Property Omschrijving1 As String
    Public Property Code As Integer?
    Public Property Eigenaar As KlantPlaceholder
    Public Property AanbetalingsPercentage As Decimal?
    Public Property ColorHeader As Integer?
    ''' <summary>
    ''' A derived value, not copied from the record; GetSchoonMaakStatus computes it.
    ''' </summary>
    Public Property SchoonmaakStatus As SchoonmaakStatus
    Public Property AccommodationAvailability As AccommodationAvailability
    Public Property AccommodatieAfbeeldingSmall As String
    Public Property AccommodatieAfbeeldingMedium As String
    Public Property AccommodatieAfbeeldingLarge As String
    Public Property AccommodatieAfbeelding1400 As String
    Public Property AccommodatieAfbeelding800 As String
    Public Property AccommodatieAfbeelding400 As String
    Public Property AccommodatieAfbeelding200 As String
    Public Property AccommodatieAfbeeldingWebp2000 As String
    Public Property AccommodatieAfbeeldingWebp1400 As String
    Public Property AccommodatieAfbeeldingWebp800 As String
    Public Property AccommodatieAfbeeldingWebp400 As String
    Public Property AccommodatieAfbeeldingWebp200 As String
    ''' <summary>
    ''' Leaves every property at its default (Nothing, 0 or False).
    ''' </summary>
    Sub New()

    End Sub

    Sub New(accommodatie As Accommodatie, instelling As InstellingenOnline)
        ' Loads the language-specific texts for language value 1.
        LoadAccommodatie(accommodatie, 1L, instelling)
    End Sub

    Sub New(accommodatie As Accommodatie, land As Long, instelling As InstellingenOnline)
        LoadAccommodatie(accommodatie, land, instelling)
    End Sub

    ''' <summary>
    ''' If accommodatie is Nothing, the object is left unchanged. Otherwise instelling is read for
    ''' every image URL, so it must not be Nothing.
    ''' </summary>
    Public Sub LoadAccommodatie(accommodatie As Accommodatie, land As Long, instelling As InstellingenOnline)
        If accommodatie IsNot Nothing Then
            ' Takes the first language row whose Land matches. If no row matches, the description
            ' and title properties keep whatever values they already had.
            For Each item In accommodatie.AccommodatieLand
                If item.Land = land Then
                    Me.Omschrijving = item.Omschrijving
                    Me.KorteOmschrijving = item.KorteOmschrijving
                    Me.OnlineOmschrijving = item.OnlineOmschrijving
                    Me.Titel1 = item.Titel1
                    Me.Titel2 = item.Titel2
                    Me.Titel3 = item.Titel3
                    Me.Omschrijving1 = item.Omschrijving1
                    Me.Omschrijving2 = item.Omschrijving2
                    Me.Omschrijving3 = item.Omschrijving3
                    Exit For
                End If
            Next
            With accommodatie
                Me.Id = .ID
                Me.Naam = .Naam
                Me.Code = .Code
                Me.Slaapplaatsen = .Slaapplaatsen
                Me.UrlWebsite = .UrlWebsite
                ' The RTF memo is loaded into a DevExpress document server so its plain text can
                ' be read. If the conversion throws, the exception is ignored and Memo keeps its
                ' earlier value, which is Nothing on a new object.
                Try
                    Using richEditDocumentServer As RichEditDocumentServer = New RichEditDocumentServer()
                        richEditDocumentServer.RtfText = .Memo
                        Me.Memo = richEditDocumentServer.Text
                    End Using

                Catch ex As Exception
                End Try
                Me.Vrijveld1 = .VrijVeld1
                Me.Vrijveld2 = .VrijVeld2
                Me.Vrijveld3 = .VrijVeld3
                Me.Vrijveld4 = .VrijVeld4
                Me.Vrijveld5 = .VrijVeld5
                Me.HControlEmail = .HcontrolEmail
                ' Blank and whitespace-only pieces are not counted. For example, "4,,9, " splits
                ' into "4", "", "9" and " ", which gives 2.
                Me.AantalGekoppeld = .LinkedAccommodations.Split(","c).Where(Function(r) Not String.IsNullOrWhiteSpace(r)).Count()
                Me.MinAantalPersonen = .MinAantalPersonen
                Me.HuisdierenToegestaan = .HuisdierenToegestaan
                ' If there is no reservation group, the null-conditional operator gives Nothing
                ' instead of throwing.
                Me.ReservationGroup = .ReserveringGroep?.Naam
                Me.Adres = .Adres
                Me.Postcode = .Postcode
                Me.Plaats = .Plaats
                Me.ColorHeader = .ColorHeader
                ' The status is computed from the entity itself, not from the properties just
                ' copied, so the order of these assignments does not affect it.
                Me.SchoonmaakStatus = GetSchoonMaakStatus(accommodatie)
                Me.AccommodationAvailability = .AccommodationAvailability
                ' Each image URL joins the settings' user name, the main image ID and a size
                ' suffix. The JPEG and WebP variants differ only in the suffix and the file
                ' extension, and the code does not check whether the images exist.
                Me.AccommodatieAfbeeldingSmall = $"https://cdn.images-host.example/{instelling.Gebruikersnaam}/{accommodatie.HoofdAfbeeldingID}_small.jpg"
                Me.AccommodatieAfbeeldingMedium = $"https://cdn.images-host.example/{instelling.Gebruikersnaam}/{accommodatie.HoofdAfbeeldingID}_medium.jpg"
                Me.AccommodatieAfbeeldingLarge = $"https://cdn.images-host.example/{instelling.Gebruikersnaam}/{accommodatie.HoofdAfbeeldingID}_large.jpg"
                Me.AccommodatieAfbeelding1400 = $"https://cdn.images-host.example/{instelling.Gebruikersnaam}/{accommodatie.HoofdAfbeeldingID}_1400.jpg"
                Me.AccommodatieAfbeelding800 = $"https://cdn.images-host.example/{instelling.Gebruikersnaam}/{accommodatie.HoofdAfbeeldingID}_800.jpg"
                Me.AccommodatieAfbeelding400 = $"https://cdn.images-host.example/{instelling.Gebruikersnaam}/{accommodatie.HoofdAfbeeldingID}_400.jpg"
                Me.AccommodatieAfbeelding200 = $"https://cdn.images-host.example/{instelling.Gebruikersnaam}/{accommodatie.HoofdAfbeeldingID}_200.jpg"
                Me.AccommodatieAfbeeldingWebp2000 = $"https://cdn.images-host.example/{instelling.Gebruikersnaam}/{accommodatie.HoofdAfbeeldingID}_2000.webp"
                Me.AccommodatieAfbeeldingWebp1400 = $"https://cdn.images-host.example/{instelling.Gebruikersnaam}/{accommodatie.HoofdAfbeeldingID}_1400.webp"
                Me.AccommodatieAfbeeldingWebp800 = $"https://cdn.images-host.example/{instelling.Gebruikersnaam}/{accommodatie.HoofdAfbeeldingID}_800.webp"
                Me.AccommodatieAfbeeldingWebp400 = $"https://cdn.images-host.example/{instelling.Gebruikersnaam}/{accommodatie.HoofdAfbeeldingID}_400.webp"
                Me.AccommodatieAfbeeldingWebp200 = $"https://cdn.images-host.example/{instelling.Gebruikersnaam}/{accommodatie.HoofdAfbeeldingID}_200.webp"
                ' The owner is loaded from the Klant navigation only when the owner key has a
                ' value; otherwise Eigenaar stays as it was.
                If .Eigenaar.HasValue Then
                    Me.Eigenaar = KlantPlaceholderHelper.LoadKlant(.Klant)
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' For the NotAvailableForSronline availability, the status depends on the header colour; for
    ''' every other availability, it depends only on the availability value.
    ''' </summary>
    Public Function GetSchoonMaakStatus(acco As Accommodatie) As SchoonmaakStatus
        If acco Is Nothing Then
            Return SchoonmaakStatus.None
        Else
            If acco.AccommodationAvailability = Garrofen.Data.Models.AccommodationAvailability.NotAvailableForSronline Then
                ' Compares the colour's ARGB integer with the stored value. Because ColorHeader is
                ' nullable, a Nothing value makes each comparison Nothing, which If treats as
                ' False, so such a record gets None.
                If acco.ColorHeader = Drawing.Color.IndianRed.ToArgb Then
                    Return SchoonmaakStatus.Rood
                ElseIf acco.ColorHeader = Drawing.Color.SandyBrown.ToArgb Then
                    Return SchoonmaakStatus.Oranje
                ElseIf acco.ColorHeader = Drawing.Color.MediumSeaGreen.ToArgb Then
                    Return SchoonmaakStatus.Groen
                Else
                    ' This covers a header colour that is set but is none of the three known
                    ' colours.
                    Return SchoonmaakStatus.None

                End If
            ElseIf acco.AccommodationAvailability = Garrofen.Data.Models.AccommodationAvailability.OnRequest Then
                ' OnRequest always gives Groen, whatever the header colour is.
                Return SchoonmaakStatus.Groen
            Else
                ' Any availability other than the two checked above gives Rood, whatever the
                ' header colour is.
                Return SchoonmaakStatus.Rood
            End If
        End If
    End Function
End Class
