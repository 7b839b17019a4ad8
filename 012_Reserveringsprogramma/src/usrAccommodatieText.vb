''' <summary>
''' A user control that sets its tab and label captions from localized resource strings when it is
''' built. It then passes each text editor's EditValueChanged on as its own public event, raised
''' with Me as sender and empty arguments, so a host form can react without hooking the editors
''' directly. The events carry no value, so handlers must read the editor contents themselves. Each
''' of the three title editors also copies its text into the caption of its matching description
''' tab.
''' </summary>
Public Class usrAccommodatieText

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        tabAlgemeen.Text = My.Resources.UIStrings.Algemeen
        ' Numbered captions such as "{Omschrijving} 1" are only defaults: the matching title
        ' handler below overwrites the tab caption as soon as its title editor changes.
        tabText1.Text = String.Format("{0} 1", My.Resources.UIStrings.Omschrijving)
        tabText2.Text = String.Format("{0} 2", My.Resources.UIStrings.Omschrijving)
        tabText3.Text = String.Format("{0} 3", My.Resources.UIStrings.Omschrijving)
        lblOmschrijvingLang.Text = My.Resources.UIStrings.Omschrijving
        lblOmschrijvingKort.Text = My.Resources.UIStrings.KorteOmschrijving
        lblTitel1.Text = String.Format("{0} 1", My.Resources.UIStrings.Titel)
        lblTitel2.Text = String.Format("{0} 2", My.Resources.UIStrings.Titel)
        lblTitel3.Text = String.Format("{0} 3", My.Resources.UIStrings.Titel)
        lblOmschrijving1.Text = My.Resources.UIStrings.Omschrijving
        lblOmschrijving2.Text = My.Resources.UIStrings.Omschrijving
        lblOmschrijving3.Text = My.Resources.UIStrings.Omschrijving
    End Sub


    Private Sub txtTitel1_EditValueChanged(sender As Object, e As EventArgs) Handles txtTitel1.EditValueChanged
        ' The tab caption follows the title exactly, so clearing the title leaves the tab with an
        ' empty caption rather than bringing back the numbered default.
        tabText1.Text = txtTitel1.Text
        ' The caption is updated before the event is raised, so listeners already see the renamed
        ' tab.
        RaiseEvent Titel1Changed(Me, EventArgs.Empty)
    End Sub
    Public Event Titel1Changed As EventHandler

    Private Sub txtTitel2_EditValueChanged(sender As Object, e As EventArgs) Handles txtTitel2.EditValueChanged
        tabText2.Text = txtTitel2.Text
        RaiseEvent Titel2Changed(Me, EventArgs.Empty)
    End Sub
    Public Event Titel2Changed As EventHandler

    Private Sub txtTitel3_EditValueChanged(sender As Object, e As EventArgs) Handles txtTitel3.EditValueChanged
        tabText3.Text = txtTitel3.Text
        RaiseEvent Titel3Changed(Me, EventArgs.Empty)
    End Sub
    Public Event Titel3Changed As EventHandler

    ''' <summary>
    ''' Despite its name, the Handles clause binds this to the short description editor; MemoEdit2
    ''' below likewise serves the long description editor.
    ''' </summary>
    Private Sub MemoEdit1_EditValueChanged(sender As Object, e As EventArgs) Handles txtOmschrijvingKort.EditValueChanged
        RaiseEvent OmschrijvingKortChanged(Me, EventArgs.Empty)
    End Sub
    Public Event OmschrijvingKortChanged As EventHandler


    Private Sub MemoEdit2_EditValueChanged(sender As Object, e As EventArgs) Handles txtOmschrijving.EditValueChanged
        RaiseEvent OmschrijvingChanged(Me, EventArgs.Empty)
    End Sub
    Public Event OmschrijvingChanged As EventHandler

    Public Event Omschrijving1Changed As EventHandler

    Public Event Omschrijving2Changed As EventHandler

    Public Event Omschrijving3Changed As EventHandler

    ''' <summary>
    ''' The three numbered description handlers only notify and never touch tab captions; only the
    ''' title editors rename tabs.
    ''' </summary>
    Private Sub txtOmschrijving1_EditValueChanged(sender As Object, e As EventArgs) Handles txtOmschrijving1.EditValueChanged
        RaiseEvent Omschrijving1Changed(Me, EventArgs.Empty)
    End Sub

    Private Sub txtOmschrijving2_EditValueChanged(sender As Object, e As EventArgs) Handles txtOmschrijving2.EditValueChanged
        RaiseEvent Omschrijving2Changed(Me, EventArgs.Empty)
    End Sub

    Private Sub txtOmschrijving3_EditValueChanged(sender As Object, e As EventArgs) Handles txtOmschrijving3.EditValueChanged
        RaiseEvent Omschrijving3Changed(Me, EventArgs.Empty)
    End Sub

    Private Sub txtUsp_EditValueChanged(sender As Object, e As EventArgs) Handles txtUsp.EditValueChanged
        RaiseEvent USPChanged(Me, EventArgs.Empty)
    End Sub
    Public Event USPChanged As EventHandler

    Private Sub txtPrijsinformatie_EditValueChanged(sender As Object, e As EventArgs) Handles txtPrijsinformatie.EditValueChanged
        RaiseEvent PriceInfoChanged(Me, EventArgs.Empty)
    End Sub

    Public Event PriceInfoChanged As EventHandler
End Class
