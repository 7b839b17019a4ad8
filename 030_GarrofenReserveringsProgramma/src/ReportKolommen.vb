''' <summary>
''' Lays out the list reports that have no designer layout of their own: one label per field,
''' side by side, each printing that field of the current row.
''' </summary>
Friend Module ReportKolommen
    Friend Sub VoegToe(band As DevExpress.XtraReports.UI.Band, ParamArray velden() As String)
        Dim x As Single = 0
        For Each veld In velden
            Dim label As New DevExpress.XtraReports.UI.XRLabel With {.Name = "lbl" & veld.Replace(".", ""), .LocationFloat = New DevExpress.Utils.PointFloat(x, 0), .SizeF = New SizeF(110, 15)}
            label.ExpressionBindings.Add(New DevExpress.XtraReports.UI.ExpressionBinding("Text", "[" & veld & "]"))
            band.Controls.Add(label)
            x += 110
        Next
    End Sub

    ''' <summary>
    ''' The page header with the report's title label, and the detail band.
    ''' </summary>
    Friend Sub Opzet(report As DevExpress.XtraReports.UI.XtraReport, header As DevExpress.XtraReports.UI.XRLabel, detail As DevExpress.XtraReports.UI.DetailBand)
        Dim pageHeader As New DevExpress.XtraReports.UI.PageHeaderBand With {.Name = "PageHeader"}
        header.Name = "lblHeader"
        header.SizeF = New SizeF(600, 25)
        pageHeader.Controls.Add(header)
        detail.Name = "Detail"
        report.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {pageHeader, detail})
    End Sub
    ''' <summary>
    ''' A visible parameter of the report whose type is that of its default value.
    ''' </summary>
    Friend Sub Vraag(report As DevExpress.XtraReports.UI.XtraReport, naam As String, omschrijving As String, waarde As Object)
        report.Parameters.Add(New DevExpress.XtraReports.Parameters.Parameter With {.Name = naam, .Description = omschrijving, .Type = waarde.GetType(), .Value = waarde, .Visible = True})
    End Sub

    ''' <summary>
    ''' The parameters DatumVanaf and DatumTotEnMet, both today.
    ''' </summary>
    Friend Sub VraagPeriode(report As DevExpress.XtraReports.UI.XtraReport)
        Vraag(report, "DatumVanaf", My.Resources.ControllerStrings.Vanaf, Date.Now.Date)
        Vraag(report, "DatumTotEnMet", My.Resources.ControllerStrings.TotEnMet, Date.Now.Date)
    End Sub

    ''' <summary>
    ''' The cost groups of the known extra costs become the choices of the parameter Groep.
    ''' </summary>
    Friend Sub VraagKostenGroep(e As DevExpress.XtraReports.Parameters.ParametersRequestEventArgs, extraKostenController As Garrofen.Business.Interfaces.IExtraKostenController)
        For Each parameterInfo In e.ParametersInformation.Where(Function(p) p.Parameter.Name = "Groep")
            Dim lookUpSettings As New DevExpress.XtraReports.Parameters.StaticListLookUpSettings
            For Each groep In extraKostenController.ReadAllBaseInfo().Select(Function(k) k.Group).Where(Function(g) Not String.IsNullOrEmpty(g)).Distinct()
                lookUpSettings.LookUpValues.Add(New DevExpress.XtraReports.Parameters.LookUpValue(groep, groep))
            Next
            parameterInfo.Parameter.LookUpSettings = lookUpSettings
        Next
    End Sub
End Module
