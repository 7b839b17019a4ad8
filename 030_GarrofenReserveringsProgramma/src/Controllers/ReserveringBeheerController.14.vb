' Part of the reservation controller, working on the shared varReservering and reporting each edit
' to observers through Notify with a ViewUpdateArgs. BepaalAantalVanPrijsSoort looks up a line's
' extra-cost definition and works out the stay length in nights and in multi-day blocks. It then
' picks a quantity and a term for the line from its price kind and writes them through
' WijzigAantalInternal and WijzigTermijnInternal. Person-based kinds take their quantity from
' GetAantalForPerPersoon, and several take their term from GetTermijnForPerPersoon. The other
' routines edit a line's description, date, lock flag and line kind directly.
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.Gateways.Interfaces
Imports Garrofen.Models.Interfaces
Imports Garrofen.Data.Interfaces
Imports DevExpress.Data.Extensions

Namespace Controllers
Partial Public Class ReserveringBeheerController
  Inherits Observable(Of Reservering, ViewUpdateArgs)
  Implements IReserveringBeheerController, IDisposable

  ''' <summary>
  ''' Returns person-nights for per-person kinds, or the given termijn unchanged. Per-traveller
  ''' counting happens only when AlwaysCalculateForFullStay is off, there are travellers, and at
  ''' least one traveller's own arrival or departure date differs from the reservation's.
  ''' </summary>
  Private Function GetTermijnForPerPersoon(ByVal regelindex As Integer, ByVal soort As PrijsSoort, ByVal termijn As Long, ByVal kosten As ExtraKosten) As Long
    ' A traveller with no own arrival or departure falls back to the reservation date, so they
    ' never trigger the per-traveller path on their own.
    If kosten.AlwaysCalculateForFullStay = False AndAlso varReservering.ReserveringReiziger.Any AndAlso varReservering.ReserveringReiziger.Where(Function(r) r.Aankomst.GetValueOrDefault(varReservering.Aankomstdatum).Date <> varReservering.Aankomstdatum.Date OrElse r.Vertrek.GetValueOrDefault(varReservering.Vertrekdatum).Date <> varReservering.Vertrekdatum.Date).Any Then
      Dim result As Long = 0
      For Each reiziger As ReserveringReiziger In varReservering.ReserveringReiziger
        ' For each age-filtered kind, the whole calculation falls back to termijn as soon as any
        ' traveller lacks a birth date. Otherwise travellers outside the kind's age band are
        ' skipped.
        Select Case soort
          Case PrijsSoort.PerPersoonAanvullendBed
            If Not varReservering.ReserveringReiziger.All(Function(r) r.Geboortedatum.HasValue) Then
              Return termijn
            End If
            ' A traveller counts when older than the Kind threshold or the Senior threshold. A
            ' missing Kind setting becomes 0, so every traveller over age 0 counts; a missing
            ' Senior setting becomes Integer.MaxValue, which no age exceeds.
            If Not (reiziger.Leeftijd > _settings.Value.Kind.GetValueOrDefault() OrElse reiziger.Leeftijd > _settings.Value.Senior.GetValueOrDefault(Integer.MaxValue)) Then
              Continue For
            End If
          Case PrijsSoort.PerPersoonNachtAanvullendBed
            If Not varReservering.ReserveringReiziger.All(Function(r) r.Geboortedatum.HasValue) Then
              Return termijn
            End If
            If Not (reiziger.Leeftijd > _settings.Value.Kind.GetValueOrDefault() OrElse reiziger.Leeftijd > _settings.Value.Senior.GetValueOrDefault(Integer.MaxValue)) Then
              Continue For
            End If
          Case PrijsSoort.PerPersoonKampvuur
            If Not varReservering.ReserveringReiziger.All(Function(r) r.Geboortedatum.HasValue) Then
              Return termijn
            End If
            If Not (reiziger.Leeftijd > _settings.Value.Baby.GetValueOrDefault() OrElse reiziger.Leeftijd > _settings.Value.Kind.GetValueOrDefault()) Then
              Continue For
            End If
          Case PrijsSoort.PerPersoonNachtKampvuur
            If Not varReservering.ReserveringReiziger.All(Function(r) r.Geboortedatum.HasValue) Then
              Return termijn
            End If
            If Not (reiziger.Leeftijd > _settings.Value.Baby.GetValueOrDefault() OrElse reiziger.Leeftijd > _settings.Value.Kind.GetValueOrDefault()) Then
              Continue For
            End If
          Case PrijsSoort.PerPersoonKampvuurVoet
            If Not varReservering.ReserveringReiziger.All(Function(r) r.Geboortedatum.HasValue) Then
              Return termijn
            End If
            ' The inverse test: only travellers at or below the Baby threshold count for the
            ' KampvuurVoet kinds.
            If reiziger.Leeftijd > _settings.Value.Baby.GetValueOrDefault() Then
              Continue For
            End If
          Case PrijsSoort.PerPersoonNachtKampvuurVoet
            If Not varReservering.ReserveringReiziger.All(Function(r) r.Geboortedatum.HasValue) Then
              Return termijn
            End If
            If reiziger.Leeftijd > _settings.Value.Baby.GetValueOrDefault() Then
              Continue For
            End If
          Case PrijsSoort.PerPersoonSenior
            If Not varReservering.ReserveringReiziger.All(Function(r) r.Geboortedatum.HasValue) Then
              Return termijn
            End If
            If Not (reiziger.Leeftijd > _settings.Value.Senior.GetValueOrDefault(Integer.MaxValue)) Then
              Continue For
            End If
          Case PrijsSoort.PerInwonerOfSenior
            If Not varReservering.ReserveringReiziger.All(Function(r) r.Geboortedatum.HasValue) Then
              Return termijn
            End If
            ' Only travellers older than the Senior threshold count. With no Senior setting the
            ' threshold is Integer.MaxValue, so nobody counts and the result is only the
            ' AantalCorrectie part.
            If reiziger.Leeftijd <= _settings.Value.Senior.GetValueOrDefault(Integer.MaxValue) Then
              Continue For
            End If
          ' These two kinds count every traveller with no age filter. Any other kind skips every
          ' traveller.
          Case PrijsSoort.PerPesoonPerDag, PrijsSoort.PerPersoonNachtKind
          Case Else
            Continue For
        End Select

        ' When the line belongs to a parent line and the traveller is tied to an accommodation,
        ' the traveller counts only if it matches the parent's Accommodatie. If the parent has no
        ' Accommodatie, its ArrangementAccommodatieID is used, defaulting to 0.
        If varReservering.ReserveringRegel(regelindex).Parent IsNot Nothing AndAlso reiziger.Accommodatie IsNot Nothing AndAlso varReservering.ReserveringRegel(regelindex).Parent.Accommodatie.GetValueOrDefault(varReservering.ReserveringRegel(regelindex).Parent.ArrangementAccommodatieID.GetValueOrDefault()) <> reiziger.Accommodatie.Value Then
          Continue For
        End If

        ' Own dates are used only when both are set. For example, travellers staying 3 and 5
        ' nights in a 5-night reservation give 8.
        If reiziger.Aankomst IsNot Nothing AndAlso reiziger.Vertrek IsNot Nothing Then
          result += DateDiff(DateInterval.Day, reiziger.Aankomst.Value.Date, reiziger.Vertrek.Value.Date)
        Else
          result += DateDiff(DateInterval.Day, varReservering.Aankomstdatum.Date, varReservering.Vertrekdatum.Date)
        End If
      Next

      ' The correction is charged for the full reservation length. For example, AantalCorrectie 1
      ' on a 5-night stay adds 5.
      If kosten.AantalCorrectie IsNot Nothing Then
        result += kosten.AantalCorrectie.Value * DateDiff(DateInterval.Day, varReservering.Aankomstdatum.Date, varReservering.Vertrekdatum.Date)
      End If

      Return result
    End If
    Return termijn
  End Function

  ''' <summary>
  ''' Recomputes Aantal and Termijn of one line from its extra-cost definition and the given price
  ''' kind. Any exception ends the routine silently, and calls already made to WijzigAantalInternal
  ''' stay applied.
  ''' </summary>
  Private Sub BepaalAantalVanPrijsSoort(ByVal regelIndex As Integer, ByVal soort As PrijsSoort)
    Try
      ' Extrakosten.Value assumes the line has an extra-cost id set.
      Dim kosten As ExtraKosten = GetCostById(varReservering.ReserveringRegel(regelIndex).Extrakosten.Value)

      Dim correctie As Integer = kosten.AantalCorrectie.GetValueOrDefault()

      ' The default term is the reservation's nights. A line with KostenVanaf uses its own period
      ' instead, which also requires KostenTotEnMet to be set.
      Dim termijn As Long = DateDiff(DateInterval.Day, varReservering.Aankomstdatum.Date, varReservering.Vertrekdatum.Date)
      If varReservering.ReserveringRegel(regelIndex).KostenVanaf.HasValue Then
        termijn = DateDiff(DateInterval.Day, varReservering.ReserveringRegel(regelIndex).KostenVanaf.Value.Date, varReservering.ReserveringRegel(regelIndex).KostenTotEnMet.Value.Date)
      End If

      ' xdagenvalue counts billable blocks of Xdagen days. It stays at the Xdagen value itself (1
      ' when unset) unless Xdagen is above 1.
      Dim xdagenvalue As Integer = kosten.Xdagen.GetValueOrDefault(1)

      If xdagenvalue > 1 Then
        Dim xTermijn As Long = termijn
        xdagenvalue = 0
        ' An optional first block of XdagenFirstDay days counts as one unit when it fits into the
        ' term.
        If kosten.XdagenFirstDay.GetValueOrDefault() > 0 Then
          If kosten.XdagenFirstDay.GetValueOrDefault() <= xTermijn Then
            xdagenvalue = 1
            xTermijn -= kosten.XdagenFirstDay.Value
          End If
        End If

        ' A fitting second block sets the count to 2 whatever the first block gave. A second block
        ' that does not fit is still subtracted, which can make the remainder negative.
        If kosten.XdagenSecondDay.GetValueOrDefault() > 0 AndAlso kosten.XdagenSecondDay.GetValueOrDefault() <= xTermijn Then
          xdagenvalue = 2
          xTermijn -= kosten.XdagenSecondDay.Value
        ElseIf kosten.XdagenSecondDay.GetValueOrDefault() > 0 Then
          xTermijn -= kosten.XdagenSecondDay.Value
        End If

        ' The remaining days become whole Xdagen blocks: rounded down after a first block, rounded
        ' up otherwise. For example, Xdagen 3 and FirstDay 2 over 7 nights gives 1 + floor(5/3) =
        ' 2. With no FirstDay it gives ceiling(7/3) = 3.
        If xTermijn > 0 Then
          If kosten.XdagenFirstDay.GetValueOrDefault() > 0 Then
            xdagenvalue += CInt(Math.Floor(xTermijn / kosten.Xdagen.GetValueOrDefault(1)))
          Else
            xdagenvalue += CInt(Math.Ceiling(xTermijn / kosten.Xdagen.GetValueOrDefault(1)))
          End If
        End If
      End If

      Select Case soort
        ' PerHuishouden and PerKamer set the quantity only while it is still 0 or empty, so a
        ' quantity entered by hand survives recalculation.
        Case PrijsSoort.PerHuishouden
          If varReservering.ReserveringRegel(regelIndex).Aantal.GetValueOrDefault() = 0 Then WijzigAantalInternal(regelIndex, correctie)
        Case PrijsSoort.PerKamer
          If varReservering.ReserveringRegel(regelIndex).Aantal.GetValueOrDefault() = 0 Then WijzigAantalInternal(regelIndex, correctie)
          WijzigTermijnInternal(regelIndex, termijn)
        Case PrijsSoort.PerArrangement
          ' Kinds paired with a Nothing term are charged once, not per night.
          WijzigAantalInternal(regelIndex, GetTotaalAantalObjecten() + correctie)
          WijzigTermijnInternal(regelIndex, Nothing)
        Case PrijsSoort.PerAccommodatie
          WijzigAantalInternal(regelIndex, GetTotaalAantalAccommodaties(kosten, regelIndex) + correctie)
          WijzigTermijnInternal(regelIndex, Nothing)
        Case PrijsSoort.PerDag
          WijzigAantalInternal(regelIndex, 1 + correctie)
          WijzigTermijnInternal(regelIndex, termijn)
        Case PrijsSoort.PerAccommodatiePerDag
          WijzigAantalInternal(regelIndex, GetTotaalAantalAccommodaties(kosten, regelIndex) + correctie)
          WijzigTermijnInternal(regelIndex, termijn)
        Case PrijsSoort.PerPersoon
          ' Person-based kinds always overwrite the quantity with the count from
          ' GetAantalForPerPersoon, which receives the cost definition rather than the correction.
          WijzigAantalInternal(regelIndex, GetAantalForPerPersoon(regelIndex, soort, kosten))
          WijzigTermijnInternal(regelIndex, Nothing)
        Case PrijsSoort.PerEenheid, PrijsSoort.PerKind
          WijzigAantalInternal(regelIndex, 1 + correctie)
          WijzigTermijnInternal(regelIndex, Nothing)
        Case PrijsSoort.PerPesoonPerDag
          WijzigAantalInternal(regelIndex, GetAantalForPerPersoon(regelIndex, soort, kosten))
          ' Here the term may become person-nights when travellers have individual dates;
          ' otherwise it stays the line's night count.
          WijzigTermijnInternal(regelIndex, GetTermijnForPerPersoon(regelIndex, soort, termijn, kosten))
        Case PrijsSoort.PerPersoonKind
          WijzigAantalInternal(regelIndex, GetAantalForPerPersoon(regelIndex, soort, kosten))
          WijzigTermijnInternal(regelIndex, Nothing)
        Case PrijsSoort.PerPersoonBabybed
          WijzigAantalInternal(regelIndex, GetAantalForPerPersoon(regelIndex, soort, kosten))
          WijzigTermijnInternal(regelIndex, Nothing)
        Case PrijsSoort.PerPersoonBabyStoel
          WijzigAantalInternal(regelIndex, GetAantalForPerPersoon(regelIndex, soort, kosten))
          WijzigTermijnInternal(regelIndex, Nothing)
        Case PrijsSoort.PerPersoonAanvullendBed
          WijzigAantalInternal(regelIndex, GetAantalForPerPersoon(regelIndex, soort, kosten))
          WijzigTermijnInternal(regelIndex, GetTermijnForPerPersoon(regelIndex, soort, termijn, kosten))
        Case PrijsSoort.PerPersoonKampvuur
          WijzigAantalInternal(regelIndex, GetAantalForPerPersoon(regelIndex, soort, kosten))
          WijzigTermijnInternal(regelIndex, GetTermijnForPerPersoon(regelIndex, soort, termijn, kosten))
        Case PrijsSoort.PerPersoonKampvuurVoet
          WijzigAantalInternal(regelIndex, GetAantalForPerPersoon(regelIndex, soort, kosten))
          WijzigTermijnInternal(regelIndex, GetTermijnForPerPersoon(regelIndex, soort, termijn, kosten))
        Case PrijsSoort.PerInwonerOfKind
          WijzigAantalInternal(regelIndex, GetAantalForPerPersoon(regelIndex, soort, kosten))
          WijzigTermijnInternal(regelIndex, Nothing)
        Case PrijsSoort.PerPersoonSenior
          WijzigAantalInternal(regelIndex, GetAantalForPerPersoon(regelIndex, soort, kosten))
          WijzigTermijnInternal(regelIndex, GetTermijnForPerPersoon(regelIndex, soort, termijn, kosten))
        Case PrijsSoort.PerHuisdier
          ' Pet kinds use the reservation's Huisdier count plus the correction, with 0 when
          ' Huisdier is unset.
          WijzigAantalInternal(regelIndex, varReservering.Huisdier.GetValueOrDefault() + correctie)
          WijzigTermijnInternal(regelIndex, Nothing)
        Case PrijsSoort.PerHuisdierPerdag
          WijzigAantalInternal(regelIndex, varReservering.Huisdier.GetValueOrDefault() + correctie)
          WijzigTermijnInternal(regelIndex, termijn)
        ' The park and per-night kinds below charge per Xdagen block rather than per night.
        Case PrijsSoort.PerNachtVakantiePark
          WijzigAantalInternal(regelIndex, 1 + correctie)
          WijzigTermijnInternal(regelIndex, xdagenvalue)
        Case PrijsSoort.PerAccommodatiePerDag
          WijzigAantalInternal(regelIndex, GetTotaalAantalAccommodaties(kosten, regelIndex) + correctie)
          WijzigTermijnInternal(regelIndex, xdagenvalue)
        Case PrijsSoort.PerPersoonNachtKind
          WijzigAantalInternal(regelIndex, GetAantalForPerPersoon(regelIndex, soort, kosten))
          WijzigTermijnInternal(regelIndex, xdagenvalue)
        Case PrijsSoort.PerPersoonNachtAanvullendBed
          WijzigAantalInternal(regelIndex, GetAantalForPerPersoon(regelIndex, soort, kosten))
          WijzigTermijnInternal(regelIndex, xdagenvalue)
        Case PrijsSoort.PerPersoonNachtKampvuur
          WijzigAantalInternal(regelIndex, GetAantalForPerPersoon(regelIndex, soort, kosten))
          WijzigTermijnInternal(regelIndex, xdagenvalue)
        Case PrijsSoort.PerPersoonNachtKampvuurVoet
          WijzigAantalInternal(regelIndex, GetAantalForPerPersoon(regelIndex, soort, kosten))
          WijzigTermijnInternal(regelIndex, xdagenvalue)
        Case PrijsSoort.PerInwonerOfSenior
          WijzigAantalInternal(regelIndex, GetAantalForPerPersoon(regelIndex, soort, kosten))
          WijzigTermijnInternal(regelIndex, xdagenvalue)
        Case PrijsSoort.PerHuisdierVakantiePark
          WijzigAantalInternal(regelIndex, varReservering.Huisdier.GetValueOrDefault() + correctie)
          WijzigTermijnInternal(regelIndex, xdagenvalue)
      End Select
    Catch ex As Exception

    End Try
  End Sub

  ''' <summary>
  ''' Sets the description of a single line without copying it to the parent line and without
  ''' AddRegelIfNeeded. Invalid indexes are ignored with no notification.
  ''' </summary>
  Public Sub WijzigOmschrijvingInternal(ByVal regelIndex As Integer, ByVal omschrijving As String) Implements IReserveringBeheerController.WijzigOmschrijvingInternal
    If varReservering.ReserveringRegel.IsValidIndex(regelIndex) Then
      If String.IsNullOrEmpty(omschrijving) Then
        varReservering.ReserveringRegel(regelIndex).Omschrijving = String.Empty
      Else
        ' Descriptions are cut to 255 characters, and Nothing becomes an empty string.
        varReservering.ReserveringRegel(regelIndex).Omschrijving = omschrijving.Substring(0, Math.Min(omschrijving.Length, 255))
      End If

      Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "WijzigOmschrijving()", omschrijving))
    End If
  End Sub

  ''' <summary>
  ''' Same trimming as the internal variant. In addition, the parent line receives the identical
  ''' text, and AddRegelIfNeeded runs before observers are notified.
  ''' </summary>
  Public Sub WijzigOmschrijving(ByVal regelIndex As Integer, ByVal omschrijving As String) Implements IReserveringBeheerController.WijzigOmschrijving
    If varReservering.ReserveringRegel.IsValidIndex(regelIndex) Then
      If String.IsNullOrEmpty(omschrijving) Then
        varReservering.ReserveringRegel(regelIndex).Omschrijving = String.Empty
      Else
        varReservering.ReserveringRegel(regelIndex).Omschrijving = omschrijving.Substring(0, Math.Min(omschrijving.Length, 255))
      End If

      If varReservering.ReserveringRegel(regelIndex).Parent IsNot Nothing Then
        varReservering.ReserveringRegel(regelIndex).Parent.Omschrijving = varReservering.ReserveringRegel(regelIndex).Omschrijving
      End If

      AddRegelIfNeeded()
      Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "WijzigOmschrijving()", omschrijving))
    End If
  End Sub

  ''' <summary>
  ''' Writes the date without checking the index, unlike the description routines.
  ''' </summary>
  Public Sub WijzigDatum(ByVal index As Integer, ByVal datum As Date) Implements IReserveringBeheerController.WijzigDatum
    varReservering.ReserveringRegel(index).Datum = datum
    Notify(varReservering, New ViewUpdateArgs(False, CrudActie.None, "WijzigDatum()", datum))
  End Sub

  ''' <summary>
  ''' The lock changes only on a valid, printed line with no sub-lines. Any other request is ignored
  ''' with no notification.
  ''' </summary>
  Public Sub LockRow(ByVal regel As Integer, ByVal lock As Boolean) Implements IReserveringBeheerController.LockRow
    If varReservering.ReserveringRegel.IsValidIndex(regel) AndAlso varReservering.ReserveringRegel(regel).HideOnPrint = False AndAlso varReservering.ReserveringRegel(regel).SubRegels.Count <= 0 Then
      varReservering.ReserveringRegel(regel).Lock = lock
      Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "LockRow()", lock))
    End If
  End Sub

  ''' <summary>
  ''' Changing the kind clears the field that no longer applies: any kind other than Accommodatie
  ''' clears Accommodatie, and Accommodatie itself clears Extrakosten.
  ''' </summary>
  Public Sub WijzigRegelSoort(rowHandle As Integer, row As RegelSoort) Implements IReserveringBeheerController.WijzigRegelSoort
    varReservering.ReserveringRegel(rowHandle).RegelSoort = row
    If row <> RegelSoort.Accommodatie Then
      varReservering.ReserveringRegel(rowHandle).Accommodatie = Nothing
    ElseIf row <> RegelSoort.Arrangement Then
      varReservering.ReserveringRegel(rowHandle).Extrakosten = Nothing
    End If
    Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "WijzigRegelSoort()", row))
  End Sub
End Class
End Namespace
