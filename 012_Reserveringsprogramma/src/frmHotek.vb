' Lets a user write a room key card for one reservation. The constructor fills a room list from
' the reservation's accommodation lines and a guest list from its travellers, and picking a room
' copies that room's stay dates into the date editors. Connection settings (server, port, device,
' client) are loaded from user settings at construction and saved back on assign only when one
' differs. The assign button then either starts an external command-line program through a
' remote-execution tool, when that tool's executable exists on disk, or calls
' HotekController.CheckIn in process and shows its response.
Option Compare Text
Imports System.IO
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports Garrofen.Utils
Imports Hotek

Public Class frmHotek
    ''' <summary>
    ''' The reservation is read only in the constructor, to build the room and guest lists.
    ''' </summary>
    Private ReadOnly _reservering As Reservering

    ''' <summary>
    ''' Holds one entry per accommodation line. ToString returns RoomDescription so the combo shows
    ''' the name, while Room and RoomDoors are carried through to the card writer.
    ''' </summary>
    Private Class RoomItem
        Public Vanaf As Date
        Public TotEnMet As Date
        Public Room As String
        Public RoomDescription As String
        Public RoomDoors As String

        Public Overrides Function ToString() As String
            Return RoomDescription
        End Function
    End Class

    Public Sub New(reservering As Reservering)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _reservering = reservering

        txtServer.Text = My.Settings.HotekServer
        txtPoort.EditValue = My.Settings.HotekPoort
        txtDeviceID.EditValue = My.Settings.HotekDevice
        txtClientID.EditValue = My.Settings.HotekClient

        For Each rr As ReserveringRegel In reservering.ReserveringRegel
            If rr.RegelSoort = RegelSoort.Accommodatie Then
                Dim accommodatieController As AccommodatieLijstController = AccommodatieLijstController.InstanceGet()
                Dim accommodatie = accommodatieController.GetById(rr.Accommodatie.Value, Nothing)
                ' The dates fall back to the reservation's arrival and departure when the line has
                ' no cost period. Room prefers a non-blank HotekCode, then Code, then ID. For
                ' example, HotekCode "  " with no Code and ID 12 gives "12".
                cmbRoom.Properties.Items.Add(New RoomItem With {
                                             .Vanaf = If(rr.KostenVanaf, reservering.Aankomstdatum),
                                             .TotEnMet = If(rr.KostenTotEnMet, reservering.Vertrekdatum),
                                             .Room = If(Not String.IsNullOrWhiteSpace(accommodatie.HotekCode), accommodatie.HotekCode, If(accommodatie.Code, accommodatie.ID).ToString()),
                                             .RoomDescription = accommodatie.Naam,
                                             .RoomDoors = accommodatie.HotekDoors})
            End If
        Next

        ' Selecting the first room raises SelectedIndexChanged, which fills the arrival and
        ' departure editors.
        cmbRoom.SelectedIndex = 0

        For Each rr As ReserveringReiziger In reservering.ReserveringReiziger
            cmbGuests.Properties.Items.Add(rr)
        Next
        cmbGuests.SelectedIndex = 0
        ' With no travellers, the guest becomes the customer's contact person. Any exception here
        ' is ignored, so the guest editor keeps its previous value.
        Try
            If reservering.ReserveringReiziger.Count = 0 Then
                cmbGuests.EditValue = reservering.Klant.Contactpersoon
            End If
        Catch ex As Exception
        End Try


    End Sub

    Private Sub cmbRoom_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbRoom.SelectedIndexChanged
        If cmbRoom.SelectedItem IsNot Nothing Then
            Dim item As RoomItem = cmbRoom.SelectedItem
            dtArrival.EditValue = item.Vanaf
            dtDeparture.EditValue = item.TotEnMet
        End If
    End Sub

    Private Sub btnSettings_Click(sender As Object, e As EventArgs) Handles btnSettings.Click
        ' Collapsing to Panel2 hides the settings panel and shrinks the form to 202 scaled pixels.
        ' Showing both panels restores it to 375.
        If SplitContainerControl1.PanelVisibility = DevExpress.XtraEditors.SplitPanelVisibility.Both Then
            Height = DrawingUtils.PixelsToScreen(202)
            SplitContainerControl1.PanelVisibility = SplitPanelVisibility.Panel2
        Else
            Height = DrawingUtils.PixelsToScreen(375)
            SplitContainerControl1.PanelVisibility = SplitPanelVisibility.Both
        End If
    End Sub

    ''' <summary>
    ''' Removes double quotes so a value can be wrapped in quotes as one command-line argument
    ''' without splitting it. Nothing becomes an empty string.
    ''' </summary>
    Private Shared Function RemoveQuotes(value As String) As String
        Return If(value, "").Replace("""", "")
    End Function

    Private Sub btnAssign_Click(sender As Object, e As EventArgs) Handles btnAssign.Click
        ' Each CType throws if its editor holds a value that cannot convert to Integer, which
        ' stops the whole assign.
        If My.Settings.HotekServer <> txtServer.Text OrElse
           My.Settings.HotekPoort <> CType(txtPoort.EditValue, Integer) OrElse
           My.Settings.HotekDevice <> CType(txtDeviceID.EditValue, Integer) OrElse
           My.Settings.HotekClient <> CType(txtClientID.EditValue, Integer) Then

            My.Settings.HotekServer = txtServer.Text
            My.Settings.HotekPoort = CType(txtPoort.EditValue, Integer)
            My.Settings.HotekDevice = CType(txtDeviceID.EditValue, Integer)
            My.Settings.HotekClient = CType(txtClientID.EditValue, Integer)
            My.Settings.Save()
        End If

        Dim item As RoomItem = cmbRoom.SelectedItem
        Dim guestName As String
        ' Typed text stays a String and a picked traveller gives its Naam. Any other value, such
        ' as the contact person, uses its ToString.
        If TypeOf cmbGuests.EditValue Is String Then
            guestName = DirectCast(cmbGuests.EditValue, String)
        ElseIf TypeOf cmbGuests.EditValue Is ReserveringReiziger Then
            guestName = DirectCast(cmbGuests.EditValue, ReserveringReiziger).Naam
        Else
            guestName = cmbGuests.EditValue.ToString()
        End If

        Dim hotekController As HotekController = New HotekController()

        ' Every value is passed as a quoted argument. CInt turns the room code into a number, so
        ' "012" is sent as "12" and a non-numeric code throws. Dates use yyyyMMddHHmm, so a 14:30
        ' arrival ends in "1430". The started process is not awaited and LabelResult is not
        ' updated.
        If File.Exists("C:\Program Files (x86)\Parallels\ApplicationServer\2XRemoteExec.exe") Then
            Process.Start("C:\Program Files (x86)\Parallels\ApplicationServer\2XRemoteExec.exe",
            $"-s ""C:\Program Files (x86)\Garrofen\HotekCmd.exe"" ""{RemoveQuotes(txtServer.Text)}"" ""{CType(txtPoort.EditValue, Integer).ToString()}"" ""{CType(txtClientID.EditValue, Integer).ToString()}"" ""{CType(txtDeviceID.EditValue, Integer).ToString()}"" ""{CInt(item.Room).ToString()}"" ""{RemoveQuotes(guestName)}"" ""{CType(dtArrival.EditValue, Date).ToString("yyyyMMddHHmm")}"" ""{CType(dtDeparture.EditValue, Date).ToString("yyyyMMddHHmm")}"" ""{RemoveQuotes(item.RoomDoors)}"" ")
        Else
            Try
                Dim r As HotekResponse = hotekController.CheckIn(
                    txtServer.Text,
                    CType(txtPoort.EditValue, Integer),
                    CType(txtClientID.EditValue, Integer),
                    CType(txtDeviceID.EditValue, Integer),
                    New HotekCard() With {
                       .RoomNumber = item.Room,
                       .RoomDoors = item.RoomDoors,
                       .GuestName = guestName,
                       .CheckInTime = CType(dtArrival.EditValue, Date),
                       .CheckOutTime = CType(dtDeparture.EditValue, Date)
                    }
                )

                ' Green marks a successful response and red marks any other response. Both show a
                ' timestamp and the response name.
                If r = HotekResponse.Successful Then
                    LabelResult.ForeColor = Color.DarkGreen
                Else
                    LabelResult.ForeColor = Color.DarkRed
                End If
                LabelResult.Text = $"{DateTime.Now:ddd dd MMMM yyyy HH:mm:ss}{Environment.NewLine}Response: {r.ToString()}"
            Catch ex As Exception
                ' Only the message is shown, and the label keeps the colour set by the previous
                ' attempt.
                LabelResult.Text = $"{ex.Message}"
            End Try
        End If


    End Sub
End Class
