' Declares part of the main ribbon form: the screen controls, each held in a WithEvents field so
' Handles clauses can bind to its events, two WinForms timers, and a semaphore shared by all
' instances. FillNodeAndSetTag fills a report tree category with the analyses the rapport
' controller returns for one type, and ShowMode sets how the form is first shown.
Imports System.Data.Entity.Core
Imports System.Threading
Imports AtlLibAPI
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraEditors
Imports Garrofen.Business.Interfaces
Imports DevExpress.XtraLayout.Customization
Imports Garrofen.DataService
Imports Garrofen.ReserveringsProgramma.Controllers.Reporting
Imports Garrofen.ReserveringsProgramma.extensions
Imports System.Text.Json
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraDiagram
Imports Garrofen.ReserveringsProgramma.Controllers
Imports DevExpress.XtraBars
Imports DevExpress.XtraScheduler
Imports DevExpress.XtraSpreadsheet.Commands
Imports Garrofen.Business
Imports Garrofen.Data.Models
Imports Garrofen.Shared
Imports Garrofen.ReserveringsProgramma.Controllers.mining

Partial Public Class frmMain
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

#Region "Class Variables"

    Private WithEvents varAccommodaties As usrAccommodatie

    ''' <summary>
    ''' Shares its type with varAccommodaties; as a separate WithEvents field it gets its own
    ''' Handles clauses.
    ''' </summary>
    Private WithEvents varObjecten As usrAccommodatie
    Private WithEvents varArrangementen As usrArrangement
    Private WithEvents varReviews As usrReview
    Private WithEvents varRateplans As usrRateplan

    Private WithEvents varTaken As usrTaken
    Private WithEvents varVakanties As usrVakanties
    Private WithEvents varTouroperators As usrTouroperators
    Private WithEvents varBetaalwijzen As usrBetaalwijzes
    Private WithEvents varKlanten As usrKlant
    Private WithEvents varEigenaren As usrKlant
    Private WithEvents varKosten As usrKosten
    Private WithEvents varActies As usrActies
    Private WithEvents varGebruikers As usrGebruikers
    Private WithEvents varPrijzen As usrPrijzen
    Private WithEvents varKenmerken As usrKenmerks
    Private WithEvents varKenmerkenOjbecten As usrKenmerks
    Private WithEvents varLayoutBriefen As usrLayoutBriefs
    Private WithEvents varLayouts As usrReserveringLayouts
    Private WithEvents varDagRapportage As ursReserveringenDagRapportageMining
    Private WithEvents varKostenDagRapportage As ursKostenDagRapportageMining

    Private WithEvents varReserveringenAccommodatie As usrReservering
    ''' <summary>
    ''' Created with the form, but a WinForms timer raises Tick only once enabled or started.
    ''' </summary>
    Private WithEvents varUpdateCheck As New System.Windows.Forms.Timer
    Private WithEvents varDatabaseCheck As New System.Windows.Forms.Timer
    ''' <summary>
    ''' Initial and maximum count of 1, so at most one holder at a time, across every frmMain
    ''' instance since the field is Shared.
    ''' </summary>
    Private Shared semaphoreSlim As SemaphoreSlim = New SemaphoreSlim(1, 1)

#End Region

#Region "Analyses"

    ''' <summary>
    ''' Each child uses image index 3 for both normal and selected state and -1 for no state image.
    ''' </summary>
    Private Sub FillNodeAndSetTag(node As DevExpress.XtraTreeList.Nodes.TreeListNode, type As AnalyseType)
        node.Tag = type
        For Each item In _rapportController.GetAnalyses(type)
            Dim newChild = TreeReports.AppendNode(New Object() {item.Naam}, node.Id, 3, 3, -1)
            ' The parent carries an AnalyseType and each child its analysis item, so a node's Tag
            ' type tells category from entry.
            newChild.Tag = item
            ' Visibility is copied once here and is not kept in step with the parent afterwards.
            newChild.Visible = node.Visible
        Next
    End Sub

#End Region

    Protected Overrides ReadOnly Property ShowMode As FormShowMode
        Get
            ' The DevExpress form is shown only after its initialization completes.
            Return FormShowMode.AfterInitialization
        End Get
    End Property

End Class
