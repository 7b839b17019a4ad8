' A WinForms user control for editing one customer record. It localizes its captions when built,
' registers with the language, country, settings and reservation-list controllers and with its own
' KlantBeheerController, then fills the language and country combos. Clicks in the letters
' sub-menu go to briefItemClick, which merges the current customer into the chosen letter template
' and then prints, previews, mails or saves it. Option Compare Text makes string comparisons,
' including the Select Case on menu captions, case-insensitive.
Option Compare Text

Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraLayout
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraBars
Imports DevExpress.Utils.Serializing
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Data.Models
Imports Garrofen.Business.Interfaces.Helpers
Imports System.Drawing

Imports Garrofen.Dto.Resources
Imports Garrofen.Business.Interfaces.Models.Reports
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraPrinting.Preview
Imports Garrofen.Data

Partial Public Class usrKlantEditor
    Inherits System.Windows.Forms.UserControl

    Implements Garrofen.ReserveringsProgramma.IObserver(Of Garrofen.Data.Models.Klant, ViewUpdateArgs)
    Implements Garrofen.ReserveringsProgramma.IObserver(Of List(Of Garrofen.Data.Models.Taal), ViewUpdateArgs)
    Implements Garrofen.ReserveringsProgramma.IObserver(Of List(Of Garrofen.Data.Models.Land), ViewUpdateArgs)
    Implements Garrofen.ReserveringsProgramma.IObserver(Of Garrofen.Data.Models.Instelling, ViewUpdateArgs)
    Implements Garrofen.ReserveringsProgramma.IObserver(Of List(Of ReserveringLijstItem), ViewUpdateArgs)

    ''' <summary>
    ''' Set by the public constructor, which also registers this control as its observer; the letter
    ''' handler reads the current customer from it.
    ''' </summary>
    Private WithEvents varController As KlantBeheerController
    ''' <summary>
    ''' The setter only swaps the reference and does not call AddObserver as the constructor does.
    ''' </summary>
    Public Property Controller() As KlantBeheerController
        Get
            Return varController
        End Get
        Set(value As KlantBeheerController)
            varController = value
        End Set
    End Property

    ''' <summary>
    ''' Private, so it runs only through Me.New in the public constructor and never without a
    ''' controller.
    ''' </summary>
    Private Sub New()

        Try

            ' The flag stays raised while the designer builds the controls and captions are
            ' assigned; the Finally lowers it even if a resource lookup throws.
            varInViewupdate = True

            InitializeComponent()

            Me.GroupControl1.Text = My.Resources.UIStrings.EigenaarGegevens


            Me.LabelControl17.Text = My.Resources.UIStrings.KortingEigenGebruik
            Me.LabelControl6.Text = My.Resources.UIStrings.DagenEigenGebruik
            Me.lblProvisie.Text = My.Resources.UIStrings.Provisie
            Me.lblWachtwoord.Text = My.Resources.UIStrings.WachtwoordOnline
            Me.tabHistory.Text = My.Resources.UIStrings.Historie
            Me.tabMemo2.Text = My.Resources.UIStrings.Memo
            Me.GroupControl4.Text = My.Resources.UIStrings.Overige
            Me.LabelControl16.Text = My.Resources.UIStrings.BtwNummer
            Me.LabelControl5.Text = My.Resources.UIStrings.BIC
            Me.LabelControl4.Text = My.Resources.UIStrings.IBAN
            Me.LabelControl15.Text = My.Resources.UIStrings.Rekeningnummer
            Me.LabelControl14.Text = My.Resources.UIStrings.Rekeninghouder
            Me.GroupControl3.Text = My.Resources.UIStrings.ContactGegevens
            ' The second email label reuses the Email text with " 2:" appended rather than having
            ' its own resource.
            Me.LabelControl18.Text = $"{My.Resources.UIStrings.Email} 2:"
            Me.LabelControl13.Text = My.Resources.UIStrings.Email
            Me.LabelControl11.Text = My.Resources.UIStrings.Mobiel
            Me.LabelControl10.Text = My.Resources.UIStrings.Telefoon

            Me.gpPersoonsgegevens.Text = My.Resources.UIStrings.PersoonsgegevensKlant
            Me.lblTaal.Text = My.Resources.UIStrings.Taal

            Me.LabelControl9.Text = My.Resources.UIStrings.Land
            Me.LabelControl8.Text = ResourceStrings.City
            Me.LabelControl7.Text = My.Resources.UIStrings.Postcode
            Me.LabelControl2.Text = My.Resources.UIStrings.Adres
            Me.LabelControl1.Text = My.Resources.UIStrings.Klantnummer

            Me.LabelControl19.Text = ResourceStrings.Name
            Me.txtAanhef.Properties.NullValuePrompt = ResourceStrings.Title
            Me.txtVoornaam.Properties.NullValuePrompt = ResourceStrings.FirstName
            Me.txtTussenvoegsel.Properties.NullValuePrompt = ResourceStrings.Insertion
            Me.txtAchternaam.Properties.NullValuePrompt = ResourceStrings.LastName

            Me.LabelControl3.Text = ResourceStrings.FullName
            Me.LabelControl12.Text = ResourceStrings.CompanyName

            ' LabelControl7 was already set above; this later assignment is the one that remains,
            ' as with LabelControl2 further down.
            Me.LabelControl7.Text = ResourceStrings.PostcodeLabel
            Me.txtPostcode.Properties.NullValuePrompt = ResourceStrings.EditCountryToEditZip

            Me.LayoutControlItem41.Text = ResourceStrings.StreetAndNumber
            Me.txtStraat.Properties.NullValuePrompt = ResourceStrings.Street
            Me.txtHuisnummer.Properties.NullValuePrompt = ResourceStrings.Number
            Me.txtHuisnummerToevoeging.Properties.NullValuePrompt = ResourceStrings.Addition

            Me.LabelControl2.Text = ResourceStrings.AdresLabel
            Me.LayoutControlItem2.Text = ResourceStrings.SecondAdress

            Me.chkOmzetTonen.Text = ResourceStrings.ShowTurnoverInOwnersModule

            Me.tabAccommodaties.Text = ResourceStrings.Accommodaties

            Me.LayoutControlGroup10.Text = ResourceStrings.Attachments

            Me.chkMailen.Text = ResourceStrings.Mail
            Me.chkpersoonsgegevens.Text = ResourceStrings.OwnerRequiresPersonalData

        Finally
            varInViewupdate = False
        End Try

    End Sub

    ''' <summary>
    ''' Runs the private constructor first so the controls exist before the combos are filled and
    ''' the tab index is restored.
    ''' </summary>
    Public Sub New(ByVal controller As KlantBeheerController, ByVal brievenButton As BarSubItem)

        Me.New()


        ' Kept so ClearBrieven can later strip the letter items from this shared menu.
        btnBrieven = brievenButton

        ' Each singleton reaches this control through the matching IObserver overload declared on
        ' the class.
        TaalLijstController.InstanceGet.AddObserver(Me)
        LandLijstController.InstanceGet.AddObserver(Me)
        InstellingenBeheerController.InstanceGet.AddObserver(Me)
        ReserveringLijstController.InstanceGet.AddObserver(Me)

        varController = controller
        varController.AddObserver(Me) 'mij toevoegen aan de notifylijst van de controller
        ' The combos are filled once from each controller's FetchAll at construction.
        FillComboTalen(TaalLijstController.InstanceGet.FetchAll)
        FillComboLanden(LandLijstController.InstanceGet.FetchAll)


        ' A negative stored index is skipped, leaving the designer's default tab selected.
        If My.Settings.LastKltTab >= 0 Then
            tabMemo.SelectedTabPageIndex = My.Settings.LastKltTab
        End If

    End Sub

    ''' <summary>
    ''' Handles a click on a letter item. The item's Tag carries the LayoutBrief and its Caption
    ''' picks the action; all objects used here are disposed when the handler exits.
    ''' </summary>
    Private Sub briefItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)

        Dim BarItem As BarButtonItem = CType(e.Item, BarButtonItem)

        Using controller As New LayoutBriefBeheerController

            ' Fetches the template text in the customer's own language, so the same menu item can
            ' yield differently worded letters.
            Dim TaalBrief As LayoutBriefTaal = controller.GetForPrint(DirectCast(BarItem.Tag, LayoutBrief).ID, varController.Klant.Taal)

            Using designer = New BriefReserveringDesigner(briefType.Reservering, TaalBrief.Brief)
                ' Customer fields for the mail-merge placeholders come from
                ' KlantPlaceholderHelper, not from the customer object directly.
                designer.KlantMailMergeBindingSource.DataSource = KlantPlaceholderHelper.LoadKlant(varController.Klant)

                ' Comma as decimal and dot as group separator, so a merged amount of one thousand
                ' two hundred and a half reads 1.234,50.
                designer.RichEditControl1.Options.MailMerge.ViewMergedData = True
                designer.RichEditControl1.Options.MailMerge.CustomSeparators.MaskDecimalSeparator = ","
                designer.RichEditControl1.Options.MailMerge.CustomSeparators.MaskGroupSeparator = "."

                ' The template is loaded into a document server with the same merge settings, and
                ' its RtfText is copied into the designer's editor. Print, preview and save act on
                ' that editor, while the mail dialog receives the server document itself.
                Using RTFDocument As New DevExpress.XtraRichEdit.RichEditDocumentServer
                    RTFDocument.RtfText = TaalBrief.Brief
                    RTFDocument.Options.MailMerge.DataSource = designer.KlantMailMergeBindingSource
                    RTFDocument.Options.MailMerge.ViewMergedData = True
                    RTFDocument.Options.MailMerge.CustomSeparators.MaskDecimalSeparator = ","
                    RTFDocument.Options.MailMerge.CustomSeparators.MaskGroupSeparator = "."
                    designer.RichEditControl1.RtfText = RTFDocument.RtfText

                    ' Captions are compared with the localized strings held in the STR_ fields; a
                    ' caption matching none of these cases does nothing.
                    Select Case BarItem.Caption
                        Case STR_Afdrukken

                            designer.RichEditControl1.ShowPrintDialog()

                        Case STR_Afdrukvoorbeeld

                            ' The editor is wrapped in a PrintableComponentLink, and the document
                            ' is generated before the preview form is given its printing system.
                            Using ps As PrintingSystem = New PrintingSystem()

                                Using link As PrintableComponentLink = New PrintableComponentLink(ps)

                                    link.Component = designer.RichEditControl1
                                    link.CreateDocument()

                                    Using frm As PrintPreviewRibbonFormEx = New PrintPreviewRibbonFormEx()

                                        frm.PrintingSystem = link.PrintingSystem

                                        '' Standard code.
                                        CType(frm, PrintPreviewRibbonFormEx).RibbonControl.ToolbarLocation =
    DevExpress.XtraBars.Ribbon.RibbonQuickAccessToolbarLocation.Hidden

                                        '' This line sets a blank 32x32 image on the application menu button
                                        CType(frm, PrintPreviewRibbonFormEx).RibbonControl.ApplicationIcon = New Bitmap(32, 32)

                                        '' The following line hides the default Document group on the ribbon page.
                                        Dim docGroup As DevExpress.XtraBars.Ribbon.RibbonPageGroup =
        CType(frm, PrintPreviewRibbonFormEx).RibbonControl.Pages(0).Groups.GetGroupByName("Document")
                                        ' Looked up by name, so hiding the group is skipped if the
                                        ' ribbon has no group called "Document".
                                        If docGroup IsNot Nothing Then
                                            docGroup.Visible = False
                                        End If


                                        frm.AllowFormGlass = DevExpress.Utils.DefaultBoolean.False

                                        Dim formenk As DevExpress.XtraPrinting.Preview.PrintPreviewRibbonFormExBase = DirectCast(frm, DevExpress.XtraPrinting.Preview.PrintPreviewRibbonFormExBase)

                                        ' Modal with this control as owner, so the using blocks
                                        ' dispose the form, link and printing system only after
                                        ' the preview closes.
                                        formenk.ShowDialog(Me)

                                    End Using
                                End Using
                            End Using

                        Case STR_Emailen

                            ' The subject comes from the language-specific template, and the
                            ' dialog is centred on its parent.
                            Using dialoog As New frmMailMessage(varController.Klant, RTFDocument)
                                dialoog.txtOnderwerp.Text = TaalBrief.Onderwerp
                                dialoog.StartPosition = FormStartPosition.CenterParent
                                dialoog.ShowDialog(Me)
                            End Using

                        Case STR_Opslaan
                            designer.RichEditControl1.SaveDocumentAs()
                    End Select

                End Using

            End Using

        End Using


    End Sub

    ''' <summary>
    ''' Maps a flag to bar visibility: True gives Always, False gives Never.
    ''' </summary>
    Private Function Visibility(ByVal visible As Boolean) As BarItemVisibility

        If visible Then

            Return BarItemVisibility.Always

        End If

        Return BarItemVisibility.Never

    End Function

    ''' <summary>
    ''' Walks the menu's links from last to first because removing an item from the bar manager also
    ''' drops its link and shifts the later indices. Every top-level entry is cast to BarSubItem,
    ''' and its children's click handlers are detached before it is removed.
    ''' </summary>
    Private Sub ClearBrieven()
        For i As Integer = btnBrieven.ItemLinks.Count - 1 To 0 Step -1
            For Each link As DevExpress.XtraBars.BarItemLink In CType(btnBrieven.ItemLinks(i).Item, DevExpress.XtraBars.BarSubItem).ItemLinks
                If Not link Is Nothing Then
                    RemoveHandler link.Item.ItemClick, AddressOf briefItemClick
                End If
            Next
            CType(btnBrieven, DevExpress.XtraBars.BarSubItem).Manager.Items.Remove(btnBrieven.ItemLinks(i).Item)
        Next
    End Sub

    ''' <summary>
    ''' Read from resources when the instance is created and matched against item captions in
    ''' briefItemClick, so menu items must carry exactly these texts.
    ''' </summary>
    Private ReadOnly STR_Afdrukken _
        As String = My.Resources.UIStrings.Afdrukken

    Private ReadOnly STR_Afdrukvoorbeeld _
        As String = My.Resources.UIStrings.Afdrukvoorbeeld

    Private ReadOnly STR_Emailen _
        As String = My.Resources.UIStrings.Emailen

    Private ReadOnly STR_EmailenAlsBijlage _
        As String = My.Resources.UIStrings.EmailenAlsBijlage

    Private ReadOnly STR_Opslaan _
        As String = My.Resources.UIStrings.Opslaan

    Private varIsReadOnly As Boolean = False

    Private _landTalen As New Dictionary(Of Integer, Integer)

End Class
