' Declares the designer-held state of a DevExpress XtraUserControl: a reference to an
' AnalyseBeheerController, many PivotGridField objects for reservation, invoice, customer,
' housekeeping and tour-operator values, toolbar items that include two date editors and a button
' named btnberekenen, and three private dictionaries of Land, Taal and Rateplan models keyed by
' Integer. The Imports let the other code in the class use those namespaces' types unqualified.
Imports Garrofen.Business.Interfaces
Imports Garrofen.Gateways.Interfaces
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.ReserveringsProgramma.Models
Imports Garrofen.Shared

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ursReserveringenMining
    Inherits DevExpress.XtraEditors.XtraUserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared without WithEvents, so no Handles clause can bind to this controller's events. It
    ''' is Nothing until code assigns it.
    ''' </summary>
    Private controller As Garrofen.ReserveringsProgramma.Controllers.AnalyseBeheerController
    ''' <summary>
    ''' WithEvents lets methods attach to these objects' events through Handles clauses. Assigning
    ''' another PivotGridField to such a field moves the Handles-bound handlers to the new object
    ''' and detaches them from the old one.
    ''' </summary>
    Friend WithEvents fieldTouroperatorProvisiePercentage As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldTouroperator As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldAankomstdatum3 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldFactuurDatum3 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldFactuurDatum2 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents BarButtonItem1 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarCheckItem1 As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents fieldHuurInclusiefVoorKorting As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldReserveringnummer As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldAantalHuisdieren As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldTouroperatorBtwPercentage As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldBetaaldatum As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldFactuurnummer As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldArrangement As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldEmail As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldFactuurEmail As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldFactuurKlantID As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldFactuurLand As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldFactuurPlaats As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldFactuurTaal As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldHousekeeping1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldHousekeeping2 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldHousekeeping21 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldHousekeeping3 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldHousekeeping4 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldHousekeeping5 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldHousekeepingText As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldHousekeepingText3 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldHousekeepingText2 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldHousekeepingText4 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldHousekeepingText5 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldKlantID As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldKlantType As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldLand As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldPlaats As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldAankomstdatumDag As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents Factuurdatum As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldAantalGastNachten As DevExpress.XtraPivotGrid.PivotGridField
    ''' <summary>
    ''' A BarEditItem shows an in-place editor in the toolbar, defined by a repository item such as
    ''' the RepositoryItemDateEdit declared next to it. The value the user picks is read from the
    ''' bar item's EditValue, which may be Nothing if no date was entered.
    ''' </summary>
    Friend WithEvents BarEditItem1 As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemDateEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemDateEdit
    Friend WithEvents BarEditItem2 As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemDateEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemDateEdit
    ''' <summary>
    ''' Like the other bar items it is WithEvents, so a click handler can attach to it through a
    ''' Handles clause.
    ''' </summary>
    Friend WithEvents btnberekenen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents fieldTouroperatorVrijveld1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldTouroperatorVrijveld2 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldTouroperatorVrijveld3 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldTouroperatorVrijveld4 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldTouroperatorVrijveld5 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldDatum2 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents BarButtonItem2 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents fieldCancellationReason As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldBookDate As DevExpress.XtraPivotGrid.PivotGridField

    ''' <summary>
    ''' Dim at class level makes these dictionaries Private. Reading a missing Integer key through
    ''' the indexer throws KeyNotFoundException, and Add with a key already present throws
    ''' ArgumentException. Code that fills or reads them must therefore allow for absent or repeated
    ''' keys, for example by using TryGetValue.
    ''' </summary>
    Dim _landen As Dictionary(Of Integer, Garrofen.Data.Models.Land)
    Dim _talen As Dictionary(Of Integer, Garrofen.Data.Models.Taal)
    Dim _rateplans As Dictionary(Of Integer, Garrofen.Data.Models.Rateplan)

End Class
