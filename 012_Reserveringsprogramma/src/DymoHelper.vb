' Prints a customer's address label by running an external PrintLabel.exe from the dymo folder,
' passing the assembled address text, an optional KIX code and a label template path as /objdata
' arguments. Print compares the customer's country with the one named Nederland to tell foreign
' addresses from domestic ones. Foreign addresses get a country line. Domestic addresses get a
' normalised postcode and, when the KIX font and a code are both available, the KIX template.
' Template files in Documents\Garrofen take precedence over those next to the executable.
Option Compare Text

Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers

Public Class DymoHelper

    ''' <summary>
    ''' Created once and shared by every caller of KixFont. If the font is not installed,
    ''' System.Drawing substitutes another family, and the name check in Print then turns KIX
    ''' printing off.
    ''' </summary>
    Private Shared _kixFont As Font = New Font("KIX Barcode", 10, FontStyle.Regular)
    Public Shared Function KixFont() As Font
        Return _kixFont
    End Function

    ''' <summary>
    ''' A template in the user's Documents\Garrofen folder takes precedence over the one next to the
    ''' executable.
    ''' </summary>
    Public Shared Function GetAddressLabel() As String
        Dim documentsPath = String.Format("{0}\Garrofen\Adres.label", My.Computer.FileSystem.SpecialDirectories.MyDocuments)
        If System.IO.File.Exists(documentsPath) Then Return documentsPath
        Return Application.StartupPath & "\Adres.label"
    End Function

    ''' <summary>
    ''' Uses the same Documents-first precedence as GetAddressLabel, but for the template that also
    ''' holds a KIX barcode field.
    ''' </summary>
    Private Shared Function GetAddressWithKixLabel() As String
        Dim documentsPath = String.Format("{0}\Garrofen\AdresKix.label", My.Computer.FileSystem.SpecialDirectories.MyDocuments)
        If System.IO.File.Exists(documentsPath) Then Return documentsPath
        Return Application.StartupPath & "\AdresKix.label"
    End Function

    Public Shared Sub Print(ByVal klant As Klant)
        ' If no country named Nederland is found, the comparison yields Nothing and
        ' GetValueOrDefault turns it into False, so the customer is treated as domestic.
        Dim isBuitenland As Boolean = (klant.Land <> LandLijstController.FindByNaam("Nederland")?.ID).GetValueOrDefault()
        Dim Afwijkende_Klantgegevens As String = klant.Contactpersoon & Environment.NewLine & klant.Adres & Environment.NewLine & GetPostCode(isBuitenland, klant.Postcode) & " " & klant.Woonplaats?.ToUpper & Environment.NewLine
        Dim KIX = ""
        Dim Bedrijfsnaam = ""
        Dim labelTemplate As String = Nothing

        If isBuitenland Then
            Dim land = LandLijstController.FindByiD(klant.Land, Nothing)
            Afwijkende_Klantgegevens = Afwijkende_Klantgegevens & land.Landnaam
        ElseIf _kixFont.FontFamily.Name = "KIX Barcode" AndAlso Not String.IsNullOrWhiteSpace(klant.KixCode) Then
            KIX = klant.KixCode
            Try
                labelTemplate = GetAddressWithKixLabel()
            Catch ex As Exception
                labelTemplate = GetAddressLabel()
            End Try
        End If

        ' The company name is prepended after the country was appended, so it ends up as the first
        ' line, above the contact person.
        Afwijkende_Klantgegevens = klant.Bedrijfsnaam & Environment.NewLine & Afwijkende_Klantgegevens

        ' Relative paths resolve against the current working directory. The executable is restored
        ' from the .bkz copy only when it is absent.
        If System.IO.File.Exists("dymo\PrintLabel.exe") = False Then
            System.IO.File.Copy("dymo\PrintLabel.bkz", "dymo\PrintLabel.exe")
        End If

        Using p As Process = New Process()
            p.StartInfo.RedirectStandardOutput = True
            p.StartInfo.UseShellExecute = False
            p.StartInfo.CreateNoWindow = True
            p.StartInfo.Arguments = $"/objdata ""Adres={EscapeArgument(Afwijkende_Klantgegevens)}"" /objdata ""KIX={EscapeArgument(KIX)}"" /objdata ""Bedrijfsnaam={EscapeArgument(Bedrijfsnaam)}"" ""{labelTemplate}"" "
            p.StartInfo.FileName = "dymo\PrintLabel.exe"
            ' The Using block disposes only the Process object. The label program keeps running,
            ' and Print returns without waiting for it or reading its output.
            p.Start()
        End Using
    End Sub

    Private Shared Function EscapeArgument(ByVal value As String) As String
        If value Is Nothing Then Return value
        ' Escaping inner double quotes keeps each quoted /objdata value a single argument, e.g.
        ' Foo "Bar" becomes Foo \"Bar\".
        Return value.Replace("""", "\""")
    End Function

    Private Shared Function GetPostCode(ByVal isBuitenland As Boolean, ByVal postcode As String) As String
        If isBuitenland Then
            Return postcode
        End If

        ' All whitespace is stripped, so "1234 ab" becomes "1234ab". Values shorter than four
        ' characters are returned as they are.
        Dim trimmedPostCode = New String(postcode.Where(Function(x) Not Char.IsWhiteSpace(x)).ToArray)
        If trimmedPostCode.Length < 4 Then
            Return trimmedPostCode
        End If

        ' A space is inserted after the fourth character once the value is uppercased: "1234ab"
        ' becomes "1234 AB".
        Return trimmedPostCode?.ToUpper()?.Insert(4, " ")
    End Function

End Class
