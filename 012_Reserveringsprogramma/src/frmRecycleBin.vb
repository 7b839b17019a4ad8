' Gathers records of eight entity kinds that were soft-deleted within the past year into one grid,
' and lets the user restore the focused one. On load, each set is read without change tracking for
' rows whose IsDeleted timestamp is set and newer than the cutoff, and each row is mapped into a
' shared RecyleBinItem with ID, kind, deletion time, a number and a display name. Restoring clears
' IsDeleted, stamps the modification time and commits. It then writes an audit record and, for
' reservations, pushes the change to every Channel value before closing with OK.
Imports Garrofen.Business.Interfaces
Imports Garrofen.Business.Interfaces.Helpers
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Shared
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Grid
Imports Unity

Public Class frmRecycleBin
    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub FrmRecycleBin_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim list As New List(Of RecyleBinItem)
        ' The cutoff is exactly one year back and the test below is strictly greater, so an item
        ' deleted thirteen months ago is not listed and cannot be restored from here.
        Dim amn As DateTime = DateTime.Now.AddYears(-1) 'Toon items die de afgelopen jaar zijn verwijderd.
        Using UoW As New UnitOfWork(DatabaseController.ConnectionStringEF)
            ' The Where runs in the query before ToList, while ConvertAll runs in memory, which is
            ' where ToCaption is evaluated; the name joins that caption with the customer ID.
            Dim rt = UoW.Reservering.AsNoTracking.Where(Function(r) r.IsDeleted IsNot Nothing AndAlso r.IsDeleted.Value > amn).ToList.ConvertAll(Function(r) New RecyleBinItem With {.ID = r.ID, .BusinessType = BusinessType.Reservering, .DeletedOn = r.IsDeleted.Value, .Nummer = r.Reserveringnummer.ToString, .Naam = $"{r.ToCaption} + KlantID:{r.KlantID}"})
            list.AddRange(rt)
            Dim at = UoW.Accommodatie.AsNoTracking.Where(Function(r) r.IsDeleted IsNot Nothing AndAlso r.IsDeleted.Value > amn).ToList.ConvertAll(Function(r) New RecyleBinItem With {.ID = r.ID, .BusinessType = BusinessType.Accommodatie, .DeletedOn = r.IsDeleted.Value, .Nummer = r.Code.ToString, .Naam = $"{r.Naam}"})
            list.AddRange(at)
            Dim kt = UoW.Klant.AsNoTracking.Where(Function(r) r.IsDeleted IsNot Nothing AndAlso r.IsDeleted.Value > amn).ToList.ConvertAll(Function(r) New RecyleBinItem With {.ID = r.ID, .BusinessType = BusinessType.Klant, .DeletedOn = r.IsDeleted.Value, .Nummer = r.Code.ToString, .Naam = $"{r.Contactpersoon}"})
            list.AddRange(kt)
            ' Actie, Arrangement, Betaalwijze and Touroperator rows have no code column here, so
            ' their Naam fills both the number and the name columns.
            Dim actiet = UoW.Actie.AsNoTracking.Where(Function(r) r.IsDeleted IsNot Nothing AndAlso r.IsDeleted.Value > amn).ToList.ConvertAll(Function(r) New RecyleBinItem With {.ID = r.ID, .BusinessType = BusinessType.Actie, .DeletedOn = r.IsDeleted.Value, .Nummer = r.Naam.ToString, .Naam = $"{r.Naam}"})
            list.AddRange(actiet)
            Dim arrangementent = UoW.Arrangement.AsNoTracking.Where(Function(r) r.IsDeleted IsNot Nothing AndAlso r.IsDeleted.Value > amn).ToList.ConvertAll(Function(r) New RecyleBinItem With {.ID = r.ID, .BusinessType = BusinessType.Arrangement, .DeletedOn = r.IsDeleted.Value, .Nummer = r.Naam.ToString, .Naam = $"{r.Naam}"})
            list.AddRange(arrangementent)
            ' The display name is the text returned by GetOmschrijving(1) for each row.
            Dim extrakostent = UoW.ExtraKosten.AsNoTracking.Where(Function(r) r.IsDeleted IsNot Nothing AndAlso r.IsDeleted.Value > amn).ToList.ConvertAll(Function(r) New RecyleBinItem With {.ID = r.ID, .BusinessType = BusinessType.Extrakosten, .DeletedOn = r.IsDeleted.Value, .Nummer = r.Code.ToString, .Naam = $"{r.GetOmschrijving(1)}"})
            list.AddRange(extrakostent)
            Dim betaalwijzet = UoW.Betaalwijze.AsNoTracking.Where(Function(r) r.IsDeleted IsNot Nothing AndAlso r.IsDeleted.Value > amn).ToList.ConvertAll(Function(r) New RecyleBinItem With {.ID = r.ID, .BusinessType = BusinessType.Betaalwijze, .DeletedOn = r.IsDeleted.Value, .Nummer = r.Naam.ToString, .Naam = $"{r.Naam}"})
            list.AddRange(betaalwijzet)
            Dim touroperatort = UoW.Touroperator.AsNoTracking.Where(Function(r) r.IsDeleted IsNot Nothing AndAlso r.IsDeleted.Value > amn).ToList.ConvertAll(Function(r) New RecyleBinItem With {.ID = r.ID, .BusinessType = BusinessType.Touroperator, .DeletedOn = r.IsDeleted.Value, .Nummer = r.Naam.ToString, .Naam = $"{r.Naam}"})
            list.AddRange(touroperatort)

            ' The list holds the kinds in query order: reservations first and tour operators last.
            GridControl1.DataSource = list
        End Using
    End Sub

    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        Close()
    End Sub
    ''' <summary>
    ''' The confirmation comes before the focused row is read, so it is shown even when nothing is
    ''' focused; GetRow then yields Nothing and the handler stops without changes.
    ''' </summary>
    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs) Handles SimpleButton2.Click
        Dim selectedItem As RecyleBinItem = Nothing
        Dim msg As String = "Weet u zeker dat u dit item wilt terugzetten? Er worden geen validaties uitgevoerd, zoals het controleren van de bezetting."
        If XtraMessageBox.Show(Me, msg, "Item terugzetten?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Return
        selectedItem = GridView1.GetRow(GridView1.FocusedRowHandle)
        If selectedItem Is Nothing Then Return
        Using UoW As New UnitOfWork(DatabaseController.ConnectionStringEF)
            ' Every case repeats the same steps. Clearing IsDeleted puts the row back outside the
            ' load filter, the modification time is set to now, and the entity is passed to
            ' Update. No kind is checked for conflicts such as occupancy.
            Select Case selectedItem.BusinessType
                Case BusinessType.Accommodatie
                    Dim accommodatie = UoW.Accommodatie.FindById(selectedItem.ID)
                    accommodatie.IsDeleted = Nothing : accommodatie.DatumtijdLaatstGewijzigd = Date.Now : UoW.Accommodatie.Update(accommodatie)
                Case BusinessType.Actie
                    Dim item = UoW.Actie.FindById(selectedItem.ID)
                    item.IsDeleted = Nothing : item.DatumtijdLaatstGewijzigd = Date.Now : UoW.Actie.Update(item)
                Case BusinessType.Touroperator
                    Dim item = UoW.Touroperator.FindById(selectedItem.ID)
                    item.IsDeleted = Nothing : item.DatumtijdLaatstGewijzigd = Date.Now : UoW.Touroperator.Update(item)
                Case BusinessType.Betaalwijze
                    Dim item = UoW.Betaalwijze.FindById(selectedItem.ID)
                    item.IsDeleted = Nothing : item.DatumtijdLaatstGewijzigd = Date.Now : UoW.Betaalwijze.Update(item)
                Case BusinessType.Arrangement
                    Dim item = UoW.Arrangement.FindById(selectedItem.ID)
                    item.IsDeleted = Nothing : item.DatumtijdLaatstGewijzigd = Date.Now : UoW.Arrangement.Update(item)
                Case BusinessType.Klant
                    Dim klant = UoW.Klant.FindById(selectedItem.ID)
                    klant.IsDeleted = Nothing : klant.DatumtijdLaatstGewijzigd = Date.Now : UoW.Klant.Update(klant)
                Case BusinessType.Reservering
                    Dim reservering = UoW.Reservering.FindById(selectedItem.ID)
                    reservering.IsDeleted = Nothing : reservering.DatumtijdLaatstGewijzigd = Date.Now : UoW.Reservering.Update(reservering)
                Case BusinessType.Extrakosten
                    Dim item = UoW.ExtraKosten.FindById(selectedItem.ID)
                    item.IsDeleted = Nothing : item.DatumtijdLaatstGewijzigd = Date.Now : UoW.ExtraKosten.Update(item)
            End Select
            ' Commit comes before the audit and channel calls, so if saving throws, neither runs
            ' and the form stays open.
            UoW.Commit()
            ' The audit entry is written separately from the unit of work, using the item's kind
            ' and ID with a fixed restore text.
            AuditBeheerController.AddAuditRecord(CrudActie.Update, selectedItem.BusinessType, "", "", selectedItem.ID, "Restored from recycle bin", 0, Nothing)
            If selectedItem.BusinessType = BusinessType.Reservering Then
                ' The helper is resolved from the root container and disposed by the Using.
                ' RunSync blocks the UI thread until every Channel value has been sent the
                ' reservation update.
                Using updateChannels As IUpdateChannelsHelper = Garrofen.Shared.Container.RootContainer.Resolve(Of IUpdateChannelsHelper)()
                    AsyncHelpers.RunSync(Function() updateChannels.UpdateReservation(CType([Enum].GetValues(GetType(Channel)), Channel()), selectedItem.ID))
                End Using
            End If

            ' OK tells the caller that an item was restored, so it can refresh its own data.
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End Using
    End Sub

    Private Sub GridView1_RowClick(sender As Object, e As RowClickEventArgs) Handles GridView1.RowClick
        ' A double-click counts as a RowClick with two clicks. The focused row is read, and only
        ' reservations open; other kinds do nothing.
        If e.Clicks <> 2 Then Return
        Dim item As RecyleBinItem = GridView1.GetRow(GridView1.FocusedRowHandle)
        If item.BusinessType = BusinessType.Reservering Then usrReservering.OpenItem(item.ID, ParentForm, False)
    End Sub
End Class
