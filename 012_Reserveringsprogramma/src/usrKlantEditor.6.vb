Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma

Partial Public Class usrKlantEditor
    Inherits UserControl
    Implements IObserver(Of Klant, ViewUpdateArgs)
    Implements IObserver(Of List(Of Taal), ViewUpdateArgs)
    Implements IObserver(Of List(Of Land), ViewUpdateArgs)
    Implements IObserver(Of Instelling, ViewUpdateArgs)
    Implements IObserver(Of List(Of ReserveringLijstItem), ViewUpdateArgs)

End Class
