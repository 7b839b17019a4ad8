Imports System.IO
Imports System.Linq
Imports System.Linq.Expressions
Imports DevExpress.Utils.CommonDialogs
Imports DevExpress.XtraEditors
Imports System.Data.Entity
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers
Imports ServiceStack.Text
Imports System.Text.Json
Imports ServiceStack
Imports System.Xml
Public Class frmExportAvs
    ''' <summary>
    ''' ADULT and SENIOR share one code, and BABY and CHILD share another.
    ''' </summary>
    Private Const ADULT As String = "1" 'default kategorie is adult
    Private Const BABY As String = "2"
    Private Const SENIOR As String = "1"
    Private Const CHILD As String = "2"
    Private Const DAYVISIT As String = "5"
    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click
        Try

            Dim dtVanaf = dtVertrekVanaf.DateTime.Date
            Dim dtTot = dtVertrekVanaf.DateTime.Date.AddDays(1)
            Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
                Dim instelling As Instelling = uow.Instelling.AsNoTracking().FirstOrDefault()
                ' Only reservations with one of these status values are exported.
                Dim states() As Integer = {1, 2, 16}
                Dim meldescheine As New Meldescheine
                Dim reserveringen = uow.Reservering.FindAll.Include(Function(r) r.ReserveringReiziger).Include("Klant").Where(Function(r) r.Aankomstdatum >= dtVanaf AndAlso r.Aankomstdatum <= dtTot AndAlso r.IsDeleted Is Nothing AndAlso states.Contains(r.Status)).ToList
                Dim landen = (From r In reserveringen Select r.Klant.Land).ToList
                Dim landomschrijvingen = uow.LandOmschrijving.FindWhere(Function(l) landen.Contains(l.Land) AndAlso l.Taal = 2).ToList()

                Using xtra = New XtraFolderBrowserDialog()
                    xtra.DialogStyle = FolderBrowserDialogStyle.Wide
                    If xtra.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                        Dim folder = New DirectoryInfo(xtra.SelectedPath)
                        ' The prefix includes the arrival date, so numbering restarts for each
                        ' arrival day.
                        Dim fileName = $"{DatabaseController.DatabaseName}_{dtVanaf:yyMMdd}"
                        Dim fileNo = 1
                        Dim reserveringnummers = New List(Of String)()
                        ' Every file whose name starts with this prefix counts as an earlier
                        ' export, so two existing files make the new one "_3". A file that fails
                        ' to parse goes to the catch and nothing is written.
                        Dim files = folder.GetFiles($"{fileName}*", SearchOption.TopDirectoryOnly)
                        For Each file In files
                            fileNo = fileNo + 1
                            Dim form = StringUtils.FromXmlString(Of Meldescheine)(IO.File.ReadAllText(file.FullName))
                            For Each item In form.Meldeschein
                                reserveringnummers.Add(item.ResIDBZ)
                            Next
                        Next
                        For Each reservering In reserveringen
                            ' Matched as text because ResIDBZ is stored as the reservation
                            ' number's string form. A reservation already in an earlier file is
                            ' never exported again.
                            If Not reserveringnummers.Contains(reservering.Reserveringnummer.ToString()) Then
                                Dim meldeschein = New Meldeschein With {
                                        .HerkunftsID = "Garrofen",
                                        .Benutzer = "Melrevan - " & (GebruikerBeheerController.CurrentUser)?.Naam(),
                                        .ResIDBZ = reservering.Reserveringnummer.ToString(),
                                        .Anrede = If(String.IsNullOrWhiteSpace(GetAnrede(reservering.Klant.Aanhef)), ".", GetAnrede(reservering.Klant.Aanhef)),
                                        .Name = If(String.IsNullOrWhiteSpace(reservering.Klant.Achternaam), ".", reservering.Klant.Achternaam),
                                        .Vorname = If(String.IsNullOrWhiteSpace(reservering.Klant.Voornaam), ".", reservering.Klant.Voornaam),
                                        .Strasse = If(String.IsNullOrWhiteSpace(reservering.Klant.Adres), ".", reservering.Klant.Adres),
                                        .Hausnummer = If(String.IsNullOrWhiteSpace(reservering.Klant.Huisnummer), ".", reservering.Klant.Huisnummer),
                                        .Plz = If(String.IsNullOrWhiteSpace(reservering.Klant.Postcode), ".", reservering.Klant.Postcode),
                                        .Ort = If(String.IsNullOrWhiteSpace(reservering.Klant.Woonplaats), ".", reservering.Klant.Woonplaats)
                                      }
                                Dim landOmschrijving = landomschrijvingen.Where(Function(l) l.Land = reservering.Klant.Land).FirstOrDefault()
                                meldeschein.Land = If(String.IsNullOrWhiteSpace(landOmschrijving.Omschrijving), ".", landOmschrijving.Omschrijving)
                                meldeschein.Anreise = reservering.Aankomstdatum.ToString("yyyy-MM-dd")
                                meldeschein.Abreise = reservering.Vertrekdatum.ToString("yyyy-MM-dd")
                                ' The first traveller stands for the main guest. ID number, plate
                                ' and age category are only filled when that traveller has a birth
                                ' date, otherwise the category defaults to ADULT.
                                If reservering.ReserveringReiziger.Count > 0 AndAlso reservering.ReserveringReiziger(0).Geboortedatum.HasValue Then
                                    meldeschein.Gebdatum = reservering.ReserveringReiziger(0).Geboortedatum.Value.ToString("yyyy-MM-dd")
                                    meldeschein.Ausweisnr = reservering.ReserveringReiziger(0).IdKaart
                                    meldeschein.Kfzkennzeichen = reservering.ReserveringReiziger(0).Kenteken
                                    meldeschein.Kategorie = GetKategorie(reservering.ReserveringReiziger(0).Geboortedatum.Value, reservering.Aankomstdatum, reservering.Vertrekdatum, instelling)
                                Else
                                    meldeschein.Kategorie = ADULT
                                End If
                                If reservering.AantalPersonen = 1 Then
                                    meldeschein.Begleitperson = New List(Of Begleitperson)
                                    For i As Integer = 1 To reservering.ReserveringReiziger.Count - 1
                                        meldeschein.Begleitperson.Add(New Begleitperson With {
                                            .[Name] = If(String.IsNullOrWhiteSpace(reservering.ReserveringReiziger(i).Naam), ".", reservering.ReserveringReiziger(i).Naam),
                                            .Gebdatum = If(reservering.ReserveringReiziger(i).Geboortedatum Is Nothing, Nothing, reservering.ReserveringReiziger(i).Geboortedatum.Value.ToString("yyyy-MM-dd")),
                                            .Anreise = If(reservering.ReserveringReiziger(i).Aankomst, reservering.Aankomstdatum).ToString("yyyy-MM-dd"),
                                            .Abreise = If(reservering.ReserveringReiziger(i).Vertrek, reservering.Vertrekdatum).ToString("yyyy-MM-dd"),
                                            .Kategorie = GetKategorie(reservering.ReserveringReiziger(i).Geboortedatum.GetValueOrDefault(), If(reservering.ReserveringReiziger(i).Aankomst, reservering.Aankomstdatum), If(reservering.ReserveringReiziger(i).Vertrek, reservering.Vertrekdatum), instelling)
                                        })
                                    Next

                                Else
                                    meldeschein.Gruppe = New List(Of Gruppe)
                                    ' A one-night stay reports everyone except the main guest as a
                                    ' single DAYVISIT group.
                                    If (reservering.Vertrekdatum.Date - reservering.Aankomstdatum.Date).Days = 1 Then
                                        meldeschein.Gruppe.Add(New Gruppe() With {.Anzahl = (reservering.AantalPersonen - 1).ToString(), .Kategorie = DAYVISIT})
                                    Else
                                        If reservering.Volwassen + reservering.Senior.GetValueOrDefault() > 0 Then
                                            ' Only one group is added. The main guest is taken out
                                            ' of the adult count, and children are only counted
                                            ' when there are no adults. For example, 2 adults, 1
                                            ' senior and 2 children give one ADULT group of 2.
                                            meldeschein.Gruppe.Add(New Gruppe() With {.Anzahl = (reservering.Volwassen + reservering.Senior.GetValueOrDefault() - 1).ToString(), .Kategorie = ADULT})
                                        ElseIf reservering.Baby.GetValueOrDefault() + reservering.Kind.GetValueOrDefault() > 0 Then
                                            meldeschein.Gruppe.Add(New Gruppe() With {.Anzahl = (reservering.Baby.GetValueOrDefault() + reservering.Kind.GetValueOrDefault()).ToString(), .Kategorie = CHILD})
                                        End If
                                    End If
                                End If
                                meldescheine.Meldeschein.Add(meldeschein)
                            End If
                        Next
                        If meldescheine.Meldeschein.Count = 0 Then
                            XtraMessageBox.Show(Me, "No reservations to be exported", "No Export", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            ' The file is written only when at least one new reservation was
                            ' found.
                            Dim avsXml As String = StringUtils.ToXmlString(meldescheine)
                            IO.File.WriteAllText(IO.Path.Combine(xtra.SelectedPath, $"{DatabaseController.DatabaseName}_{dtVanaf:yyMMdd}_{fileNo}.xml"), avsXml)
                        End If
                    End If
                End Using
            End Using
            ' Also runs when the folder dialog is cancelled or nothing new was found.
            Close()
        Catch ex As Exception
            ' Any error shows its message and leaves the form open.
            XtraMessageBox.Show(Me, ex.Message)
        End Try
    End Sub
    Private Function GetKategorie(geboortedatum As Date, aankomst As Date, vertrek As Date, instelling As Instelling) As String
        Dim today As Date = Date.Today
        ' A one-night stay is DAYVISIT whatever the age.
        If (vertrek.Date - aankomst.Date).Days = 1 Then
            Return DAYVISIT
        End If
        ' Age is taken at today's date, not at arrival, and is one less when this year's birthday
        ' is still ahead.
        Dim age As Integer = today.Year - geboortedatum.Year
        If geboortedatum > today.AddYears(-age) Then age -= 1
        ' Limits are inclusive. A missing Baby or Kind setting counts as 0, and a missing Senior
        ' setting means no one is over it.
        If age <= instelling.Baby.GetValueOrDefault() Then
            Return CHILD
        ElseIf (age > instelling.Baby.GetValueOrDefault() AndAlso age <= instelling.Kind.GetValueOrDefault()) Then
            Return CHILD
        ElseIf (age > instelling.Senior.GetValueOrDefault(Integer.MaxValue)) Then
            Return ADULT
        Else
            Return ADULT
        End If
    End Function
    Private Function GetAnrede(aanhef As String) As String
        If String.IsNullOrEmpty(aanhef) Then Return ""
        Dim heren As String() = {"de heer", "herrn", "herr", "monsieur", "herr", "dhr", "sir", "mr"}
        Dim dames As String() = {"mevrouw", "mrs", "madame", "mw", "mevr", "ms", "frau"}
        ' Matching ignores case and dots, so "Dhr." and "dhr" both give Herr. An unknown
        ' salutation returns "" and the caller writes "." instead.
        If heren.Contains(aanhef.ToLower().Replace(".", "")) Then
            Return "Herr"
        ElseIf dames.Contains(aanhef.ToLower().Replace(".", "")) Then
            Return "Frau"
        Else
            Return ""
        End If
    End Function
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Close()
    End Sub

    Private Sub dtVertrekVanaf_EditValueChanged(sender As Object, e As EventArgs) Handles dtVertrekVanaf.EditValueChanged

    End Sub
End Class
