Imports System.Data.SqlClient
Imports Garrofen.Business
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Unity

Partial Public Class frmMain
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm
    Implements Garrofen.ReserveringsProgramma.IObserver(Of List(Of Accommodatie), ViewUpdateArgs)
    Implements Garrofen.ReserveringsProgramma.IObserver(Of List(Of ReserveringGroep), ReserveringGroepViewUpdateArgs)
    Implements IReportProgress


    Partial Private Class Park
        ''' <summary>
        ''' Describes one park as a database connection. The class is private to frmMain, so only
        ''' this form creates or reads these settings.
        ''' </summary>
        Public Property Naam As String
        Public Property Server As String
        ''' <summary>
        ''' Chooses between Windows authentication and a SQL Server login made of Login and
        ''' Wachtwoord.
        ''' </summary>
        Public Property IsWindowsAuthenticatie As Boolean
        Public Property Login As String
        Public Property Wachtwoord As String
        Public Property Database As String
        ''' <summary>
        ''' Marks a park whose connection is opened when the program starts.
        ''' </summary>
        Public Property OpenenBijStarten As Boolean
        ''' <summary>
        ''' Set for parks that come from the web service: the decrypted licence code, the service's
        ''' database ID and the features switched on for it.
        ''' </summary>
        Public Property Licentiecode As String
        Public Property DatabaseId As Integer
        Public Property EnabledFlags As List(Of String)
    End Class
End Class
