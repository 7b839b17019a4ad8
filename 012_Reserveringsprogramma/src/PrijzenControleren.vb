' This form checks the price lists that run from now on and lists each problem it finds in a
' status list. It runs the check when it is shown: first overlapping prices, then, for each price,
' days without prices, differing prices within a group and minimum stays longer than maximum
' stays. Every message goes through UpdateControls via the varDelegate field. Double-clicking a
' message brings up the matching price form. RecyleBinItem is a plain property holder.
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.ReserveringsProgramma.Koppeling
Imports Garrofen.ReserveringsProgramma.Sync

Public Class PrijzenControleren

    Public Delegate Sub UpdateView(ByVal args As ProgressChangedEventArgs)
    ''' <summary>
    ''' Controleren assigns this field before its first Invoke, and every message is passed through
    ''' it.
    ''' </summary>
    Public varDelegate As UpdateView

    ''' <summary>
    ''' Each message is added as a list item and selected so the newest one shows. Its image index
    ''' is 1 for Fout, 2 for Waarschuwing, and 0 for any other status or for no status. Any
    ''' exception here is swallowed.
    ''' </summary>
    Private Sub UpdateControls(ByVal args As ProgressChangedEventArgs)
        Try
            Dim i As Integer
            i = StatusList.Items.Add(args)
            StatusList.SelectedIndex = i
            If args.Status IsNot Nothing Then
                If args.Status.ImportStatus = ImportStatus.Fout Then
                    StatusList.Items(i).ImageIndex = 1
                ElseIf args.Status.ImportStatus = ImportStatus.Waarschuwing Then
                    StatusList.Items(i).ImageIndex = 2
                Else
                    StatusList.Items(i).ImageIndex = 0
                End If
            Else
                StatusList.Items(i).ImageIndex = 0
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Controleren()
        Application.DoEvents()

        Dim instelling = InstellingenBeheerController.InstanceGet().GetObservableObject

        ' The delegate is assigned before the try block, so the Invoke in the catch block can also
        ' use it.
        varDelegate = AddressOf UpdateControls
        Try
            Dim Prijzen() = PrijsLijstController.GetPrijsIdsFromNow()
            Using con As New PrijsBeheerController
                For Each var In con.PrijzenOverlappen
                    MarqueeProgressBarControl1.Text = var
                    Dim tekst As String = var
                    ' Overlap messages carry 0 as ProgressMain instead of a price id.
                    Me.Invoke(varDelegate, New ProgressChangedEventArgs(tekst, 0, tekst, New Sync.Status(Garrofen.ReserveringsProgramma.Koppeling.ImportStatus.Fout, tekst)))
                Next
            End Using

            Using con As New PrijsBeheerController
                For Each varPrijs In Prijzen
                    con.Read(varPrijs)
                    If con.NietAllePrijzenGevuld Then
                        MarqueeProgressBarControl1.Text = "Bezig met controleren... " & String.Format("{0} heeft actieve dagen zonder prijzen.", con.Prijs.Naam)
                        Dim tekst As String = con.Prijs.Naam & " heeft actieve dagen zonder prijzen."
                        ' ProgressMain carries the price id, which StatusList_DoubleClick uses to
                        ' find or open that price's form.
                        Me.Invoke(varDelegate, New ProgressChangedEventArgs(tekst, varPrijs, tekst, New Sync.Status(Garrofen.ReserveringsProgramma.Koppeling.ImportStatus.Fout, tekst)))
                    End If
                    ' The group check runs for every price, but its result is reported only when
                    ' BoekenPerGroep is set, with one message per deviation.
                    Dim groepsafwijkingen = con.PrijzenBinnenGroepVerkeerd
                    If instelling.BoekenPerGroep AndAlso groepsafwijkingen.Any Then
                        MarqueeProgressBarControl1.Text = "Bezig met controleren... " & String.Format("{0} heeft accommodaties binnen een groep met afwijkende prijzen.", con.Prijs.Naam)
                        For Each groepsafwijking In groepsafwijkingen
                            Dim tekst As String = con.Prijs.Naam & String.Format(" heeft accommodaties binnen een groep met afwijkende prijzen. {0}", groepsafwijking)
                            Me.Invoke(varDelegate, New ProgressChangedEventArgs(tekst, varPrijs, tekst, New Sync.Status(Garrofen.ReserveringsProgramma.Koppeling.ImportStatus.Fout, tekst)))
                        Next
                    End If
                    ' The message text holds the price name and the short date, so several table
                    ' rows for the same date produce only one message per price.
                    Dim minMaxSelected As New List(Of String)
                    For Each varPrijsdatum As Boekingstabel In con.BoekTabel
                        ' The effective maximum is MaxStayOverride if it has a value, otherwise
                        ' MaxStay, or 0 when that is empty. A maximum of 0 is skipped. For
                        ' example, with no override, MaxStay 3 and a minimum of 5 nights, 3 > 0
                        ' and 3 < 5, so it is reported. An override of 0 hides a MaxStay of 3.
                        If If(varPrijsdatum.MaxStayOverride, varPrijsdatum.MaxStay.GetValueOrDefault) > 0 AndAlso If(varPrijsdatum.MaxStayOverride, varPrijsdatum.MaxStay.GetValueOrDefault) < varPrijsdatum.MinimumAantalNachten Then
                            Dim tekst As String = con.Prijs.Naam & String.Format(" heeft op {0:d} een grotere minstay dan maxstay.", varPrijsdatum.Datum)
                            If Not minMaxSelected.Contains(tekst) Then
                                minMaxSelected.Add(tekst)
                                Me.Invoke(varDelegate, New ProgressChangedEventArgs(tekst, varPrijs, tekst, New Sync.Status(Garrofen.ReserveringsProgramma.Koppeling.ImportStatus.Fout, tekst)))
                            End If
                        End If
                    Next
                    MarqueeProgressBarControl1.Text = "Bezig met controleren... " & String.Format("{0} is in orde.", con.Prijs.Naam)
                    ' Lets the form repaint between prices, because the whole check runs on the UI
                    ' thread.
                    Application.DoEvents()
                Next
            End Using
        Catch ex As Exception
            ' Unwraps one level of inner exception so the listed message is the underlying one.
            If ex.InnerException IsNot Nothing Then
                ex = ex.InnerException
            End If

            ' Invoke on a disposed form would throw again, so the error is listed only while the
            ' form is alive.
            If Not Me.Disposing AndAlso Not Me.IsDisposed Then
                Me.Invoke(varDelegate, New ProgressChangedEventArgs(ex.Message, 100, ex.Message, New Sync.Status(Garrofen.ReserveringsProgramma.Koppeling.ImportStatus.Fout, ex.Message)))
            End If
        Finally 'Enable the cancel button.
            ' Runs on both success and failure, so the marquee always stops and the form can
            ' always be closed.
            MarqueeProgressBarControl1.Text = "Klaar met controleren."
            MarqueeProgressBarControl1.Properties.Stopped = True
            btnSluiten.Enabled = True
        End Try
    End Sub
    Private Sub btnSluiten_Click(sender As Object, e As EventArgs) Handles btnSluiten.Click
        Me.Close()
    End Sub

    Private Sub PrijzenControleren_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Controleren()

    End Sub

    ''' <summary>
    ''' The selected item's ProgressMain is used as a price id. An open frmPrijs with that Id is
    ''' brought forward and restored if minimized. Otherwise a new one is read, centered and shown
    ''' with ParentForm as owner.
    ''' </summary>
    Private Sub StatusList_DoubleClick(sender As Object, e As EventArgs) Handles StatusList.DoubleClick
        Dim item As ProgressChangedEventArgs = StatusList.SelectedValue

        For Each openForm As Object In My.Application.OpenForms
            Dim form As frmPrijs = TryCast(openForm, frmPrijs)
            If form IsNot Nothing AndAlso form.Id = item.ProgressMain Then
                form.BringToFront()
                form.Activate()
                If form.WindowState = FormWindowState.Minimized Then
                    form.WindowState = FormWindowState.Normal
                End If
                Exit Sub
            End If
        Next
        Dim varForm As New frmPrijs()
        varForm.Read(item.ProgressMain)

        varForm.StartPosition = FormStartPosition.CenterParent
        varForm.Show(Me.ParentForm)
    End Sub
End Class


Public Class RecyleBinItem
    Property BusinessType As BusinessType
    Property ID() As Integer
    Property Nummer() As String
    Property Naam() As String
    Property DeletedOn() As Date
End Class
