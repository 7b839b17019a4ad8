Imports System.Runtime.CompilerServices

''' <summary>
''' Check of a bank account number as frmKlant enters it (an IBAN).
''' </summary>
Public Module BankAccountExtensions
    ''' <summary>
    ''' True for an IBAN whose check digits are right: spaces are left out, the first four
    ''' characters move to the end, letters become 10 to 35, and the number modulo 97 is 1.
    ''' </summary>
    <Extension>
    Public Function ValidateBankAccount(value As String) As Boolean
        Dim iban = value.Replace(" ", "").ToUpperInvariant()
        If iban.Length < 15 OrElse iban.Length > 34 OrElse Not iban.All(Function(c) Char.IsLetterOrDigit(c)) Then Return False
        If Not Char.IsLetter(iban(0)) OrElse Not Char.IsLetter(iban(1)) OrElse Not Char.IsDigit(iban(2)) OrElse Not Char.IsDigit(iban(3)) Then Return False
        Dim remainder = 0
        For Each c In iban.Substring(4) & iban.Substring(0, 4)
            Dim digits = If(Char.IsDigit(c), c.ToString(), (AscW(c) - AscW("A"c) + 10).ToString())
            For Each d In digits
                remainder = (remainder * 10 + AscW(d) - AscW("0"c)) Mod 97
            Next
        Next
        Return remainder = 1
    End Function
End Module
