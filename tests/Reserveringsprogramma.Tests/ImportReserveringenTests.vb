' Runs frmImport's private reservation import against garrofen_test on a six-row CSV sheet and
' checks the adults and children stored per reservation. The constructor configures the container
' and sets the connection string before the test runs. The test stores a customer and five units
' under a fresh name, writes the sheet, places it in the form through reflection, maps target
' fields to columns of the same name, invokes the import, and reads the customer's reservations
' back.
Imports System.ComponentModel
Imports System.IO
Imports System.Reflection
Imports DevExpress.DataAccess.Excel
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers
Imports SqlServerStandIn
Imports Xunit

' frmImport's reservation import (the window needs a display: test.sh runs the tests under xvfb-run) on
' garrofen_test: the sheet as the file button reads it, its columns mapped by name, then the import.
Public Class ImportReserveringenTests
    Public Sub New()
        Global.Reserveringsprogramma.StartContainer.Configure()
        DatabaseController.ConnectionString = MariaDbSetup.ConnectionString("garrofen_test")
    End Sub

    <Fact>
    Public Sub EachImportedReservationKeepsTheGuestsOfItsOwnRows()
        ' A fresh eight-character name keeps this run's customer, units and cost descriptions
        ' apart from those of earlier runs in the shared database.
        Dim naam = "Import " & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim klant As New Klant With {.Contactpersoon = naam, .Code = naam, .Land = 136, .Taal = 1}
        Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
            uow.Klant.Add(klant)
            For Each eenheid In {"A", "B", "C", "D", "E"}
                uow.Accommodatie.Add(New Accommodatie With {.Naam = naam & eenheid, .ReserveringGroepID = 2, .OnlineBeschikbaar = True})
            Next
            uow.Commit()
        End Using
        ReserveringFactuurBetalingTests.LeegEenhedenLijst()
        Dim bestand = Path.Combine(Path.GetTempPath(), naam & ".csv")
        ' Row D carries the malformed guests tag ax2, and the last two rows are identical. The
        ' quotes keep C's 4x1;1x2 as one field despite the semicolon separator.
        File.WriteAllLines(bestand, {"Accommodatie;Klant;Aankomstdatum;Vertrekdatum;Volwassenen;KostenPrijs;KostenOmschrijving;Gasten",
                                     $"{naam}A;{naam};2029-11-03;2029-11-10;3;450;{naam}1;",
                                     $"{naam}B;{naam};2029-11-03;2029-11-10;1;600;{naam}2;2x1",
                                     $"{naam}C;{naam};2029-11-03;2029-11-10;1;500;{naam}3;""4x1;1x2""",
                                     $"{naam}D;{naam};2029-11-03;2029-11-10;1;400;{naam}4;ax2",
                                     $"{naam}E;{naam};2029-11-03;2029-11-10;2;300;{naam}5;",
                                     $"{naam}E;{naam};2029-11-03;2029-11-10;2;300;{naam}5;"})
        Using frm As New Global.Reserveringsprogramma.frmImport()
            ' Reads and writes the form's private instance fields, which the import works on.
            Dim veld = Function(n As String) GetType(Global.Reserveringsprogramma.frmImport).GetField(n, BindingFlags.NonPublic Or BindingFlags.Instance)
            ' Reading the file through IListSource gives the same DataView that the form keeps in
            ' _dataTable.
            Dim blad = CType(CType(New ExcelDataSource With {.FileName = bestand}, IListSource).GetList(), DevExpress.DataAccess.Native.Excel.DataView)
            veld("_dataTable").SetValue(frm, blad)
            ' Only targets whose enum name equals a sheet header are mapped. Any others keep the
            ' source field the form gave them.
            For Each m As Global.Reserveringsprogramma.ImportMapping In veld("_importMapping").GetValue(frm)
                Dim doel = CType(m.TargetField, Global.Reserveringsprogramma.TargetFieldsReservering).ToString()
                If blad.Columns.Any(Function(c) c.Name = doel) Then m.SourceField = doel
            Next
            GetType(Global.Reserveringsprogramma.frmImport).GetMethod("ImportReserveringen", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, Nothing)
            ' The malformed tag of the fourth reservation is reported once, when the fifth's row closes it.
            Assert.Single(CType(veld("errors").GetValue(frm), List(Of String)))
        End Using
        File.Delete(bestand)
        Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
            ' Ordered by ID, the reservations come out in stored order. A missing Kind counts as
            ' 0. The expected list gives A 3/0 from its Volwassenen column, then 2/0 and 4/1 for B
            ' and C, matching their tags 2x1 and 4x1;1x2 rather than the column, and ends with one
            ' more 2/0.
            Assert.Equal({"3/0", "2/0", "4/1", "2/0"}, uow.Reservering.FindWhere(Function(r) r.KlantID = klant.ID).OrderBy(Function(r) r.ID).ToList().Select(Function(r) $"{r.Volwassen}/{r.Kind.GetValueOrDefault()}"))
        End Using
    End Sub
End Class
