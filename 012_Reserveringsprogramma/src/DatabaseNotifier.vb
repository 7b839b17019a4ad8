Imports Garrofen.Data
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models

''' <summary>
''' What was saved in the database (by this or another PC) since the previous look, per
''' BusinessType, for frmMain.NotifyWijzigingen: changed units and promotions as their records,
''' changed reservations as their planning-board items and deleted ones as their IDs; for the other
''' types the key alone says that they changed. A type without changes has no key. The first look
''' starts from the moment the class is first used.
''' </summary>
Public Class DatabaseNotifier
    ''' <summary>
    ''' The newest change time seen so far (DatumtijdLaatstGewijzigd is the server's clock).
    ''' </summary>
    Private Shared _laatste As Date = Date.Now

    Public Shared Function GetWijzigingen() As Task(Of Dictionary(Of BusinessType, IList))
        Return Task.Run(Function() Wijzigingen())
    End Function

    Private Shared Function Wijzigingen() As Dictionary(Of BusinessType, IList)
        Dim vanaf = _laatste
        Dim result As New Dictionary(Of BusinessType, IList)
        Using uw As New UnitOfWork(DatabaseController.ConnectionStringEF)
            Voeg(result, BusinessType.Accommodaties, uw.Accommodatie.FindWhere(Function(r) r.DatumtijdLaatstGewijzigd > vanaf).ToList())
            Voeg(result, BusinessType.Klanten, uw.Klant.FindWhere(Function(r) r.DatumtijdLaatstGewijzigd > vanaf).ToList())
            Voeg(result, BusinessType.Acties, uw.Actie.FindWhere(Function(r) r.DatumtijdLaatstGewijzigd > vanaf).ToList())
            Voeg(result, BusinessType.ExtraKosten, uw.ExtraKosten.FindWhere(Function(r) r.DatumtijdLaatstGewijzigd > vanaf).ToList())
            Voeg(result, BusinessType.Instellingen, uw.Instelling.FindWhere(Function(r) r.DatumtijdLaatstGewijzigd > vanaf).ToList())
            Voeg(result, BusinessType.Betaalwijze, uw.Betaalwijze.FindWhere(Function(r) r.DatumtijdLaatstGewijzigd > vanaf).ToList())
            Voeg(result, BusinessType.Touroperator, uw.Touroperator.FindWhere(Function(r) r.DatumtijdLaatstGewijzigd > vanaf).ToList())
            Voeg(result, BusinessType.Gebruiker, uw.Gebruiker.FindWhere(Function(r) r.DatumtijdLaatstGewijzigd > vanaf).ToList())
            Voeg(result, BusinessType.Prijs, uw.Prijs.FindWhere(Function(r) r.DatumtijdLaatstGewijzigd > vanaf).ToList())

            Dim reserveringen = uw.Reservering.FindWhere(Function(r) r.DatumtijdLaatstGewijzigd > vanaf).Select(Function(r) New With {r.ID, r.IsDeleted, r.DatumtijdLaatstGewijzigd}).ToList()
            If reserveringen.Count > 0 Then
                _laatste = {_laatste, reserveringen.Max(Function(r) r.DatumtijdLaatstGewijzigd.Value)}.Max()
                result(BusinessType.ReserveringenDeleted) = reserveringen.Where(Function(r) r.IsDeleted.HasValue).Select(Function(r) r.ID).ToList()
                Dim ids = reserveringen.Where(Function(r) Not r.IsDeleted.HasValue).Select(Function(r) r.ID).ToList()
                result(BusinessType.Reservering) = If(ids.Count = 0, New List(Of ReserveringLijstItem), ReserveringLijstController.FetchAll(New Date(1900, 1, 1), New Date(9999, 12, 31), Function(r) ids.Contains(r.ID)))
            End If
        End Using
        Return result
    End Function

    Private Shared Sub Voeg(Of T As IDatumtijdLaatstGewijzigd)(wijzigingen As Dictionary(Of BusinessType, IList), soort As BusinessType, records As List(Of T))
        If records.Count = 0 Then Return
        wijzigingen(soort) = records
        _laatste = {_laatste, records.Max(Function(r) r.DatumtijdLaatstGewijzigd.Value)}.Max()
    End Sub
End Class
