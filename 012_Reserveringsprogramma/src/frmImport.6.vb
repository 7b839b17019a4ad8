' Imports customer records from the rows of _dataTable, where each of 26 fixed mapping positions
' names the source column for one customer field. Each row is read through FindImportMapping and
' FindByName, turned into flags, combined names and truncated strings, then written through one
' shared KlantBeheerController, which either loads the customer by number or creates a new one.
' Country and language names are resolved to IDs through caches that last for one import. Problems
' go into errors with the row number and the import carries on, and the customer list is notified
' once after the loop ends. Option Compare Text makes the plain string comparisons such as = "1"
' ignore case.
Option Compare Text

#Region " Imports "

Imports Garrofen.Components.Components
Imports Garrofen.Data.Models
Imports Garrofen.Data.Models.Enums
Imports Garrofen.ReserveringsProgramma.BeveiligingsService
Imports Garrofen.ReserveringsProgramma.Controllers
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraEditors
Imports Microsoft.VisualBasic.FileIO
Imports System.IO
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Components
#End Region

Partial Public Class frmImport
    Inherits DevExpress.XtraEditors.XtraForm

#Region " Fields "

#End Region

#Region " Private methods "

    Private Sub ImportKlanten()

        ' Caches country and language name to ID, so each distinct name is looked up only once per
        ' import.
        Dim landen As New Dictionary(Of String, Integer)
        Dim talen As New Dictionary(Of String, Integer)

        Using mgr As New KlantBeheerController
            ' Switched off for the whole loop and restored after it, with a single list
            ' notification sent once the import is done.
            mgr.DisableNotify = True

            ' Used only to turn the row index into a progress percentage.
            Dim count As Integer = _dataTable.Count

            For r As Integer = 0 To _dataTable.Count - 1

                ' The mapping index fixes the meaning of each field: index 0 is always the contact
                ' person and 25 the memo, so the mapping list must keep this order.
                Dim contactpersoon As String = FindByName(FindImportMapping(0).SourceField).GetValue(_dataTable(r))
                Dim aanhef As String = FindByName(FindImportMapping(1).SourceField).GetValue(_dataTable(r))
                Dim voornaam As String = FindByName(FindImportMapping(2).SourceField).GetValue(_dataTable(r))
                Dim achternaam As String = FindByName(FindImportMapping(3).SourceField).GetValue(_dataTable(r))
                Dim tussenvoegsel As String = FindByName(FindImportMapping(4).SourceField).GetValue(_dataTable(r))
                Dim bedrijfsnaam As String = FindByName(FindImportMapping(5).SourceField).GetValue(_dataTable(r))
                Dim straat As String = FindByName(FindImportMapping(6).SourceField).GetValue(_dataTable(r))
                Dim huisnummer As String = FindByName(FindImportMapping(7).SourceField).GetValue(_dataTable(r))
                Dim toevoeging As String = FindByName(FindImportMapping(8).SourceField).GetValue(_dataTable(r))
                Dim adres As String = FindByName(FindImportMapping(9).SourceField).GetValue(_dataTable(r))
                Dim adres2 As String = FindByName(FindImportMapping(10).SourceField).GetValue(_dataTable(r))
                Dim postcode As String = FindByName(FindImportMapping(11).SourceField).GetValue(_dataTable(r))
                Dim woonplaats As String = FindByName(FindImportMapping(12).SourceField).GetValue(_dataTable(r))
                Dim land As String = FindByName(FindImportMapping(13).SourceField).GetValue(_dataTable(r))
                Dim klantnummer As String = FindByName(FindImportMapping(14).SourceField).GetValue(_dataTable(r))
                Dim telefoon As String = FindByName(FindImportMapping(15).SourceField).GetValue(_dataTable(r))
                Dim mobiel As String = FindByName(FindImportMapping(16).SourceField).GetValue(_dataTable(r))
                Dim email As String = FindByName(FindImportMapping(17).SourceField).GetValue(_dataTable(r))
                Dim email2 As String = FindByName(FindImportMapping(18).SourceField).GetValue(_dataTable(r))
                Dim taal As String = FindByName(FindImportMapping(19).SourceField).GetValue(_dataTable(r))
                Dim iban As String = FindByName(FindImportMapping(20).SourceField).GetValue(_dataTable(r))
                Dim bic As String = FindByName(FindImportMapping(21).SourceField).GetValue(_dataTable(r))
                Dim bedrijf As String = FindByName(FindImportMapping(22).SourceField).GetValue(_dataTable(r))
                Dim alert As String = FindByName(FindImportMapping(23).SourceField).GetValue(_dataTable(r))
                Dim mailen As String = FindByName(FindImportMapping(24).SourceField).GetValue(_dataTable(r))
                Dim memo As String = FindByName(FindImportMapping(25).SourceField).GetValue(_dataTable(r))

                Dim _bedrijf As Boolean = False
                ' Accepts "1" or anything Boolean.TryParse understands, such as "true". Any other
                ' text, like "ja", leaves the flag False because a failed TryParse writes False.
                If Not String.IsNullOrWhiteSpace(bedrijf) AndAlso bedrijf = "1" Then
                    _bedrijf = True
                ElseIf Not String.IsNullOrWhiteSpace(bedrijf) Then
                    Boolean.TryParse(bedrijf, _bedrijf)
                End If

                Dim _mailen As Boolean = False
                If Not String.IsNullOrWhiteSpace(mailen) AndAlso mailen = "1" Then
                    _mailen = True
                ElseIf Not String.IsNullOrWhiteSpace(mailen) Then
                    Boolean.TryParse(mailen, _mailen)
                End If


                Try
                    ' Only Nothing falls back to Nederland; an empty string is kept as the country
                    ' name.
                    If land Is Nothing Then
                        land = "Nederland"
                    End If
                    ' The Try also catches dictionary failures. When taal is Nothing, ContainsKey
                    ' throws ArgumentNullException, so that row is skipped with a general error.
                    ' Rows are reported as r + 2, so the first data row (r = 0) shows as regel 2.
                    If landen.ContainsKey(land) AndAlso landen(land) = -1 Then
                        errors.Add($"Land met naam {land} niet gevonden, regel {(r + 2)} overgeslagen")
                        Continue For
                    End If
                    If talen.ContainsKey(taal) AndAlso talen(taal) = -1 Then
                        errors.Add($"Taal met naam {taal} niet gevonden, regel {(r + 2)} overgeslagen")
                        Continue For
                    End If
                Catch ex As Exception
                    errors.Add($"Fout gevonden, regel {(r + 2)} overgeslagen")
                    Continue For
                End Try

                ' Existing customers are matched on the raw klantnummer text. When no match is
                ' found, a new record is created as Bedrijf or Klant from the parsed flag, and
                ' existing records keep their type.
                If Not mgr.Read(klantnummer) Then
                    mgr.Create(If(_bedrijf, KlantType.Bedrijf, KlantType.Klant))
                End If

                mgr.WijzigAanhef(aanhef)
                mgr.WijzigVoornaam(voornaam)
                mgr.WijzigTussenvoegsel(tussenvoegsel)
                mgr.WijzigMailen(_mailen)

                If Not String.IsNullOrWhiteSpace(achternaam) Then
                    ' Cut to at most 50 characters, so a 60-character surname is stored as its
                    ' first 50.
                    mgr.WijzigAchternaam(achternaam.Substring(0, Math.Min(achternaam.Length, 50)))
                End If


                If Not String.IsNullOrWhiteSpace(contactpersoon) Then
                    mgr.WijzigContactpersoon(contactpersoon.Substring(0, Math.Min(contactpersoon.Length, 255)))
                Else
                    ' Built from the name parts that are not empty, joined with spaces. For
                    ' example "Dhr", "Jan", "" and "Jansen" give "Dhr Jan Jansen"; a part made
                    ' only of spaces is still included.
                    contactpersoon = String.Join(" ",
                    {aanhef, voornaam, tussenvoegsel, achternaam}.Where(Function(s) (Not String.IsNullOrEmpty(s))))
                    If Not String.IsNullOrWhiteSpace(contactpersoon) Then
                        mgr.WijzigContactpersoon(contactpersoon.Substring(0, Math.Min(contactpersoon.Length, 255)))
                    End If

                End If


                If Not String.IsNullOrWhiteSpace(bedrijfsnaam) Then
                    mgr.WijzigBedrijfsnaam(bedrijfsnaam.Substring(0, Math.Min(bedrijfsnaam.Length, 50)))
                End If
                mgr.WijzigStraat(straat)
                mgr.WijzigHuisnummer(huisnummer)
                mgr.WijzigHuisnummerToevoeging(toevoeging)

                If Not String.IsNullOrWhiteSpace(adres) Then
                    mgr.WijzigAdres(adres)

                Else
                    ' Falls back to street, number and suffix joined the same way, e.g.
                    ' "Dorpsstraat 12 A". It is written even when it ends up empty.
                    adres = String.Join(" ",
                                   {straat, huisnummer, toevoeging}.Where(Function(s) (Not String.IsNullOrEmpty(s))))
                    mgr.WijzigAdres(adres)

                End If
                mgr.WijzigAdres2(adres2)

                mgr.WijzigPostcode(postcode)

                mgr.WijzigWoonPlaats(woonplaats)
                mgr.WijzigMemo(memo)

                ' An unknown country does not skip the row: it is stored with the ID of Nederland,
                ' and a warning is added to errors.
                If Not landen.ContainsKey(land) Then
                    Dim lnd = LandLijstController.FindByNaam(land)
                    If lnd Is Nothing Then
                        landen.Add(land, LandLijstController.FindByNaam("Nederland").ID)
                        errors.Add($"Land met naam {land} niet gevonden")
                    Else
                        landen.Add(land, lnd.ID)
                    End If
                End If
                mgr.WijzigLand(landen(land))

                Dim km As Integer
                ' A failed parse leaves km at 0, so the number is not changed. A numeric value is
                ' written back normalised, e.g. "0042" becomes "42".
                Integer.TryParse(klantnummer, km)

                If km > 0 Then
                    mgr.WijzigKlantnummer(km.ToString())
                End If

                If Not String.IsNullOrWhiteSpace(telefoon) Then
                    ' Telephone and mobile numbers are cut to 49 characters.
                    mgr.WijzigTelefoonnummer(telefoon?.Substring(0, Math.Min(telefoon.Length, 49)))
                End If

                If Not String.IsNullOrWhiteSpace(mobiel) Then
                    mgr.WijzigMobielnummer(mobiel?.Substring(0, Math.Min(mobiel.Length, 49)))
                End If

                mgr.WijzigEmail(email)
                mgr.WijzigEmail2(email2)

                ' An unknown language falls back to ID 1 with a warning, and the row is still
                ' imported.
                If Not talen.ContainsKey(taal) Then
                    Dim tal = TaalLijstController.FindByNaam(taal)
                    If tal Is Nothing Then
                        talen.Add(taal, 1)
                        errors.Add($"Taal met naam {taal} niet gevonden")
                    Else
                        talen.Add(taal, tal.ID)
                    End If
                End If

                mgr.WijzigTaal(talen(taal))
                mgr.WijzigIBAN(iban)
                mgr.WijzigBIC(bic)
                mgr.WijzigAlert(alert)

                Try
                    ' A failed save skips only this row. The status text and progress bar are
                    ' updated whether or not the save worked.
                    mgr.Update(True)

                    lblStatus.Text = $"Importeren {contactpersoon} {adres}"
                    ' Dividing by count / 100 gives a percentage: with 200 rows, r = 49 shows 50 /
                    ' 2 = 25. An empty table never enters the loop, so nothing is divided.
                    ProgressBarControl1.EditValue = (r + 1) / (count / 100)
                    ' Lets the form repaint and show progress while this long loop runs on the UI
                    ' thread.
                    Application.DoEvents()

                Catch ex As Exception
                    lblStatus.Text = $"Importeren mislukt {contactpersoon} {adres}"
                    ProgressBarControl1.EditValue = (r + 1) / (count / 100)
                    Application.DoEvents()

                    errors.Add($"Fout gevonden, regel {(r + 2)} overgeslagen")
                    Continue For
                End Try


            Next

            ' Notification is switched back on before the Using block disposes the controller. The
            ' single KlantLijstController.Notify with CrudActie.Alle after the block then stands
            ' in for all the per-row changes.
            mgr.DisableNotify = False

        End Using

        'Notify
        KlantLijstController.InstanceGet().Notify(Nothing, CrudActie.Alle)

    End Sub


#End Region

End Class
