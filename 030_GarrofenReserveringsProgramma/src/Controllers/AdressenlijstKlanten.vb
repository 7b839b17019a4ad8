' Builds the address list report for one KlantType within a customer-code range. The type is fixed
' in code: either the constructor argument, or a value a subclass sets before calling Initialize.
' The parameterless constructor only resolves the report controller. Initialize chooses the header
' and registers the two range parameters, and DataSourceDemanded sends the type and the range to
' GetAdressenlijstKlanten.
Imports DevExpress.XtraReports.Parameters
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.Shared

Namespace Controllers
    ''' <summary>
    ''' Address list of the customers (or owners) of one KlantType within a customer-number range.
    ''' </summary>
    Public Class AdressenlijstKlanten
        Inherits GarrofenReport
        Implements ISetReportParameters

        ''' <summary>
        ''' This holds the enum's zero value until it is set. Initialize reads it for the header, so
        ''' it must be set before that call.
        ''' </summary>
        Protected _klanttype As KlantType
        Private _reportController As IReportController

        ''' <summary>
        ''' For the subclasses: they set _klanttype and then call Initialize.
        ''' </summary>
        Public Sub New()
            _reportController = AppDependencyResolver.Current.GetService(Of IReportController)()
        End Sub

        Public Sub New(klanttype As KlantType, reportController As IReportController)
            _klanttype = klanttype
            _reportController = reportController
            Initialize()
        End Sub

        Protected Sub Initialize()
            InitializeComponent()
            ' Only Eigenaar gets the owners' header; every other type gets the customers' header.
            lblHeader.Text = If(_klanttype = KlantType.Eigenaar, My.Resources.ControllerStrings.AdressenlijstEigenaren, My.Resources.ControllerStrings.AdressenlijstKlanten)
            SetParameters()
        End Sub

        Public Sub SetParameters() Implements ISetReportParameters.SetParameters
            Parameters.Clear()
            ' The defaults 1 through 99999999 form the initial code range.
            Parameters.Add(New Parameter() With {.Description = My.Resources.ControllerStrings.VanafRelatiecode, .Name = "VanafRelatiecode", .Type = GetType(Integer), .Value = 1, .Visible = True})
            Parameters.Add(New Parameter() With {.Description = My.Resources.ControllerStrings.TotEnMetRelatiecode, .Name = "TotEnMetRelatiecode", .Type = GetType(Integer), .Value = 99999999, .Visible = True})
        End Sub

        Private Sub AdressenlijstKlanten_DataSourceDemanded(sender As Object, e As EventArgs) Handles Me.DataSourceDemanded
            ' The type comes from the field, not a parameter, so the user can change only the code
            ' range. CInt turns the Object values into integers.
            DataSource = _reportController.GetAdressenlijstKlanten(_klanttype, CInt(Parameters("VanafRelatiecode").Value), CInt(Parameters("TotEnMetRelatiecode").Value))
        End Sub

    End Class
End Namespace
