' Builds a fresh reservation from an existing one through a ReserveringBeheerController, copying
' customer, free fields and memos, applying new dates, and re-adding accommodation and manual
' extra-cost lines. It also computes a month's last day by stepping forward one month and back by
' that day number.
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers

Public Class Utils

    Public Shared Function ReserveringInkorten(reservering As Reservering, vertrekDatum As Date, aankomstdatum As Date?) As Reservering

        Dim ctrl As New ReserveringBeheerController()

        ctrl.Create()

        ' A missing arrival date keeps the original arrival date, while the departure date is
        ' always replaced.
        If Not aankomstdatum.HasValue Then
            ctrl.WijzigAankomstDatum(reservering.Aankomstdatum)
        Else
            ctrl.WijzigAankomstDatum(aankomstdatum.Value)
        End If
        ctrl.WijzigVertrekDatum(vertrekDatum)
        ctrl.WijzigKlant(KlantLijstController.GetById(reservering.KlantID), True)
        ' The new reservation starts without an invoice number.
        ctrl.WijzigFactuurnummer(Nothing)
        ctrl.WijzigVrijveld1(reservering.Vrijveld1)
        ctrl.WijzigVrijveld2(reservering.Vrijveld2)
        ctrl.WijzigVrijveld3(reservering.Vrijveld3)
        ctrl.WijzigVrijveld4(reservering.Vrijveld4)
        ctrl.WijzigVrijveld5(reservering.Vrijveld5)
        ctrl.WijzigMemo(reservering.Memo)
        ctrl.WijzigMemoIntern(reservering.MemoIntern)

        Dim regelNr As Integer

        For Each regel In reservering.ReserveringRegel

            ' Lines marked Autoregel are skipped, as are non-accommodation lines that have no
            ' extra-cost code.
            If regel.Accommodatie.HasValue Then
                ctrl.AddAccommodatie(regel.Accommodatie.Value, True, Nothing, Nothing, False)
            ElseIf Not regel.Autoregel Then

                If regel.Extrakosten.HasValue Then

                    regelNr = ctrl.AddReserveringRegel(RegelSoort.Extra)

                    ctrl.WijzigCode(regelNr, regel.Extrakosten.Value)
                    ctrl.WijzigAantal(regelNr, regel.Aantal)
                    ctrl.WijzigEenheidPrijs(regelNr, regel.EenheidPrijs)
                    ctrl.WijzigTermijn(regelNr, regel.AantalNachten)
                    ctrl.WijzigOmschrijving(regelNr, regel.Omschrijving)

                End If

            End If

        Next

        Return ctrl.Reservering

    End Function
    Public Shared Function GetLastDayInMonth(dtDate As Date) As Date
        ' For 31 January 2024, one month later is 29 February, and subtracting 29 days gives 31
        ' January; 15 March becomes 15 April minus 15, so 31 March.
        Return DateAdd(DateInterval.Day, -DateAndTime.Day(DateAdd(DateInterval.Month, 1, dtDate)), DateAdd(DateInterval.Month, 1, dtDate))
    End Function

End Class
