' Maps each System.DayOfWeek value to the matching Dutch-named DagenVanDeWeek member through one
' extension method.
Namespace Controllers
Public Module DayOfWeekExtension

    <System.Runtime.CompilerServices.Extension>
    Public Function ToDagenVanDeWeek(dayOfWeek As System.DayOfWeek) As DagenVanDeWeek
        ' Each case is mapped explicitly, so the result does not depend on DagenVanDeWeek's
        ' numbering.
        Select Case dayOfWeek
            Case System.DayOfWeek.Sunday
                Return DagenVanDeWeek.Zondag
            Case System.DayOfWeek.Monday
                Return DagenVanDeWeek.Maandag
            Case System.DayOfWeek.Tuesday
                Return DagenVanDeWeek.Dinsdag
            Case System.DayOfWeek.Wednesday
                Return DagenVanDeWeek.Woensdag
            Case System.DayOfWeek.Thursday
                Return DagenVanDeWeek.Donderdag
            Case System.DayOfWeek.Friday
                Return DagenVanDeWeek.Vrijdag
            Case System.DayOfWeek.Saturday
                Return DagenVanDeWeek.Zaterdag
        End Select
        ' This is reached only for values outside the seven defined days, such as CType(7,
        ' DayOfWeek), and it yields DagenVanDeWeek's zero default.
        Return Nothing
    End Function

End Module
End Namespace
