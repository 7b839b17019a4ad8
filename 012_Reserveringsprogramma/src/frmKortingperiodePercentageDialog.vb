' A dialog for entering or editing a discount period: a date range, a percentage, and flag sets of
' arrival days and bookable periods. One constructor seeds only the dates. The other fills every
' field from an existing Kortingperiode, checking each list item whose value bit is set in the
' stored flags. After OK or Cancel closes the form, callers read the edited values through the
' read-only properties. Those properties rebuild the flags by OR-ing the values of the checked
' items.
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Data.Models

Public Class frmKortingperiodePercentageDialog

    Public Sub New(ByVal vanaf As Date, totEnMet As Date)
        InitializeComponent()
        txtVanaf.DateTime = vanaf
        txtTotEnMet.DateTime = totEnMet
    End Sub

    Public Sub New(ByVal Korting As Kortingperiode)
        InitializeComponent()
        txtVanaf.DateTime = Korting.Vanaf
        txtTotEnMet.DateTime = Korting.TotEnMet
        txtPercentage.EditValue = Korting.Percentage

        ' Select aankomstdagen
        For Each item As DevExpress.XtraEditors.Controls.CheckedListBoxItem In chkAankomstdagen.Items
            ' Each item's Value acts as a bit, and the And is non-zero only when that bit is set
            ' in the stored flags. For example, item value 4 against flags 6 gives 4, so the item
            ' is checked.
            If CLng(item.Value) And Korting.Aankomstdagen Then
                item.CheckState = CheckState.Checked
            End If
        Next

        ' Select boekingsperioden
        For Each item As DevExpress.XtraEditors.Controls.CheckedListBoxItem In chkBoekingperioden.Items
            If CLng(item.Value) And Korting.BoekbaarPerioden Then
                item.CheckState = CheckState.Checked
            End If
        Next

    End Sub

    Public ReadOnly Property Percentage As Decimal
        Get
            ' EditValue is an Object converted implicitly to Decimal, so the editor must hold a
            ' numeric value when this is read.
            Return txtPercentage.EditValue
        End Get
    End Property

    Public ReadOnly Property Vanaf() As Date
        Get
            ' Date drops the time part, so callers always get midnight values.
            Return txtVanaf.DateTime.Date
        End Get
    End Property

    Public ReadOnly Property TotEnMet() As Date
        Get
            Return txtTotEnMet.DateTime.Date
        End Get
    End Property

    Public ReadOnly Property Aankomstdagen As DagenVanDeWeek
        Get
            ' Starts at zero and ORs in each checked item, so no checked items yields zero.
            Dim rv As New DagenVanDeWeek
            For Each i As DevExpress.XtraEditors.Controls.CheckedListBoxItem In chkAankomstdagen.CheckedItems
                rv = rv Or CType(i.Value, DagenVanDeWeek)
            Next
            Return rv
        End Get
    End Property

    Public ReadOnly Property BoekbarePerioden As BoekbaarPerioden
        Get
            Dim rv As BoekbaarPerioden
            For Each i As DevExpress.XtraEditors.Controls.CheckedListBoxItem In chkBoekingperioden.CheckedItems
                ' Same OR accumulation as Aankomstdagen, but via the item's integer value.
                rv = rv Or CInt(i.Value)
            Next
            Return rv
        End Get
    End Property


    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' DialogResult is what ShowDialog returns, letting the caller tell whether to use the
        ' edited values.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub frmKortingperiodePercentageDialog_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Captions are replaced at load time with resource strings, overriding the designer text.
        GroupControl1.Text = My.Resources.UIStrings.Korting
        LabelControl3.Text = My.Resources.UIStrings.Kortingspercentage
        GroupControl3.Text = My.Resources.UIStrings.Periode
        LabelControl2.Text = My.Resources.UIStrings.TotEnMet
        LabelControl1.Text = My.Resources.UIStrings.Vanaf
        btnCancel.Text = My.Resources.UIStrings.Annuleren
        btnOk.Text = My.Resources.UIStrings.Ok

        tabBoekPerioden.Text = My.Resources.UIStrings.BoekbarePerioden
        LabelControl4.Text = My.Resources.UIStrings.ZetEenVinkjeVoorDePeriodesDieBoekbaarZijnI
        tabAankomstdagen.Text = My.Resources.UIStrings.Aankomstdagen
        LabelControl12.Text = My.Resources.UIStrings.ZetEenVinkjeVoorDeDagenWaaropGastenKunnenA
        LabelControl13.Text = My.Resources.UIStrings.ZetEenVinkjeVoorDePeriodesDieBoekbaarZijnI
        Me.Text = My.Resources.UIStrings.KortingOpgeven
    End Sub


End Class
