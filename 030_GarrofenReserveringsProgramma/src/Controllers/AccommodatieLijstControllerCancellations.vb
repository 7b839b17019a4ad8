' Defines plain data shapes for booking and cancellation screens. AccommodationWithTravelers keeps
' a traveler list whose length follows a person count. The full constructor takes supplied
' travelers first and fills the remaining slots with new travelers prefilled from the customer.
' Later Persons assignments grow or shrink that list at its end. CancellationPreview gathers
' CancellationLine entries together with totals.
Imports Garrofen.Data.Models

Namespace Controllers

    ''' <summary>
    ''' Both dates are nullable, so either may be absent.
    ''' </summary>
    Public Class AccommodatieMetAankomstVertrek

        Public Property Accommodatie As Accommodatie
        Public Property Aankomst As Date?
        Public Property Vertrek As Date?

    End Class

    Public Class AccommodationWithTravelers
        Private _ID As Integer
        Private _Name As String

        Public Property ID As Integer
            Get
                Return _ID
            End Get
            Set(value As Integer)
                _ID = value
            End Set
        End Property

        Public Property Name As String
            Get
                Return _Name
            End Get
            Set(value As String)
                _Name = value
            End Set
        End Property


        Private _persons As Integer

        ''' <summary>
        ''' Setting Persons resizes Travelers to match, so changing from 2 to 4 appends two new
        ''' travelers and changing from 4 to 1 removes the last three.
        ''' </summary>
        Public Property Persons As Integer
            Get
                Return _persons
            End Get
            Set(value As Integer)

                _persons = value

                ' Travelers appended here carry only customer contact details and the
                ' accommodation ID. Arrival, departure and the Land fallback are set only by the
                ' full constructor.
                While _persons > Me.Travelers.Count
                    Travelers.Add(New ReserveringReiziger() With
                        {
                            .Adres = _klant?.Adres,
                            .Postcode = _klant?.Postcode,
                            .Plaats = _klant?.Woonplaats,
                            .Land = _klant?.Land,
                            .Telefoon = _klant?.TelefoonThuis,
                            .Email = _klant?.Email,
                            .Accommodatie = ID
                        })
                End While
                ' Trimming from the end keeps the travelers that were entered first.
                While _persons < Me.Travelers.Count
                    Travelers.RemoveAt(Travelers.Count - 1)
                End While

            End Set

        End Property
        Private ReadOnly _klant As Klant
        Private _Travelers As List(Of ReserveringReiziger)

        Public Property Travelers As List(Of ReserveringReiziger)
            Get
                Return _Travelers
            End Get
            Set(value As List(Of ReserveringReiziger))
                _Travelers = value
            End Set
        End Property

        ''' <summary>
        ''' Copies the given travelers into a fresh list, leaving Name, ID and the person count at
        ''' their defaults and _klant as Nothing. A Nothing argument makes AddRange throw.
        ''' </summary>
        Sub New(ByVal reizigers As List(Of ReserveringReiziger))
            Travelers = New List(Of ReserveringReiziger)
            Travelers.AddRange(reizigers)
        End Sub

        ''' <summary>
        ''' Builds exactly persons travelers: index i takes reizigers(i) when it exists and a new
        ''' traveler otherwise. With persons 3 and one existing traveler, the result is that
        ''' traveler plus two new ones. Surplus entries in reizigers are dropped, and with zero or
        ''' fewer persons the list stays empty.
        ''' </summary>
        Public Sub New(ByVal accommodatie As Accommodatie, ByVal reizigers As List(Of ReserveringReiziger), ByVal persons As Integer, ByVal klant As Klant, aankomst As Date?, vertrek As Date?)

            Me.Name = accommodatie.Naam
            Me.ID = accommodatie.ID
            ' Writes the backing field, because the Persons setter would read Travelers before it
            ' is created on the next line.
            Me._persons = persons
            Me._klant = klant
            Me.Travelers = New List(Of ReserveringReiziger)

            For index = 0 To persons - 1

                If reizigers.Count > index Then
                    Travelers.Add(reizigers(index))

                Else
                    ' Land falls back to the fixed value 136 when the customer or its Land is
                    ' Nothing.
                    Travelers.Add(New ReserveringReiziger With
                        {
                            .Adres = klant?.Adres,
                            .Postcode = klant?.Postcode,
                            .Plaats = klant?.Woonplaats,
                            .Land = If(klant?.Land, 136),
                            .Telefoon = klant?.TelefoonThuis,
                            .Email = klant?.Email,
                            .Accommodatie = accommodatie.ID,
                            .Aankomst = aankomst,
                            .Vertrek = vertrek
                            })

                End If
            Next

        End Sub

    End Class

    ''' <summary>
    ''' Description is copied from regel.Omschrijving once at construction and does not follow later
    ''' reassignment of that property.
    ''' </summary>
    Public Class CancellationLine

        Property CancelLine As Boolean
        Property Description As String
        Property CancellationAmount As Decimal
        Public Line As ReserveringRegel

        Sub New(ByVal regel As ReserveringRegel, ByVal cancellationAmount As Decimal, ByVal cancelLine As Boolean)
            Line = regel
            Description = regel.Omschrijving
            Me.CancellationAmount = cancellationAmount
            Me.CancelLine = cancelLine

        End Sub
    End Class

    Public Class CancellationPreview

        Property TotalOriginal As Decimal
        Property Payed As Decimal
        Property CancellationAmount As Decimal
        Property Total As Decimal
        Property CancellationId As Integer
        Property ReserveringToCancel As Integer
        ''' <summary>
        ''' Lines starts as an empty list, so callers can add to it without creating it first.
        ''' </summary>
        Property Lines As New List(Of CancellationLine)

    End Class

End Namespace
