Namespace Controllers
Partial Class BoekingstandReport
    Inherits GarrofenReport
    Implements ISetReportParameters

    Friend WithEvents XrTableCell113 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell126 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell75 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell88 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell140 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell101 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell114 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell127 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell76 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell89 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell141 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell102 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell115 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell128 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell77 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell90 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell142 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell103 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell116 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell129 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell78 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell91 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell143 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell104 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell117 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell130 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell144 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell145 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell146 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell147 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell148 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell149 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell150 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell151 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell152 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell153 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell154 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell155 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell156 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents PageFooter As DevExpress.XtraReports.UI.PageFooterBand
    Friend WithEvents XrPictureBox2 As DevExpress.XtraReports.UI.XRPictureBox
    Friend WithEvents XrPageInfo1 As DevExpress.XtraReports.UI.XRPageInfo
    Friend WithEvents XrPageInfo2 As DevExpress.XtraReports.UI.XRPageInfo
    Friend WithEvents XrTableCell169 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell183 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell170 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell184 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell171 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell185 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell172 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell186 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell173 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell187 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell174 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell188 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell175 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell189 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell176 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell190 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell177 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell191 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell178 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell192 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell179 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell193 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell180 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell194 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell181 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell195 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableRow14 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell157 As DevExpress.XtraReports.UI.XRTableCell
End Class
End Namespace
