' Builds a changeover list per accommodation from reservations for one date or a date range. Each
' printable accommodation line of a reservation becomes an item that first holds that stay as the
' departing side. Items are then paired, so a departure also shows the next arrival on the same
' accommodation, or they are reduced to departure-only or arrival-only rows. Arrival-only rows
' that another item already shows are dropped. The rest are re-added only when their arrival lies
' in the range.
Imports System.Collections.Generic
Imports Garrofen.Business.Interfaces.Models.Reports
Imports Garrofen.Data.Models

Public Class Wissellijst
  Inherits List(Of WissellijstItem)

  ''' <summary>
  ''' Single-day list: the range starts and ends on the given date.
  ''' </summary>
  Public Sub New(lijst As List(Of Reservering), vertrek As Date, instellingenOnline As InstellingenOnline)
    Me.New(lijst, vertrek, vertrek, instellingenOnline)
  End Sub

  Public Sub New(lijst As List(Of Reservering), vanaf As Date, totEnMet As Date, instellingenOnline As InstellingenOnline)
    ' _lijst and _complete hold the same item objects, so changes made in the pairing loop are
    ' also seen by its search in _lijst.
    Dim _lijst As New List(Of WissellijstItem)
    Dim r As Integer
    Dim _complete As New List(Of WissellijstItem)

    For Each _Reservering In lijst
      ' Sorts the caller's reservation lines in place by line number, so the costs collected below
      ' follow line order.
      _Reservering.ReserveringRegel.Sort(Function(a, b) a.Regelnummer.CompareTo(b.Regelnummer))

      For Each rr In _Reservering.ReserveringRegel
        ' Only lines with an accommodation that is shown on print and is not an object give an
        ' item; the stay's own arrival date is kept so in-range arrivals can be found later.
        If rr.Accommodatie IsNot Nothing AndAlso Not rr.HideOnPrint AndAlso Not rr.Accommodatie1.IsObject Then
          Dim item As New WissellijstItem With {
            .Accommodatie = rr.Accommodatie1.Naam,
            .AccommodatieDetails = New AccommodatiePlaceholder(rr.Accommodatie1, instellingenOnline),
            .Aankomst = _Reservering.Aankomstdatum.Date,
            .Vertrek = _Reservering.Vertrekdatum.Date,
            .KlantAankomst = "",
            .KlantVertrek = String.Format("{0} ({1})", _Reservering.Klant.Contactpersoon, _Reservering.AantalPersonen),
            .KlantGegevensVertrek = KlantPlaceholderHelper.LoadKlant(_Reservering.Klant),
            .ReserveringVertrek = New Controllers.ReserveringPlaceholder(_Reservering, False)
          }

          ' Every line of the reservation with optional extra costs is added, so a reservation
          ' with two accommodations gives both items the same costs as separate placeholders.
          For Each rro In _Reservering.ReserveringRegel
            If rro.Extrakosten IsNot Nothing AndAlso Not rro.ExtraKosten1.AltijdToevoegen Then
              Dim drkptok As New Controllers.ReserveringregelPlaceholder
              drkptok.LoadReserveringRegel(rro, 1, instellingenOnline, Nothing)

              item.VertrekKosten.Add(drkptok)
            End If
          Next

          _lijst.Add(item)

          _complete.Add(item)
        End If
      Next
    Next

    ' Sorting by latest departure first and walking backwards handles items from earliest
    ' departure to latest.
    _complete.Sort(Function(a, b) b.Vertrek.Value.CompareTo(a.Vertrek.Value))

    For r = _complete.Count - 1 To 0 Step -1
      Dim bool_kunnen_eindigen_op_de_begindatum As Boolean = False
      ' Takes the earliest arrival on the same accommodation on or after this departure, e.g. a
      ' stay leaving 8 June pairs with one arriving 8 June rather than 10 June.
      Dim et = _lijst.Where(Function(a) _complete(r).Vertrek.HasValue AndAlso a.Aankomst IsNot Nothing AndAlso a.AccommodatieDetails.Id = _complete(r).AccommodatieDetails.Id AndAlso a.Aankomst.Value >= _complete(r).Vertrek.Value).OrderBy(Function(a) a.Aankomst).FirstOrDefault

      ' The next guest's data replace this item's own arrival side, turning it into a changeover
      ' row.
      If et IsNot Nothing Then
        _complete(r).Aankomst = et.Aankomst
        _complete(r).KlantAankomst = et.KlantVertrek
        _complete(r).KlantGegevensAankomst = et.KlantGegevensVertrek
        _complete(r).ReserveringAankomst = et.ReserveringVertrek
        _complete(r).AankomstKosten = et.VertrekKosten

        bool_kunnen_eindigen_op_de_begindatum = True
      End If

      ' Unpaired departure inside the range: the stay's own arrival date is cleared, leaving a
      ' departure-only row.
      If Not bool_kunnen_eindigen_op_de_begindatum AndAlso (_complete(r).Vertrek >= vanaf AndAlso _complete(r).Vertrek <= totEnMet) Then
        If _complete(r).KlantAankomst = "" AndAlso _complete(r).Aankomst IsNot Nothing Then
          _complete(r).Aankomst = Nothing
          Continue For
        End If
      End If

      ' Unpaired stay arriving in the range but not leaving in it: departure data move to the
      ' arrival side, giving an arrival-only row; comparisons with a missing date count as false.
      If Not bool_kunnen_eindigen_op_de_begindatum AndAlso (_complete(r).Aankomst >= vanaf AndAlso _complete(r).Aankomst <= totEnMet) Then
        If _complete(r).KlantAankomst = "" AndAlso _complete(r).Aankomst IsNot Nothing Then
          _complete(r).KlantAankomst = _complete(r).KlantVertrek
          _complete(r).KlantGegevensAankomst = _complete(r).KlantGegevensVertrek
          _complete(r).ReserveringAankomst = _complete(r).ReserveringVertrek

          _complete(r).Vertrek = Nothing
          _complete(r).KlantGegevensVertrek = Nothing
          _complete(r).ReserveringVertrek = Nothing
          _complete(r).KlantVertrek = ""
        End If
      End If
    Next

    ' Example: stays 1–8 June and 8–15 June in one accommodation with range 8 June give a
    ' changeover row for 8 June and an arrival-only row for 8 June, which is dropped next because
    ' the changeover row already shows that arrival.
    Dim eindigingen_na_totEnMet = _complete.WHERE(Function(v) v.Aankomst IsNot Nothing AndAlso v.Vertrek Is Nothing).ToList
    Call eindigingen_na_totEnMet.RemoveAll(Function(v) _complete.Any(Function(a) a IsNot v AndAlso a.Aankomst IsNot Nothing AndAlso a.Aankomst.Value = v.Aankomst.Value AndAlso a.AccommodatieDetails.Id = v.AccommodatieDetails.Id))
    ' Removes every arrival-only item, kept or not; the kept ones return below as new items with
    ' the arrival reduced to its date.
    Call _complete.RemoveAll(Function(v) eindigingen_na_totEnMet.Any(Function(a) a Is v) OrElse (Not eindigingen_na_totEnMet.Any(Function(a) a Is v) AndAlso v.Aankomst IsNot Nothing AndAlso v.Vertrek Is Nothing))

    For Each p In eindigingen_na_totEnMet
      If p.Aankomst >= vanaf AndAlso p.Aankomst <= totEnMet Then
        Call _complete.Add(New WissellijstItem With {
          .Accommodatie = p.Accommodatie,
          .AccommodatieDetails = p.AccommodatieDetails,
          .Aankomst = p.Aankomst.Value.Date,
          .Vertrek = Nothing,
          .KlantAankomst = p.KlantAankomst,
          .KlantVertrek = "",
          .KlantGegevensAankomst = p.KlantGegevensAankomst,
          .ReserveringAankomst = p.ReserveringAankomst
        })
      End If
    Next

    ' Order follows _complete: descending original departure, with re-added arrival-only rows at
    ' the end.
    Me.AddRange(_complete)
  End Sub
End Class

''' <summary>
''' One row: the Vertrek side is the departing stay and the Aankomst side the arriving one; either
''' side may be empty.
''' </summary>
<DebuggerDisplay("vertrek: {ReserveringVertrek.Vertrekdatum} - aankomst: {ReserveringAankomst.Aankomstdatum}")>
Public Class WissellijstItem
  Public Property Accommodatie As String

  Public Property AccommodatieDetails As AccommodatiePlaceholder

  Public Property KlantVertrek As String

  Public Property KlantGegevensAankomst As KlantPlaceholder
  Public Property KlantGegevensVertrek As KlantPlaceholder

  Public Property KlantAankomst As String

  Public Property Aankomst As Date?

  Public Property Vertrek As Date?

  Public Property ReserveringAankomst As Controllers.ReserveringPlaceholder

  Public Property ReserveringVertrek As Controllers.ReserveringPlaceholder

  Public Property ReserveringBezet As Controllers.ReserveringPlaceholder

  ''' <summary>
  ''' After pairing this is the same list object as the arriving item's VertrekKosten.
  ''' </summary>
  Public Property AankomstKosten As New List(Of Controllers.ReserveringregelPlaceholder)
  Public Property VertrekKosten As New List(Of Controllers.ReserveringregelPlaceholder)
End Class
