' Finds the reservations that book an accommodation with linked accommodations but lack a line for
' one of those linked ones. It builds a map from each accommodation with a non-empty
' LinkedAccommodations to its parsed IDs, lets the database narrow to not-deleted reservations
' that touch any key, and then checks each candidate's lines in memory.
Imports Garrofen.Data
Imports Garrofen.Data.Models

Namespace Controllers
    Partial Public Class ReserveringLijstController
        ''' <summary>
        ''' The reservations (not deleted) that book an accommodation with linked accommodations
        ''' (LinkedAccommodations, comma-separated IDs) but have no line for one of those linked
        ''' accommodations, as moving a reservation adds them.
        ''' </summary>
        Public Shared Function CheckLinkedAccommodations() As List(Of Reservering)
            Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
                ' Entries are split on commas and blank ones skipped, so "5,,7" gives [5, 7]; CInt
                ' throws on an entry that is not a number.
                Dim gekoppeld = uow.Accommodatie.FindWhere(Function(a) a.LinkedAccommodations IsNot Nothing AndAlso a.LinkedAccommodations <> "").ToList().
                    ToDictionary(Function(a) a.ID, Function(a) a.LinkedAccommodations.Split(","c).Where(Function(s) Not String.IsNullOrWhiteSpace(s)).Select(Function(s) CInt(s)).ToList())
                Dim ids = gekoppeld.Keys.ToList()
                ' Only a first filter in the database: a reservation qualifies if any line books a
                ' key of the map.
                Dim kandidaten = uow.Reservering.IncludeOptimizedByPath("ReserveringRegel").
                    Where(Function(r) r.IsDeleted Is Nothing AndAlso r.ReserveringRegel.Any(Function(g) ids.Contains(g.Accommodatie.Value))).ToList()
                Return kandidaten.Where(Function(r)
                                            ' Lines without an accommodation are left out, both as
                                            ' linking lines and as lines that could fill a link.
                                            Dim regels = r.ReserveringRegel.Where(Function(g) g.Accommodatie.HasValue).ToList()
                                            ' Example: accommodation 3 links [5, 7]; lines on 3
                                            ' and 5 miss 7, so the reservation is returned, while
                                            ' lines on 3, 5 and 7 drop it.
                                            Return regels.Where(Function(g) gekoppeld.ContainsKey(g.Accommodatie.Value)).
                                                Any(Function(g) gekoppeld(g.Accommodatie.Value).Any(Function(l) Not regels.Any(Function(x) x.Accommodatie.Value = l)))
                                        End Function).ToList()
            End Using
        End Function
    End Class
End Namespace
