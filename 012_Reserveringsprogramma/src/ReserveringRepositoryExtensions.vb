Imports System.Runtime.CompilerServices
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models

''' <summary>
''' Queries on the reservations of a unit of work that the reservation editor uses.
''' </summary>
Public Module ReserveringRepositoryExtensions
    ''' <summary>
    ''' The package lines of the requested reservations (status Aanvraag), each with its reservation ID
    ''' and its RolIndex: its position among its reservation's package lines by line number.
    ''' </summary>
    <Extension>
    Public Function GetAangevraagd(reserveringen As IRepository(Of Reservering)) As Task(Of List(Of (Integer, ReserveringRegel)))
        Return Task.Run(Function()
                            Dim regels = reserveringen.Where(Function(r) r.Status = ReserveringStatus.Aanvraag).SelectMany(Function(r) r.ReserveringRegel).
                                Where(Function(rr) rr.RegelSoort = RegelSoort.Arrangement).OrderBy(Function(rr) rr.Regelnummer).ToList()
                            Return regels.GroupBy(Function(rr) rr.Reservering).SelectMany(Function(g) g.Select(Function(rr, i)
                                                                                                                  rr.RolIndex = i
                                                                                                                  Return (g.Key, rr)
                                                                                                              End Function)).ToList()
                        End Function)
    End Function
End Module
