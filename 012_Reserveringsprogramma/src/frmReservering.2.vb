' Handles the form's show mode and its teardown. When it is disposed, it first waits for any
' running async work, pumping messages, for about seven seconds at most. It then unhooks and
' disposes the items linked under btnBrieven and clears four submenus. Finally it unregisters from
' the controller it observes and releases the controllers and control it holds, before the base
' form disposes.
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data.Dto
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.DXErrorProvider
Imports DevExpress.XtraPrinting.Native

Partial Public Class frmReservering
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm
    Implements IObserver(Of Garrofen.Data.Models.Reservering, ViewUpdateArgs)

#Region "Variables"
#End Region

#Region "Standard methods"
    Protected Overrides ReadOnly Property ShowMode As DevExpress.XtraEditors.FormShowMode
        Get
            Return DevExpress.XtraEditors.FormShowMode.AfterInitialization
        End Get
    End Property

#Region "Dispose"


    ''' <summary>
    ''' Polls every 500 ms and calls DoEvents so that UI-thread continuations can run and clear
    ''' _inAsyncMethod. It gives up once seven seconds have elapsed, so disposal cannot block
    ''' forever.
    ''' </summary>
    Private Overloads Sub WaitUntilAsyncFinished()
        If _inAsyncMethod Then
            Dim sw = New Stopwatch()
            sw.Start()
            While _inAsyncMethod AndAlso sw.Elapsed.Seconds < 7
                Threading.Thread.Sleep(500)
                Application.DoEvents()
            End While
        End If
    End Sub
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
            ' Runs before the controllers below are released, while pending async work may still
            ' be using them.
            WaitUntilAsyncFinished()
            ' Walks backwards because each pass removes a link, which shifts the indexes of the
            ' links after it.
            For i As Integer = btnBrieven.ItemLinks.Count - 1 To 0 Step -1
                RemoveHandler btnBrieven.ItemLinks(i).Item.ItemClick, AddressOf briefItemClick
                Dim link As BarItemLink = btnBrieven.ItemLinks(i)
                link.Item.Dispose()
                link.Dispose()
                btnBrieven.Manager.Items.Remove(link.Item)
                btnBrieven.RemoveLink(link)
            Next
            ClearSubmenu(btnReservering)
            ClearSubmenu(btnBevestiging)
            ClearSubmenu(btnFactuur)
            ClearSubmenu(btnAnnulering)
            If varController IsNot Nothing Then
                ' Unregisters before disposing, so the controller stops notifying a form that is
                ' being torn down.
                varController.RemoveObserver(Me)
                varController.Dispose()
                varController = Nothing
            End If
            If _mandrillController IsNot Nothing Then
                _mandrillController.Dispose()
                _mandrillController = Nothing
            End If
            If varControl IsNot Nothing Then
                varControl.Dispose()
                varControl = Nothing
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
#End Region

#End Region

End Class
