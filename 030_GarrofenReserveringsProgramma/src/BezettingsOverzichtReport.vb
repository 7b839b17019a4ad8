' Declares the bands and controls of a DevExpress XtraReports report that derives from
' GarrofenReport and implements ISetReportParameters. The class is marked as designer generated.
' Each band and control sits in a Friend WithEvents field, so handlers in this class can attach
' with Handles clauses, and code in the same assembly can reach them. It also keeps two private
' fields: an IReportController reference and a list of ReserveringGroep items.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports DevExpress.XtraReports.UI
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data.Models

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class BezettingsOverzichtReport
    Inherits GarrofenReport
    Implements ISetReportParameters

    'Required by the Report Designer
    Private components As IContainer

    ''' <summary>
    ''' In a DevExpress report, the Detail band prints once for each row of the data source. The
    ''' page header and page footer bands print once on every page.
    ''' </summary>
    Friend WithEvents Detail As DetailBand
    Friend WithEvents PageHeader As PageHeaderBand
    Friend WithEvents PageFooter As PageFooterBand
    Friend WithEvents lblHeader As XRLabel
    Friend WithEvents XrPictureBox1 As DevExpress.XtraReports.UI.XRPictureBox
    Friend WithEvents XrPageInfo2 As DevExpress.XtraReports.UI.XRPageInfo
    Friend WithEvents XrPageInfo1 As DevExpress.XtraReports.UI.XRPageInfo
    ''' <summary>
    ''' This is a Windows Forms BindingSource component held by the report, which can sit between
    ''' the report and its data.
    ''' </summary>
    Friend WithEvents BindingSource1 As BindingSource
    ''' <summary>
    ''' The margin bands fill the top and bottom page margins, outside the page header and footer.
    ''' </summary>
    Friend WithEvents TopMarginBand1 As DevExpress.XtraReports.UI.TopMarginBand
    Friend WithEvents BottomMarginBand1 As DevExpress.XtraReports.UI.BottomMarginBand
    ''' <summary>
    ''' A DetailReportBand prints a nested set of rows under each master row, driven by its own data
    ''' member.
    ''' </summary>
    Friend WithEvents DetailReport As DetailReportBand
    Friend WithEvents Detail1 As DetailBand
    Friend WithEvents GroupFooter1 As GroupFooterBand
    Friend WithEvents XrLabel1 As XRLabel
    Friend WithEvents ReportHeader As ReportHeaderBand
    Friend WithEvents SelectedGroups As XRLabel
    Friend WithEvents XrLabel24 As XRLabel
    Friend WithEvents XrLabel23 As XRLabel
    Friend WithEvents XrLabel22 As XRLabel
    ''' <summary>
    ''' Despite their names, these fields are typed XRLabel, not XRTableCell, so code that uses them
    ''' gets only label members.
    ''' </summary>
    Friend WithEvents XrTableCell1 As XRLabel
    Friend WithEvents XrTableCell2 As XRLabel
    Friend WithEvents XrTableCell3 As XRLabel
    Friend WithEvents XrTableCell8 As XRLabel
    Friend WithEvents XrTableCell7 As XRLabel
    Friend WithEvents XrLabel7 As XRLabel
    Friend WithEvents XrTableCell12 As XRLabel
    Friend WithEvents XrTableCell11 As XRLabel
    Friend WithEvents XrTableCell10 As XRLabel
    Friend WithEvents XrTableCell13 As XRLabel
    Friend WithEvents XrTableCell5 As XRLabel
    Friend WithEvents XrTableCell15 As XRLabel
    Friend WithEvents XrTableCell14 As XRLabel
    Friend WithEvents XrTableCell16 As XRLabel
    Friend WithEvents XrTableCell17 As XRLabel
    Friend WithEvents XrTableCell6 As XRLabel
    Friend WithEvents XrTableCell18 As XRLabel
    Friend WithEvents XrTableCell21 As XRLabel
    Friend WithEvents XrTableCell20 As XRLabel
    Friend WithEvents XrTableCell9 As XRLabel
    Friend WithEvents XrLabel45 As XRLabel
    Friend WithEvents XrLabel44 As XRLabel
    Friend WithEvents XrLabel43 As XRLabel
    Friend WithEvents XrLabel25 As XRLabel
    Friend WithEvents XrLabel26 As XRLabel
    Friend WithEvents XrLabel27 As XRLabel
    Friend WithEvents XrLabel28 As XRLabel
    Friend WithEvents XrLabel29 As XRLabel
    Friend WithEvents XrLabel30 As XRLabel
    Friend WithEvents XrLabel31 As XRLabel
    Friend WithEvents XrLabel32 As XRLabel
    Friend WithEvents XrLabel33 As XRLabel
    Friend WithEvents XrLabel34 As XRLabel
    Friend WithEvents XrLabel35 As XRLabel
    Friend WithEvents XrLabel36 As XRLabel
    Friend WithEvents XrLabel37 As XRLabel
    Friend WithEvents XrLabel38 As XRLabel
    Friend WithEvents XrLabel39 As XRLabel
    Friend WithEvents XrLabel40 As XRLabel
    Friend WithEvents XrLabel41 As XRLabel
    Friend WithEvents XrLabel42 As XRLabel
    Friend WithEvents XrLabel46 As XRLabel
    Friend WithEvents XrLabel47 As XRLabel
    Friend WithEvents XrLabel48 As XRLabel
    Friend WithEvents XrLabel49 As XRLabel
    Friend WithEvents XrLabel50 As XRLabel
    Friend WithEvents XrLabel51 As XRLabel
    Friend WithEvents XrLabel52 As XRLabel
    Friend WithEvents XrLabel53 As XRLabel
    Friend WithEvents XrLabel54 As XRLabel
    Friend WithEvents XrLabel55 As XRLabel
    Friend WithEvents XrLabel56 As XRLabel
    Friend WithEvents XrLabel57 As XRLabel
    Friend WithEvents XrLabel58 As XRLabel
    Friend WithEvents XrLabel59 As XRLabel
    Friend WithEvents XrLabel60 As XRLabel
    Friend WithEvents XrLabel61 As XRLabel

    ''' <summary>
    ''' This field starts as Nothing until it is assigned, so any call through it before then raises
    ''' NullReferenceException.
    ''' </summary>
    Private _reportController As IReportController
    ''' <summary>
    ''' At class level, Dim declares a Private field. The list starts as Nothing, not as an empty
    ''' list, until it is assigned.
    ''' </summary>
    Dim _groups As List(Of ReserveringGroep)
End Class
