' A mail-compose dialog that fills in recipients, subject, body and a PDF attachment from a
' customer or a reservation. The user can add more attachments, either generated letters or loose
' files, and then send. Every public constructor first runs the private parameterless one for
' shared setup. It then picks a body mode: the rich-text editor txtBericht, or WebBrowser1 showing
' a template rendered in LoadHtml after the form is shown. Extra attachments are HyperLinkEdit
' controls whose Tag holds a MemoryStream; each one added pushes the body down one row, and
' removal restacks them. btnVersturen_Click sends through _mandrillController when one was
' injected, otherwise as a System.Net.Mail message via MailController.
Option Compare Text

Imports Mindscape.Raygun4Net

Imports System.Net.Mail
Imports System.IO
Imports Garrofen.Data.Models
Imports DevExpress.Utils.Drawing
Imports ReportTools
Imports Garrofen.Business.Interfaces
Imports Garrofen.ReserveringsProgramma.Controllers
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.DXErrorProvider

Public Class frmMailMessage
    ''' <summary>
    ''' Set by the rich-text constructors. When it is not Nothing, sending copies the edited RTF
    ''' back into this server and lets RichEditMailMessageExporter build the body. When it is
    ''' Nothing, the body is built from txtBericht directly.
    ''' </summary>
    Private _control As DevExpress.XtraRichEdit.RichEditDocumentServer
    ''' <summary>
    ''' Data source for the mail merge in AddBrief and for tag replacement. The two customer-only
    ''' constructors leave it Nothing and do not call FillBrieven.
    ''' </summary>
    Private varReservering As Reservering
    ''' <summary>
    ''' Main attachment stream. It stays Nothing when a constructor has no attachment, and then
    ''' sending attaches nothing for it. Its Position is reset to 0 before every preview.
    ''' </summary>
    Private varBijlage As MemoryStream
    ''' <summary>
    ''' Only read on the System.Net.Mail path when _control is Nothing. It chooses between alternate
    ''' plain and HTML views and a plain Body.
    ''' </summary>
    Private varIsHTML As Boolean

#Disable Warning IDE0052 ' Remove unread private members
    ''' <summary>
    ''' Only the two template constructors set this. A non-Nothing value sends the mail through its
    ''' Send method; WebBrowser1, which those constructors make visible, is filled by its
    ''' RenderTemplate.
    ''' </summary>
    Private _mandrillController As IMandrillController
#Enable Warning IDE0052 ' Remove unread private members
#Disable Warning IDE0069 ' Verwijder onnodige privévelden
    ''' <summary>
    ''' Handed unchanged to both RenderTemplate and Send, so the preview and the sent mail use the
    ''' same placeholder data.
    ''' </summary>
    Private _reserveringPlaceholder As ReserveringPlaceholder
#Enable Warning IDE0069 ' Verwijder onnodige privévelden
    ''' <summary>
    ''' Kept in the order added. OpenExtraBijlage restacks the links in this order, and both send
    ''' paths attach the streams in this order.
    ''' </summary>
    Private varExtraBijlagen As New List(Of HyperLinkEdit)
    ''' <summary>
    ''' Language id stored by FillBrieven. AddBrief picks the letter translation with this TaalID,
    ''' and it stays 0 when FillBrieven never ran.
    ''' </summary>
    Private _taal As Integer

    ''' <summary>
    ''' Rendered from SVG each time a letter or file link is added. The field keeps only the most
    ''' recent image.
    ''' </summary>
    Private _image As Image
    Private _paperclipImage As Image
    Private _image1 As Image
#Disable Warning IDE0052 ' Remove unread private members
    Private _template As String
#Enable Warning IDE0052 ' Remove unread private members
    ''' <summary>
    ''' Shared setup that every public constructor calls first with Me.New(), so that controls exist
    ''' and the attachment button is built before the constructor touches them.
    ''' </summary>
    Private Sub New()
        Me.InitializeComponent()

        ' The glyph button on txtBijlage is built here in code. All four appearance states use the
        ' same PDF icon, and clicking it raises txtBijlage_ButtonClick.
        Dim editorButtonImageOptions1 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMailMessage))
        Dim serializableAppearanceObject1 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim serializableAppearanceObject2 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim serializableAppearanceObject3 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim serializableAppearanceObject4 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        editorButtonImageOptions1.Image = CType(resources.GetObject("EditorButtonImageOptions1.Image"), System.Drawing.Image)
        serializableAppearanceObject1.Image = My.Resources.Resources.pdficon_small_1_
        serializableAppearanceObject1.Options.UseImage = True
        serializableAppearanceObject2.Image = My.Resources.Resources.pdficon_small_1_
        serializableAppearanceObject2.Options.UseImage = True
        serializableAppearanceObject3.Image = My.Resources.Resources.pdficon_small_1_
        serializableAppearanceObject3.Options.UseImage = True
        serializableAppearanceObject4.Image = My.Resources.Resources.pdficon_small_1_
        serializableAppearanceObject4.Options.UseImage = True
        Me.txtBijlage.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, True, editorButtonImageOptions1, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), serializableAppearanceObject1, serializableAppearanceObject2, serializableAppearanceObject3, serializableAppearanceObject4, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default)})
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)

        ' Rich-text mode is the default. The template constructors swap the visibility, and
        ' LoadHtml checks WebBrowser1.Visible to decide whether to render.
        Me.txtBericht.Visible = True

        Me.WebBrowser1.Visible = False

        ' Bcc starts checked when either the per-user setting or the online setting is on. Through
        ' the Handles clause, a change here also runs chkBcc_CheckedChanged, which writes True
        ' back to My.Settings.Bcc.
        Me.chkBcc.Checked = My.Settings.Bcc OrElse Garrofen.ReserveringsProgramma.Controllers.OnlineInstellingenBeheerController.InstanceGet.GetObservableObject.Bcc
    End Sub

#Disable Warning BC42105 ' Functie roept eindigt niet bij mogelijk een waarde
    ''' <summary>
    ''' Customer mail with rich text and a ready attachment. bijlage must not be Nothing because its
    ''' Position is set straight away, and the letters menu stays hidden.
    ''' </summary>
    Public Sub New(ByVal klant As Klant, ByVal control As DevExpress.XtraRichEdit.RichEditDocumentServer, ByVal onderwerp As String, ByVal bijlage As MemoryStream, ByVal bijlageNaam As String)
#Disable Warning BC42105 ' Functie roept eindigt niet bij mogelijk een waarde
        Me.New()
        ' Rewinds the caller's stream so the preview and the attachment read it from the first
        ' byte.
        bijlage.Position = 0

        Me.btnVersturen.ImageOptions.Image = My.Resources.Resources.mail4
        Me.btnVersturen.ImageOptions.SvgImage = My.Resources.svgImages.mail_open2

        ' The primary address is always offered and selected. Email2 is added only when it holds
        ' more than white space.
        Me.txtAan.Properties.Items.Add(klant.Email)
        If Not String.IsNullOrWhiteSpace(klant.Email2) Then
            Me.txtAan.Properties.Items.Add(klant.Email2)
        End If
        Me.txtAan.EditValue = klant.Email

        ' The editor gets a copy of the RTF. The server itself is kept for the send path, which
        ' overwrites its RtfText with the edited text.
        Me.txtBericht.RtfText = control.RtfText
        Me._control = control

        Me.txtOnderwerp.EditValue = onderwerp

        Me.varIsHTML = False
        Me.varBijlage = bijlage
        Me.txtBijlage.EditValue = bijlageNaam

        Me.btnBrieven.Visible = False
    End Sub
#Disable Warning BC42105 ' Functie roept eindigt niet bij mogelijk een waarde
    ''' <summary>
    ''' Customer mail without an attachment. The subject starts empty, the attachment field is
    ''' hidden and varBijlage stays Nothing, so nothing is attached on send.
    ''' </summary>
    Public Sub New(ByVal klant As Klant, ByVal control As DevExpress.XtraRichEdit.RichEditDocumentServer)
#Disable Warning BC42105 ' Functie roept eindigt niet bij mogelijk een waarde
        Me.New()

        Me.txtAan.Properties.Items.Add(klant.Email)
        If Not String.IsNullOrWhiteSpace(klant.Email2) Then
            Me.txtAan.Properties.Items.Add(klant.Email2)
        End If
        Me.txtAan.EditValue = klant.Email

        Me.txtBericht.RtfText = control.RtfText
        Me._control = control

        Me.txtOnderwerp.EditValue = ""

        Me.txtBijlage.Visible = False
        Me.lblBijlage.Visible = False

        Me.varIsHTML = False

        Me.btnBrieven.Visible = False
    End Sub

#Disable Warning BC42105 ' Functie roept eindigt niet bij mogelijk een waarde
    ''' <summary>
    ''' Reservation mail with a rich-text body. Because _control is set, the exporter builds the
    ''' body, and the True in varIsHTML is not consulted on send.
    ''' </summary>
    Public Sub New(ByVal reservering As Reservering, ByVal control As DevExpress.XtraRichEdit.RichEditDocumentServer, ByVal layoutId As Integer)
#Disable Warning BC42105 ' Functie roept eindigt niet bij mogelijk een waarde
        Me.New()
        Me.varReservering = reservering

        Dim k = reservering.Klant
        ' The navigation property may be unloaded, so the customer is fetched by KlantID instead.
        If k Is Nothing Then
            k = Garrofen.ReserveringsProgramma.Controllers.KlantBeheerController.FetchByID(reservering.KlantID)
        End If
        Me.txtAan.Properties.Items.Add(k.Email)
        If Not String.IsNullOrWhiteSpace(k.Email2) Then
            Me.txtAan.Properties.Items.Add(k.Email2)
        End If
        ' With an invoice customer, its addresses follow the guest's in the list and its primary
        ' address is preselected. Example: a guest with one address plus an invoice customer with
        ' two gives three entries, and the invoice customer's first one is selected.
        If reservering.FactuurKlantID.HasValue Then
            Dim fk = reservering.FactuurKlant
            If fk Is Nothing Then
                fk = Garrofen.ReserveringsProgramma.Controllers.KlantBeheerController.FetchByID(reservering.FactuurKlantID)
            End If
            Me.txtAan.Properties.Items.Add(fk.Email)
            If Not String.IsNullOrWhiteSpace(fk.Email2) Then
                Me.txtAan.Properties.Items.Add(fk.Email2)
            End If
            Me.txtAan.EditValue = fk.Email
        Else
            Me.txtAan.EditValue = k.Email
        End If

        Me.txtBericht.RtfText = control.RtfText
        Me._control = control

        Me.txtBijlage.Visible = False
        Me.lblBijlage.Visible = False

        Me.varIsHTML = True

        ' The letters menu is filled and shown only when the licence module is active. FillBrieven
        ' may already attach the letters linked to layoutId.
        If LicentiecodeController.IsModuleActive(GarrofenModule.GenereerBrieven) Then
            ' Letters are chosen in the guest's language (k.Taal), not the invoice customer's.
            Me.FillBrieven(k.Taal, layoutId)
            Me.btnBrieven.Visible = True
        Else
            Me.btnBrieven.Visible = False
        End If
    End Sub

#Disable Warning BC42105 ' Functie roept eindigt niet bij mogelijk een waarde
    ''' <summary>
    ''' Reservation mail with a PDF attachment and a plain-text body. The customers are looked up
    ''' through KlantLijstController.GetById rather than the reservation's navigation properties.
    ''' </summary>
    Public Sub New(ByVal reservering As Reservering, ByVal bijlage As MemoryStream, ByVal bijlageNaam As String)
#Disable Warning BC42105 ' Functie roept eindigt niet bij mogelijk een waarde
        Me.New()

        bijlage.Position = 0
        Me.txtBericht.Options.Behavior.FontSource = DevExpress.XtraRichEdit.RichEditBaseValueSource.Control
        Me.varReservering = reservering

        Me.chkBcc.Checked = My.Settings.Bcc OrElse Garrofen.ReserveringsProgramma.Controllers.OnlineInstellingenBeheerController.InstanceGet.GetObservableObject.Bcc
        Dim lReserveringKlant = Garrofen.ReserveringsProgramma.Controllers.KlantLijstController.GetById(reservering.KlantID)
        Me.txtAan.Properties.Items.Add(lReserveringKlant.Email)
        If Not String.IsNullOrWhiteSpace(lReserveringKlant.Email2) Then
            Me.txtAan.Properties.Items.Add(lReserveringKlant.Email2)
        End If
        If reservering.FactuurKlantID IsNot Nothing Then
            Dim lFactuurKlant = Garrofen.ReserveringsProgramma.Controllers.KlantLijstController.GetById(reservering.FactuurKlantID)
            Me.txtAan.Properties.Items.Add(lFactuurKlant.Email)
            If Not String.IsNullOrWhiteSpace(lFactuurKlant.Email2) Then
                Me.txtAan.Properties.Items.Add(lFactuurKlant.Email2)
            End If
            Me.txtAan.EditValue = lFactuurKlant.Email
        Else
            Me.txtAan.EditValue = lReserveringKlant.Email
        End If

        ' Default file name is the status text, a space, then the invoice number or, when that is
        ' Nothing, the reservation number. Example: no invoice number and reservation 1234 gives
        ' "<status text> 1234.pdf".
        If String.IsNullOrEmpty(bijlageNaam) Then
            Me.txtBijlage.EditValue = String.Format("{0} {1}.pdf", ExtionsionReserveringStatus.ToEnumString(CType(reservering.Status, ReserveringStatus)), If(reservering.Factuurnummer, reservering.Reserveringnummer))
        Else
            Me.txtBijlage.EditValue = bijlageNaam
        End If

        Me.varBijlage = bijlage
        Me.varIsHTML = False
    End Sub
#Disable Warning BC42105 ' Functie roept eindigt niet bij mogelijk een waarde
    ''' <summary>
    ''' Template mail. The body is shown in WebBrowser1 and rendered once the form is shown, and the
    ''' attachment field and letters button are hidden. varBijlage stays Nothing, so the controller
    ''' receives an empty attachment list.
    ''' </summary>
    Public Sub New(ByVal reservering As Reservering, ByVal reserveringplaceholder As ReserveringPlaceholder, ByVal onderwerp As String, ByVal template As String, ByVal mandrillController As IMandrillController)
#Disable Warning BC42105 ' Functie roept eindigt niet bij mogelijk een waarde
        Me.New()

        Me.txtBericht.Visible = False
        Me.WebBrowser1.Visible = True
        Me.btnBrieven.Visible = False
        Me.txtBijlage.Visible = False
        Me.lblBijlage.Visible = False
        Me._mandrillController = mandrillController
        Me._reserveringPlaceholder = reserveringplaceholder
        Me._template = template
        Me.varReservering = reservering

        Me.chkBcc.Checked = My.Settings.Bcc OrElse Garrofen.ReserveringsProgramma.Controllers.OnlineInstellingenBeheerController.InstanceGet.GetObservableObject.Bcc
        Dim lReserveringKlant As Klant = Garrofen.ReserveringsProgramma.Controllers.KlantLijstController.GetById(reservering.KlantID)
        Me.txtAan.Properties.Items.Add(lReserveringKlant.Email)
        If Not String.IsNullOrWhiteSpace(lReserveringKlant.Email2) Then
            Me.txtAan.Properties.Items.Add(lReserveringKlant.Email2)
        End If
        Dim lFactuurKlant As Klant
        If reservering.FactuurKlantID IsNot Nothing Then
            lFactuurKlant = Garrofen.ReserveringsProgramma.Controllers.KlantLijstController.GetById(reservering.FactuurKlantID)
            Me.txtAan.Properties.Items.Add(lFactuurKlant.Email)
            If Not String.IsNullOrWhiteSpace(lFactuurKlant.Email2) Then
                Me.txtAan.Properties.Items.Add(lFactuurKlant.Email2)
            End If
            Me.txtAan.EditValue = lFactuurKlant.Email
        Else
            Me.txtAan.EditValue = lReserveringKlant.Email
        End If

        ' The attachment name is still formatted even though the field is hidden and no stream is
        ' set.
        Me.txtBijlage.EditValue = String.Format("{0} {1}.pdf", ExtionsionReserveringStatus.ToEnumString(CType(reservering.Status, ReserveringStatus)), If(reservering.Factuurnummer, reservering.Reserveringnummer))
        Me.varIsHTML = True

        ' Subject tags are filled from the guest (lReserveringKlant), even when the invoice
        ' customer is the preselected recipient.
        Me.txtOnderwerp.Text = Me.ReplaceTags(reservering, onderwerp, lReserveringKlant)
    End Sub
#Disable Warning BC42105 ' Functie roept eindigt niet bij mogelijk een waarde
    ''' <summary>
    ''' Reservation mail with a PDF and a plain-text body template. Tags in both subject and body
    ''' are replaced. Because _control stays Nothing and varIsHTML is False, the text is sent as a
    ''' plain Body. FillBrieven runs here without the licence-module check.
    ''' </summary>
    Public Sub New(ByVal reservering As Reservering, ByVal bijlage As MemoryStream, ByVal bericht As String, ByVal onderwerp As String, ByVal layoutId As Integer)
#Disable Warning BC42105 ' Functie roept eindigt niet bij mogelijk een waarde
        Me.New()
        bijlage.Position = 0
        Me.varReservering = reservering

        Me.chkBcc.Checked = My.Settings.Bcc OrElse Garrofen.ReserveringsProgramma.Controllers.OnlineInstellingenBeheerController.InstanceGet.GetObservableObject.Bcc

        Dim lReserveringKlant As Klant = Garrofen.ReserveringsProgramma.Controllers.KlantLijstController.GetById(reservering.KlantID)
        Me.txtAan.Properties.Items.Add(lReserveringKlant.Email)
        If Not String.IsNullOrWhiteSpace(lReserveringKlant.Email2) Then
            Me.txtAan.Properties.Items.Add(lReserveringKlant.Email2)
        End If
        Dim lFactuurKlant As Klant
        If reservering.FactuurKlantID IsNot Nothing Then
            lFactuurKlant = Garrofen.ReserveringsProgramma.Controllers.KlantLijstController.GetById(reservering.FactuurKlantID)
            Me.txtAan.Properties.Items.Add(lFactuurKlant.Email)
            If Not String.IsNullOrWhiteSpace(lFactuurKlant.Email2) Then
                Me.txtAan.Properties.Items.Add(lFactuurKlant.Email2)
            End If
            Me.txtAan.EditValue = lFactuurKlant.Email
        Else
            Me.txtAan.EditValue = lReserveringKlant.Email
        End If

        Me.txtBijlage.EditValue = String.Format("{0} {1}.pdf", ExtionsionReserveringStatus.ToEnumString(CType(reservering.Status, ReserveringStatus)), If(reservering.Factuurnummer, reservering.Reserveringnummer))

        Me.varBijlage = bijlage
        Me.varIsHTML = False

        Me.FillBrieven(lReserveringKlant.Taal, layoutId)

        Me.txtOnderwerp.Text = Me.ReplaceTags(reservering, onderwerp, lReserveringKlant)
        Me.txtBericht.Text = Me.ReplaceTags(reservering, bericht, lReserveringKlant)
    End Sub

    ''' <summary>
    ''' Replaces each literal tag in sequence with String.Replace, which matches case-sensitively;
    ''' Option Compare Text does not affect it. Tags that are not listed stay in the text. A Nothing
    ''' text returns "", so subject or body ends up empty rather than Nothing.
    ''' </summary>
    Private Function ReplaceTags(ByVal reservering As Reservering, ByVal bericht As String, lReserveringKlant As Klant) As String

        If bericht Is Nothing Then Return ""

        ' A Nothing customer is replaced by a new Klant, so the customer tags read that object's
        ' properties.
        Dim lKlant As Klant = If(lReserveringKlant, New Klant())

        bericht = bericht.Replace("<Contactpersoon>", lKlant.Contactpersoon)
        bericht = bericht.Replace("<Adres>", lKlant.Adres)
        bericht = bericht.Replace("<Postcode>", lKlant.Postcode)
        bericht = bericht.Replace("<Plaats>", lKlant.Woonplaats)

        Dim landnaam = ""
        ' Uses the country translation whose Taal equals the customer's language. If several
        ' match, the last one wins. When none matches or the match is blank, it falls back to
        ' Land1.Landnaam.
        For Each lo As LandOmschrijving In lKlant.Land1.LandOmschrijving
            If lo.Taal = lKlant.Taal Then
                landnaam = lo.Omschrijving
            End If
        Next
        If (String.IsNullOrWhiteSpace(landnaam)) Then
            landnaam = lKlant.Land1.Landnaam
        End If
        bericht = bericht.Replace("<Land>", landnaam)
        bericht = bericht.Replace("<Email>", lKlant.Email)
        bericht = bericht.Replace("<Telefoon>", lKlant.TelefoonThuis)
        bericht = bericht.Replace("<Mobiel>", lKlant.TelefoonMobiel)
        bericht = bericht.Replace("<Mobiel>", lKlant.TelefoonMobiel)

        ' Only accommodation lines that have an Accommodatie and are not hidden on print count.
        ' Their descriptions are joined with a comma and no space. Example: "Chalet 1" and "Chalet
        ' 2" become "Chalet 1,Chalet 2".
        Dim accommodaties As List(Of String) = (From r As ReserveringRegel In reservering.ReserveringRegel
                                                Where r.Accommodatie IsNot Nothing AndAlso r.RegelSoort = RegelSoort.Accommodatie AndAlso r.HideOnPrint = False
                                                Select r.Omschrijving).ToList()

        If (accommodaties IsNot Nothing) Then
            bericht = bericht.Replace("<Accommodatie>", String.Join(",", accommodaties))
        End If

        bericht = bericht.Replace("<AantalPersonen>", reservering.AantalPersonen.ToString())
        ' Dates use the current culture's short date pattern.
        bericht = bericht.Replace("<AankomstDatum>", reservering.Aankomstdatum.ToShortDateString())
        bericht = bericht.Replace("<VertrekDatum>", reservering.Vertrekdatum.ToShortDateString())
        bericht = bericht.Replace("<Reserveringnummer>", reservering.Reserveringnummer.ToString())
        bericht = bericht.Replace("<Factuurnummer>", reservering.Factuurnummer.ToString())
        ' The "c" format uses the current culture's currency, and a missing amount prints as zero.
        bericht = bericht.Replace("<Totaalbedrag>", reservering.TotaalInclusiefBtw.GetValueOrDefault().ToString("c"))
        bericht = bericht.Replace("<OnlineBetaaldBedrag>", reservering.OnlineBetalenBedrag.GetValueOrDefault(0D).ToString("c"))

        Dim instellingOnline As InstellingenOnline = Garrofen.ReserveringsProgramma.Controllers.OnlineInstellingenBeheerController.InstanceGet.GetObservableObject
        ' The check-in id is appended directly to the configured portal URL. No separator is
        ' inserted, so the URL setting decides the shape of the link.
        Dim b2bSiteInfo As String = $"{instellingOnline.KlantportaalUrl}{reservering.OnlineCheckinId.ToString}"
        bericht = bericht.Replace("<KlantportaalUrl>", b2bSiteInfo)

        ' When OnlineBetaaldType is Nothing, the <OnlineBetaaldVia> tag is left in the text. Any
        ' value other than the three listed gets the bank-transfer text.
        If reservering.OnlineBetaaldType IsNot Nothing Then
            Select Case CType(reservering.OnlineBetaaldType, OnlineBetaalMogelijkheden)
                Case OnlineBetaalMogelijkheden.iDeal
                    bericht = bericht.Replace("<OnlineBetaaldVia>", "iDEAL")
                Case OnlineBetaalMogelijkheden.Bancontact
                    bericht = bericht.Replace("<OnlineBetaaldVia>", "Bancontact/Mister Cash")
                Case OnlineBetaalMogelijkheden.DirectEbanking
                    bericht = bericht.Replace("<OnlineBetaaldVia>", "DIRECTebanking")

                Case Else
                    bericht = bericht.Replace("<OnlineBetaaldVia>", "Overboeking")
            End Select
        End If

        Return bericht
    End Function
#Disable Warning BC42105 ' Functie roept eindigt niet bij mogelijk een waarde
    ''' <summary>
    ''' Template mail with an optional attachment and the letters menu. The body is rendered in
    ''' WebBrowser1 by LoadHtml, and sending goes through the controller with varBijlage and any
    ''' letters or files the user added.
    ''' </summary>
    Public Sub New(ByVal reservering As Reservering, ByVal reserveringplaceholder As ReserveringPlaceholder, ByVal bijlage As MemoryStream, ByVal template As String, ByVal maindrillController As IMandrillController, ByVal onderwerp As String, ByVal layoutId As Integer, ByVal bijlagenaam As String)
#Disable Warning BC42105 ' Functie roept eindigt niet bij mogelijk een waarde
        Me.New()

        Me.txtBericht.Visible = False
        Me.WebBrowser1.Visible = True

        Me._template = template
        Me._reserveringPlaceholder = reserveringplaceholder
        Me._mandrillController = maindrillController
        Me.varReservering = reservering

        Me.chkBcc.Checked = My.Settings.Bcc OrElse Garrofen.ReserveringsProgramma.Controllers.OnlineInstellingenBeheerController.InstanceGet.GetObservableObject.Bcc

        Dim lReserveringKlant As Klant = Garrofen.ReserveringsProgramma.Controllers.KlantLijstController.GetById(reservering.KlantID)
        Me.txtAan.Properties.Items.Add(lReserveringKlant.Email)
        If Not String.IsNullOrWhiteSpace(lReserveringKlant.Email2) Then
            Me.txtAan.Properties.Items.Add(lReserveringKlant.Email2)
        End If
        Dim lFactuurKlant As Klant
        If reservering.FactuurKlantID IsNot Nothing Then
            lFactuurKlant = Garrofen.ReserveringsProgramma.Controllers.KlantLijstController.GetById(reservering.FactuurKlantID)
            Me.txtAan.Properties.Items.Add(lFactuurKlant.Email)
            If Not String.IsNullOrWhiteSpace(lFactuurKlant.Email2) Then
                Me.txtAan.Properties.Items.Add(lFactuurKlant.Email2)
            End If
            Me.txtAan.EditValue = lFactuurKlant.Email
        Else
            Me.txtAan.EditValue = lReserveringKlant.Email
        End If

        ' Unlike the status-based name, this one uses the caller's bijlagenaam as prefix. Example:
        ' "Factuur" with reservation 1234 and no invoice number gives "Factuur 1234.pdf".
        Me.txtBijlage.EditValue = String.Format("{0} {1}.pdf", bijlagenaam, If(reservering.Factuurnummer, reservering.Reserveringnummer))
        ' A Nothing or zero-length stream hides the field and leaves varBijlage Nothing, so it is
        ' neither previewed nor attached.
        If Not bijlage Is Nothing AndAlso bijlage.Length > 0 Then
            bijlage.Position = 0
            Me.varBijlage = bijlage
        Else
            Me.txtBijlage.Visible = False
        End If
        Me.varIsHTML = True

        Me.FillBrieven(lReserveringKlant.Taal, layoutId)

        Me.txtOnderwerp.Text = Me.ReplaceTags(reservering, onderwerp, lReserveringKlant)

    End Sub
#Disable Warning BC42105 ' Functie roept eindigt niet bij mogelijk een waarde
    ''' <summary>
    ''' Rich-text reservation mail with an optional attachment and the letters menu. The body comes
    ''' from the caller's document server, and _control is set last, which makes sending use the
    ''' exporter path.
    ''' </summary>
    Public Sub New(ByVal reservering As Reservering, ByVal bijlage As MemoryStream, ByVal control As DevExpress.XtraRichEdit.RichEditDocumentServer, ByVal onderwerp As String, ByVal layoutId As Integer, bijlagenaam As String)
#Disable Warning BC42105 ' Functie roept eindigt niet bij mogelijk een waarde
        Me.New()
        Me.varReservering = reservering

        Me.chkBcc.Checked = My.Settings.Bcc OrElse Garrofen.ReserveringsProgramma.Controllers.OnlineInstellingenBeheerController.InstanceGet.GetObservableObject.Bcc

        Dim lReserveringKlant As Klant = Garrofen.ReserveringsProgramma.Controllers.KlantLijstController.GetById(reservering.KlantID)
        Me.txtAan.Properties.Items.Add(lReserveringKlant.Email)
        If Not String.IsNullOrWhiteSpace(lReserveringKlant.Email2) Then
            Me.txtAan.Properties.Items.Add(lReserveringKlant.Email2)
        End If
        Dim lFactuurKlant As Klant
        If reservering.FactuurKlantID IsNot Nothing Then
            lFactuurKlant = Garrofen.ReserveringsProgramma.Controllers.KlantLijstController.GetById(reservering.FactuurKlantID)
            Me.txtAan.Properties.Items.Add(lFactuurKlant.Email)
            If Not String.IsNullOrWhiteSpace(lFactuurKlant.Email2) Then
                Me.txtAan.Properties.Items.Add(lFactuurKlant.Email2)
            End If
            Me.txtAan.EditValue = lFactuurKlant.Email
        Else
            Me.txtAan.EditValue = lReserveringKlant.Email
        End If

        Me.txtBijlage.EditValue = String.Format("{0} {1}.pdf", bijlagenaam, If(reservering.Factuurnummer, reservering.Reserveringnummer))
        If Not bijlage Is Nothing AndAlso bijlage.Length > 0 Then
            bijlage.Position = 0
            Me.varBijlage = bijlage
        Else
            Me.txtBijlage.Visible = False
        End If

        Me.varIsHTML = False

        Me.FillBrieven(lReserveringKlant.Taal, layoutId)
        Me.txtBericht.RtfText = control.RtfText

        Me.txtOnderwerp.Text = Me.ReplaceTags(reservering, onderwerp, lReserveringKlant)

        Me._control = control
    End Sub

    ''' <summary>
    ''' The clicked menu item's Tag holds the LayoutBrief stored in FillBrieven.
    ''' </summary>
    Private Sub AddClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        Dim mnu As DevExpress.XtraBars.BarButtonItem = e.Item
        Me.AddBrief(mnu.Tag)
    End Sub
    ''' <summary>
    ''' Re-reads the layout, takes the translation in _taal, mail-merges it with varReservering and
    ''' exports it to a PDF stream. The stream is shown as a new removable link. A missing
    ''' translation only shows a message, and any other failure is caught with a retry message.
    ''' </summary>
    Private Sub AddBrief(ByVal mvrLayout As LayoutBrief)
        Try
            Dim briefTaal = LayoutBriefBeheerController.ReadLayoutBrief(mvrLayout.ID).LayoutBriefTalen.FirstOrDefault(Function(layoutbrieftaal As LayoutBriefTaal) layoutbrieftaal.TaalID = Me._taal)
            If briefTaal Is Nothing Then
                DevExpress.XtraEditors.XtraMessageBox.Show(Me, "Er is geen brief beschikbaar voor de taal van deze gast.")
                Return
            End If
            Using frm As BriefReserveringDesigner = New BriefReserveringDesigner(BriefType.Reservering, briefTaal.Brief)
                frm.ReserveringMailMergeBindingSource.DataSource = New ReserveringMailMerge(varReservering, varReservering.Memo)

                ' A temporary server does the merge with merged data visible and Dutch number
                ' separators: comma for decimals, dot for thousands. Its RTF is copied into the
                ' designer's editor, which is the one exported.
                Using rtf As New DevExpress.XtraRichEdit.RichEditDocumentServer()
                    rtf.RtfText = briefTaal.Brief
                    rtf.Options.MailMerge.DataSource = frm.ReserveringMailMergeBindingSource
                    rtf.Options.MailMerge.ViewMergedData = True
                    rtf.Options.MailMerge.CustomSeparators.MaskDecimalSeparator = ","
                    rtf.Options.MailMerge.CustomSeparators.MaskGroupSeparator = "."
                    frm.RichEditControl1.RtfText = rtf.RtfText
                End Using

                ' This stream is owned by the link's Tag until OpenExtraBijlage disposes it on
                ' removal. ExportToPdf leaves Position at the end, so readers rewind first.
                Dim ms As New MemoryStream
                frm.RichEditControl1.ExportToPdf(ms)
                Dim link As DevExpress.XtraEditors.HyperLinkEdit = New DevExpress.XtraEditors.HyperLinkEdit
                link.Text = mvrLayout.Naam & ".pdf"
                link.Properties.Image = My.Resources.pdficon_small_1_
                link.Properties.ButtonsStyle = DevExpress.XtraEditors.Controls.BorderStyles.UltraFlat
                link.Properties.ReadOnly = True
                link.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
                ' The new link takes the spot where the body currently starts, and the lines below
                ' shift the body down one row. Example: txtBijlage.Height 20 and body top 100 put
                ' the link at 100, move the body to 125 and make it 25 shorter.
                link.Top = Me.txtBericht.Top
                link.Left = Me.txtBijlage.Left
                link.Width = Me.txtBijlage.Width
                link.Tag = ms
                link.Visible = True

                Me._image = DevExpress.Utils.Svg.SvgImageExtension.Render(My.Resources.svgImages.delete, New Size(16, 16), Nothing, DevExpress.Utils.DefaultBoolean.Default, DevExpress.Utils.DefaultBoolean.Default)
                ' The caption "Verwijderen" is what OpenExtraBijlage checks to tell removal from
                ' opening, so both must change together.
                link.Properties.Buttons.Add(New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "Verwijderen", 20, True, True, False, DevExpress.Utils.HorzAlignment.Center, Me._image))

                ' One handler serves both events. It tells them apart by the type of the event
                ' args.
                AddHandler link.ButtonClick, AddressOf OpenExtraBijlage
                AddHandler link.OpenLink, AddressOf OpenExtraBijlage
                Me.Controls.Add(link)

                varExtraBijlagen.Add(link)

                Me.txtBericht.Top += Me.txtBijlage.Height + 5
                Me.txtBericht.Height -= Me.txtBijlage.Height + 5
                Me.WebBrowser1.Top += Me.txtBijlage.Height + 5
                Me.WebBrowser1.Height -= Me.txtBijlage.Height + 5
            End Using

        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(Me, "Fout opgetreden bij het toevoegen van de brief, probeer het nogmaals.")
        End Try
    End Sub

    ''' <summary>
    ''' Stores the language for AddBrief and rebuilds the letters menu. Every layout whose Type is
    ''' not 1 gets a menu item. Layouts whose comma-separated MeesturenBijLayoutIDs contains
    ''' layoutId are also attached at once. Example: " 3, 7" with layoutId 7 matches after Trim. A
    ''' layoutId of 0 or less, or a Nothing list, attaches nothing.
    ''' </summary>
    Private Sub FillBrieven(ByVal taal As Integer, ByVal layoutId As Integer)
        Me._taal = taal

        ' Walks backwards so the indices stay valid while removing each item from the bar manager
        ' shrinks ItemLinks.
        For i = Me.mnuBrieven.ItemLinks.Count - 1 To 0 Step -1
            Me.mnuBrieven.Manager.Items.Remove(Me.mnuBrieven.ItemLinks(i).Item)
        Next

        For Each layout As LayoutBrief In LayoutBriefLijstController.InstanceGet.FetchAll
            If layout.Type <> 1 Then
                If layoutId > 0 AndAlso layout.MeesturenBijLayoutIDs?.Split(","c).Any(Function(l) l.Trim() = layoutId.ToString()) Then
                    Me.AddBrief(layout)
                End If
                Dim bb As DevExpress.XtraBars.BarButtonItem = New DevExpress.XtraBars.BarButtonItem(Me.mnuBrieven.Manager, layout.Naam)
                bb.Tag = layout
                AddHandler bb.ItemClick, AddressOf AddClick
                Me.mnuBrieven.AddItem(bb)
            End If
        Next

        ' The last entry always offers a loose file from disk.
        Dim bijlage As DevExpress.XtraBars.BarButtonItem = New DevExpress.XtraBars.BarButtonItem(Me.mnuBrieven.Manager, My.Resources.UIStrings.LosseBijlageToevoegen)
        AddHandler bijlage.ItemClick, AddressOf BijlageToevoegen
        Me.mnuBrieven.AddItem(bijlage)
    End Sub

    ''' <summary>
    ''' Copies the chosen file into memory and shows it as a removable link laid out like
    ''' AddBrief's. Cancelling the dialog changes nothing.
    ''' </summary>
    Private Sub BijlageToevoegen(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        Using frm As New OpenFileDialog
            If frm.ShowDialog() = DialogResult.OK Then
                Dim link As DevExpress.XtraEditors.HyperLinkEdit = New DevExpress.XtraEditors.HyperLinkEdit
                link.Text = Path.GetFileName(frm.FileName)

                Me._paperclipImage = DevExpress.Utils.Svg.SvgImageExtension.Render(My.Resources.svgImages.paperclip_svg, New Size(16, 16), Nothing, DevExpress.Utils.DefaultBoolean.Default, DevExpress.Utils.DefaultBoolean.Default)
                link.Properties.Image = Me._paperclipImage
                link.Properties.ButtonsStyle = DevExpress.XtraEditors.Controls.BorderStyles.UltraFlat
                link.Properties.ReadOnly = True
                link.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
                link.Top = Me.txtBericht.Top
                link.Left = Me.txtBijlage.Left
                link.Width = Me.txtBijlage.Width

                Dim ms As New MemoryStream
                ' CopyTo leaves Position at the end. The send loop and the opener rewind before
                ' reading.
                frm.OpenFile.CopyTo(ms)
                link.Tag = ms
                link.Visible = True

                Me._image1 = DevExpress.Utils.Svg.SvgImageExtension.Render(My.Resources.svgImages.delete, New Size(16, 16), Nothing, DevExpress.Utils.DefaultBoolean.Default, DevExpress.Utils.DefaultBoolean.Default)
                link.Properties.Buttons.Add(New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "Verwijderen", 20, True, True, False, DevExpress.Utils.HorzAlignment.Center, Me._image1))

                AddHandler link.ButtonClick, AddressOf OpenExtraBijlage
                AddHandler link.OpenLink, AddressOf OpenExtraBijlage
                Me.Controls.Add(link)

                varExtraBijlagen.Add(link)

                Me.txtBericht.Top += Me.txtBijlage.Height + 5
                Me.txtBericht.Height -= Me.txtBijlage.Height + 5
                Me.WebBrowser1.Top += Me.txtBijlage.Height + 5
                Me.WebBrowser1.Height -= Me.txtBijlage.Height + 5
            End If
        End Using
    End Sub


    ''' <summary>
    ''' Sends through the template controller when one was injected, otherwise builds a MailMessage.
    ''' Either way a success closes the dialog with OK. Any exception is reported to Raygun and
    ''' shown, and the dialog stays open with its content.
    ''' </summary>
    Private Sub btnVersturen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVersturen.Click
        Try
            Dim instellingOnline As InstellingenOnline = Garrofen.ReserveringsProgramma.Controllers.OnlineInstellingenBeheerController.InstanceGet.GetObservableObject

            Dim oldCursor As Cursor = Cursor.Current
            Try
                ' The Finally restores the cursor on every exit, including the early Return and
                ' exceptions.
                Cursor.Current = Cursors.WaitCursor
                If Me._mandrillController IsNot Nothing Then
                    ' On this path Bcc is the configured sender address or an empty string, not a
                    ' MailAddress.
                    Dim bcc As String = String.Empty
                    If chkBcc.Checked Then
                        bcc = instellingOnline.EmailAdres
                    End If
                    Dim listOfAttachments = New List(Of Attachment)
                    If Me.varBijlage Is Nothing = False Then

                        ' Every attachment, including loose files, is labelled application/pdf,
                        ' and the name comes from the field text.
                        Dim a As Attachment = New Attachment(Me.varBijlage, Me.txtBijlage.EditValue, "application/pdf")
                        listOfAttachments.Add(a)
                    End If
                    For Each link As HyperLinkEdit In Me.varExtraBijlagen
                        Dim ms As MemoryStream = CType(link.Tag, MemoryStream)
                        ' ExportToPdf and CopyTo leave these streams at their end. Without the
                        ' rewind the attachment would read no bytes.
                        ms.Position = 0
                        Dim a As Attachment = New Attachment(ms, link.EditValue, "application/pdf")
                        listOfAttachments.Add(a)
                    Next

                    Me._mandrillController.Send(Me._template, Me.txtOnderwerp.Text, Me._reserveringPlaceholder, Me.txtAan.EditValue, Me.txtCC.Text, bcc, listOfAttachments)
                    Me.DialogResult = DialogResult.OK
                    Me.Close()
                    Return
                Else
                    Using m As New MailMessage()
                        ' When both settings are on, From is a fixed no-reply address with the
                        ' configured display name, and replies go to the configured address.
                        ' Otherwise the configured address is the sender.
                        If instellingOnline.InNameOf AndAlso instellingOnline.UseGarrofenSmtp Then
                            m.From = New System.Net.Mail.MailAddress("noreply@mailer.example", instellingOnline.EmailNaam)
                            m.ReplyToList.Add(New System.Net.Mail.MailAddress(instellingOnline.EmailAdres, instellingOnline.EmailNaam))
                        Else
                            m.From = New System.Net.Mail.MailAddress(instellingOnline.EmailAdres, instellingOnline.EmailNaam)
                        End If
                        m.Subject = Me.txtOnderwerp.EditValue
                        ' Only the one selected address is used as To. CC takes a single address,
                        ' and an invalid one makes MailAddress throw, which the outer Catch shows
                        ' to the user.
                        m.To.Add(CStr(Me.txtAan.EditValue))
                        If Not Me.txtCC.Text.IsNullOrEmptyOrWhiteSpace Then
                            m.CC.Add(New MailAddress(Me.txtCC.Text))
                        End If
                        If Me.chkBcc.Checked Then
                            m.Bcc.Add(New System.Net.Mail.MailAddress(instellingOnline.EmailAdres, instellingOnline.EmailNaam))
                        End If

                        If Me._control IsNot Nothing Then
                            ' The caller's document server is overwritten with the edited text
                            ' before the exporter builds the body from it.
                            Me._control.RtfText = Me.txtBericht.RtfText
                            Using rtfexporter As New RichEditMailMessageExporter(Me._control, m)
                                rtfexporter.Export()
                            End Using
                        Else
                            m.IsBodyHtml = Me.varIsHTML
                            If Me.varIsHTML Then
                                ' The plain view is added before the HTML view. Under
                                ' multipart/alternative, clients prefer the last part they can
                                ' show, so HTML wins where it is supported.
                                Dim htmlView = AlternateView.CreateAlternateViewFromString(Me.txtBericht.HtmlText, Nothing, System.Net.Mime.MediaTypeNames.Text.Html)
                                Dim plainView = AlternateView.CreateAlternateViewFromString(Me.txtBericht.Text, Nothing, System.Net.Mime.MediaTypeNames.Text.Plain)

                                m.AlternateViews.Add(plainView)
                                m.AlternateViews.Add(htmlView)
                            Else
                                m.Body = Me.txtBericht.Text
                            End If
                        End If

                        If varBijlage Is Nothing = False Then
                            Dim a As Attachment = New Attachment(Me.varBijlage, Me.txtBijlage.EditValue, "application/pdf")
                            m.Attachments.Add(a)
                        End If

                        For Each link As HyperLinkEdit In Me.varExtraBijlagen
                            Dim ms As MemoryStream = CType(link.Tag, MemoryStream)
                            ms.Position = 0
                            Dim a As Attachment = New Attachment(ms, link.EditValue, "application/pdf")
                            m.Attachments.Add(a)
                        Next

                        MailController.Send(m)
                    End Using

                End If
            Finally
                Cursor.Current = oldCursor
            End Try
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Catch ex As System.Exception
            ' Catches failures from either send path and from building addresses. Because the form
            ' is not closed, the user can correct and retry.
            RayGun.SendException(ex)
            DevExpress.XtraEditors.XtraMessageBox.Show(Me, ex.Message, My.Resources.UIStrings.FoutBijHetVersturenVanDeEMail, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' User1 is used for valid addresses, so those show a check mark instead of an error icon.
    ''' </summary>
    Private Sub DxErrorProvider1_GetErrorIcon(ByVal e As DevExpress.XtraEditors.DXErrorProvider.GetErrorIconEventArgs) Handles DxErrorProvider1.GetErrorIcon
        If e.ErrorType = ErrorType.User1 Then
            e.ErrorIcon = My.Resources.Resources.check2
        End If
    End Sub

    ''' <summary>
    ''' Display-only check. Empty clears the mark, a valid address gets the User1 check and anything
    ''' else a critical icon. Sending does not look at this state.
    ''' </summary>
    Private Sub txtAan_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAan.EditValueChanged
        If String.IsNullOrEmpty(Me.txtAan.Text) Then
            DxErrorProvider1.SetError(CType(sender, Windows.Forms.Control), "", ErrorType.None)
        ElseIf Me.txtAan.Text.IsEmail Then
            DxErrorProvider1.SetError(CType(sender, Windows.Forms.Control), My.Resources.UIStrings.GeldigEmailAdres, ErrorType.User1)
        Else
            DxErrorProvider1.SetError(CType(sender, Windows.Forms.Control), My.Resources.UIStrings.OngeldigEMailAdres, ErrorType.Critical)
        End If
    End Sub
    Private Sub txtCC_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCC.EditValueChanged
        If String.IsNullOrEmpty(Me.txtCC.Text) Then
            DxErrorProvider1.SetError(CType(sender, Windows.Forms.Control), "", ErrorType.None)
        ElseIf Me.txtCC.Text.IsEmail Then
            DxErrorProvider1.SetError(CType(sender, Windows.Forms.Control), My.Resources.UIStrings.GeldigEmailAdres, ErrorType.User1)
        Else
            DxErrorProvider1.SetError(CType(sender, Windows.Forms.Control), My.Resources.UIStrings.OngeldigEMailAdres, ErrorType.Critical)
        End If
    End Sub


    ''' <summary>
    ''' Shared handler for a link's button and its link click. A ButtonPressedEventArgs whose
    ''' caption equals "Verwijderen" removes the attachment; that comparison is case-insensitive
    ''' under Option Compare Text. Every other case opens it: PDFs in frmPdf, other files through a
    ''' temporary copy. Errors show a message.
    ''' </summary>
    Private Sub OpenExtraBijlage(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim h As HyperLinkEdit = CType(sender, HyperLinkEdit)

            If TypeOf e Is DevExpress.XtraEditors.Controls.ButtonPressedEventArgs AndAlso CType(e, DevExpress.XtraEditors.Controls.ButtonPressedEventArgs).Button.Caption = "Verwijderen" Then
                ' Removal takes the link out of the form and the list, unhooks both handlers, then
                ' disposes the stream and the control. The send loop therefore never sees it.
                Me.Controls.Remove(h)
                varExtraBijlagen.Remove(h)

                RemoveHandler h.ButtonClick, AddressOf OpenExtraBijlage
                RemoveHandler h.OpenLink, AddressOf OpenExtraBijlage

                CType(h.Tag, MemoryStream).Dispose()
                h.Tag = Nothing
                h.Dispose()
                h = Nothing

                ' Restacks the remaining links from one row below txtBijlage. The body and browser
                ' start at the next free row and grow back by one row. Example: txtBijlage at top
                ' 40, height 20, with two links of height 20 left gives links at 65 and 90 and a
                ' body at 115.
                Dim t As Integer = Me.txtBijlage.Top + Me.txtBijlage.Height + 5
                For Each link As HyperLinkEdit In varExtraBijlagen
                    link.Top = t
                    t += link.Height + 5
                Next
                Me.txtBericht.Top = t
                Me.txtBericht.Height += Me.txtBijlage.Height + 5
                Me.WebBrowser1.Top = t
                Me.WebBrowser1.Height += Me.txtBijlage.Height + 5
            Else
                Dim ms As MemoryStream = CType(h.Tag, MemoryStream)
                ms.Position = 0
                ' String.EndsWith is case-sensitive here, so a name ending in ".PDF" takes the
                ' temp-file path.
                If h.Text.EndsWith(".pdf") Then

                    Using frm As New frmPdf(CType(h.Tag, System.IO.MemoryStream))
                        frm.StartPosition = FormStartPosition.CenterParent
                        If SystemInformation.TerminalServerSession = True Then
                            frm.WindowState = FormWindowState.Maximized
                        End If
                        frm.ShowDialog(Me)
                        ' Rewinds after the preview so a later send or a second preview reads the
                        ' whole stream.
                        CType(h.Tag, System.IO.MemoryStream).Position = 0
                    End Using

                Else
                    ' GetTempFileName creates a .tmp file, and swapping ".tmp" for the link's
                    ' extension gives a second path. That path is written and opened with the
                    ' associated program.
                    Dim pad As String = My.Computer.FileSystem.GetTempFileName().Replace(".tmp", System.IO.Path.GetExtension(h.Text))
                    File.WriteAllBytes(pad, CType(h.Tag, MemoryStream).ToArray())
                    Process.Start(pad)
                End If
            End If
            ' Marks OpenLink as handled so the editor does not also try to open the link text
            ' itself.
            If TypeOf e Is DevExpress.XtraEditors.Controls.OpenLinkEventArgs Then
                CType(e, DevExpress.XtraEditors.Controls.OpenLinkEventArgs).Handled = True
            End If
        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(Me, My.Resources.UIStrings.NietGeluktOmDeBijlageTeOpenen, My.Resources.UIStrings.FoutBijOpenen, MessageBoxButtons.OK, MessageBoxIcon.Information)

        End Try
    End Sub


    ''' <summary>
    ''' Previews the main attachment. When varBijlage is Nothing, the Position access throws and the
    ''' Catch shows the could-not-open message.
    ''' </summary>
    Private Sub txtBijlage_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBijlage.ButtonClick
        Try
            Me.varBijlage.Position = 0
            Using frm As New frmPdf(Me.varBijlage)
                frm.StartPosition = FormStartPosition.CenterParent
                If SystemInformation.TerminalServerSession = True Then
                    frm.WindowState = FormWindowState.Maximized
                End If
                frm.ShowDialog(Me)
                ' Rewinds after the preview so sending attaches the full PDF.
                Me.varBijlage.Position = 0
            End Using
        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(Me, My.Resources.UIStrings.NietGeluktOmDeBijlageTeOpenen, My.Resources.UIStrings.FoutBijOpenen, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub txtBijlage_OpenLink(ByVal sender As System.Object, ByVal e As DevExpress.XtraEditors.Controls.OpenLinkEventArgs) Handles txtBijlage.OpenLink
        Try
            Me.varBijlage.Position = 0
            Using frm As New frmPdf(Me.varBijlage)
                frm.StartPosition = FormStartPosition.CenterParent
                If SystemInformation.TerminalServerSession = True Then
                    frm.WindowState = FormWindowState.Maximized
                End If
                frm.ShowDialog(Me)
                Me.varBijlage.Position = 0
            End Using
            ' Handled stops the default link handling after the preview closes.
            e.Handled = True
        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(Me, My.Resources.UIStrings.NietGeluktOmDeBijlageTeOpenen, My.Resources.UIStrings.FoutBijOpenen, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Stores the choice in the per-user setting that the constructors read when they decide the
    ''' initial Bcc state.
    ''' </summary>
    Private Sub chkBcc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBcc.CheckedChanged
        My.Settings.Bcc = Me.chkBcc.Checked
    End Sub

    ''' <summary>
    ''' Runs after the constructor, so these resource captions replace whatever the designer set.
    ''' </summary>
    Private Sub frmMailMessage_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Me.btnVersturen.Text = My.Resources.UIStrings.Versturen
        Me.LabelControl1.Text = My.Resources.UIStrings.Aan
        Me.lblBijlage.Text = My.Resources.UIStrings.Bijlage
        Me.LabelControl4.Text = My.Resources.UIStrings.Onderwerp_s
        Me.chkBcc.Properties.Caption = My.Resources.UIStrings.BccNaarUzelf
        Me.Text = My.Resources.UIStrings.MailVersturen

        Me.btnBrieven.Text = My.Resources.UIStrings.BijlageToevoegen1
    End Sub

    Private Sub frmMailMessage_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Shown
        LoadHtml()
    End Sub

    ''' <summary>
    ''' Renders only when WebBrowser1 is visible, which the template constructors set together with
    ''' _mandrillController. After Await, execution returns to the UI thread, so DocumentText is set
    ''' there.
    ''' </summary>
    Private Async Sub LoadHtml()
        If Me.WebBrowser1.Visible = True Then
            Me.WebBrowser1.DocumentText = Await Me._mandrillController.RenderTemplate(Me._template, Me._reserveringPlaceholder)
        End If
    End Sub
End Class
