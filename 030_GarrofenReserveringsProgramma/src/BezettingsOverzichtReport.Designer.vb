Imports DevExpress.XtraReports.UI

Partial Public Class BezettingsOverzichtReport
    ''' <summary>
    ''' The controls the code sets: the title, the selected groups, the column captions, and one
    ''' row per day of BezettingRegels.
    ''' </summary>
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        lblHeader = New XRLabel()
        Detail = New DetailBand()
        ReportKolommen.Opzet(Me, lblHeader, Detail)
        ReportHeader = New ReportHeaderBand With {.Name = "ReportHeader"}
        SelectedGroups = New XRLabel With {.Name = "SelectedGroups", .SizeF = New SizeF(600, 15)}
        ReportHeader.Controls.Add(SelectedGroups)

        ' Captions in the order of the columns below (totals, arrival, departure, present).
        XrLabel1 = New XRLabel : XrTableCell7 = New XRLabel : XrTableCell1 = New XRLabel
        XrTableCell2 = New XRLabel : XrTableCell12 = New XRLabel : XrTableCell11 = New XRLabel : XrTableCell10 = New XRLabel : XrTableCell13 = New XRLabel : XrTableCell5 = New XRLabel
        XrTableCell3 = New XRLabel : XrTableCell15 = New XRLabel : XrTableCell14 = New XRLabel : XrTableCell16 = New XRLabel : XrTableCell17 = New XRLabel : XrTableCell6 = New XRLabel
        XrTableCell8 = New XRLabel : XrTableCell18 = New XRLabel : XrTableCell21 = New XRLabel : XrTableCell20 = New XRLabel : XrTableCell9 = New XRLabel
        Dim x As Single = 0
        For Each kop In {XrLabel1, XrTableCell1, XrTableCell2, XrTableCell12, XrTableCell11, XrTableCell10, XrTableCell13, XrTableCell5,
                         XrTableCell3, XrTableCell15, XrTableCell14, XrTableCell16, XrTableCell17, XrTableCell6,
                         XrTableCell8, XrTableCell18, XrTableCell21, XrTableCell20, XrTableCell9, XrTableCell7}
            kop.LocationFloat = New DevExpress.Utils.PointFloat(x, 20) : kop.SizeF = New SizeF(50, 15)
            ReportHeader.Controls.Add(kop)
            x += 50
        Next

        DetailReport = New DetailReportBand With {.Name = "DetailReport", .DataMember = "BezettingRegels"}
        Detail1 = New DetailBand With {.Name = "Detail1"}
        DetailReport.Bands.Add(Detail1)
        ReportKolommen.VoegToe(Detail1, "Datum", "AantalAccommodatiesBezet", "AankomstAccommodaties", "AankomstBaby", "AankomstKind", "AankomstVolwassen", "AankomstSenior",
                               "VertrekAccommodaties", "VertrekBaby", "VertrekKind", "VertrekVolwassen", "VertrekSenior",
                               "AanwezigBaby", "AanwezigKind", "AanwezigVolwassen", "AanwezigSenior")
        ReportKolommen.VoegToe(Detail, "TotaalAccommodaties")
        Bands.AddRange(New Band() {ReportHeader, DetailReport})
    End Sub
End Class
