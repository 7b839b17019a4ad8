' A DevExpress dialog for entering or editing a discount period: the date range, a discount
' percentage, discounted prices per stay type, a minimum number of nights, and the allowed arrival
' days and bookable period types as bit flags. One constructor starts from just a date range and
' the other loads a stored Kortingperiode; both keep the undiscounted base prices in fields.
' Changing the percentage or the rounding checkbox runs BerekenBedragen, which rewrites the price
' editors from those base prices. After OK the caller reads the results back through the read-only
' properties, where a zero price comes back as Nothing.
Imports DevExpress.Utils
Imports Garrofen.ReserveringsProgramma.Controllers

Public Class frmKortingperiodeDialog
    ''' <summary>
    ''' Undiscounted base prices, set only by the constructors. BerekenBedragen always works from
    ''' these rather than from the editors, so changing the percentage several times never compounds
    ''' the discount.
    ''' </summary>
    Private varDagprijs As Decimal
    Private varKortweekendPrijs As Decimal
    Private varkortweekendZaterdagPrijs As Decimal
    Private varWeekendPrijs As Decimal
    Private varMidweekPrijs As Decimal
    Private varMidweekLangPrijs As Decimal
    Private varweekPrijs As Decimal

    Public Sub New(ByVal vanaf As DateTime?, ByVal totEnMet As DateTime?, dagPrijs As Decimal, kortWeekendPrijs As Decimal, kortWeekendZaterdagPrijs As Decimal, weekendPrijs As Decimal, midWeekprijs As Decimal, midweekLangPrijs As Decimal, weekPrijs As Decimal, periodePrijs As Decimal)
        ' Dit aanroep is vereist voor de ontwerpfunctie.
        InitializeComponent()
        varDagprijs = dagPrijs
        varKortweekendPrijs = kortWeekendPrijs
        varkortweekendZaterdagPrijs = kortWeekendZaterdagPrijs
        varWeekendPrijs = weekendPrijs
        varMidweekPrijs = midWeekprijs
        varMidweekLangPrijs = midweekLangPrijs
        varweekPrijs = weekPrijs
        ' The per-period price is shown as given; BerekenBedragen never applies the discount to
        ' it.
        txtPerPeriode.Value = periodePrijs

        txtVanaf.EditValue = vanaf
        txtTotEnMet.EditValue = totEnMet
        ' FillLabels clears and refills the bookable-period list, so no item may be checked before
        ' this call.
        FillLabels()

        ' If this changes the checked state, CheckedChanged runs BerekenBedragen. With the
        ' percentage still empty or zero, that leaves the prices unchanged.
        chkAfronden.Checked = True
    End Sub

    Private Sub FillLabels()
        tabBoekPerioden.Text = My.Resources.UIStrings.BoekbarePerioden
        LabelControl13.Text = My.Resources.UIStrings.ZetEenVinkjeVoorDePeriodesDieBoekbaarZijnI

        GroupControl1.Text = My.Resources.UIStrings.PrijzenVoorDezePeriode

        LabelControl5.Text = My.Resources.UIStrings.PerLangeMidweek
        LabelControl4.Text = My.Resources.UIStrings.PerKortWeekendZa
        LabelControl16.Text = My.Resources.UIStrings.PerPeriode
        LabelControl14.Text = My.Resources.UIStrings.PerWeekend
        chkAfronden.Properties.Caption = My.Resources.UIStrings.BedragenAfrondenOpGeheleGetallen
        LabelControl11.Text = My.Resources.UIStrings.Kortingspercentage
        LabelControl7.Text = My.Resources.UIStrings.PerDag
        LabelControl8.Text = My.Resources.UIStrings.PerKortWeekendVr
        LabelControl9.Text = My.Resources.UIStrings.PerMidweek
        LabelControl10.Text = My.Resources.UIStrings.PerWeek

        tabAankomstdagen.Text = My.Resources.UIStrings.Aankomstdagen

        LabelControl12.Text = My.Resources.UIStrings.ZetEenVinkjeVoorDeDagenWaaropGastenKunnenA


        btnCancel.Text = My.Resources.UIStrings.Annuleren
        btnOk.Text = My.Resources.UIStrings.Ok
        GroupControl3.Text = My.Resources.UIStrings.Periode
        LabelControl2.Text = My.Resources.UIStrings.Tot
        LabelControl3.Text = My.Resources.UIStrings.VertrekdagNietMeeSelecteren
        LabelControl1.Text = My.Resources.UIStrings.Van

        Text = My.Resources.UIStrings.BoekingsperiodeBeheren

        ' Item index 0 becomes Monday, because day number i + 1 is counted with Monday as the
        ' first day of the week.
        For i As Integer = 0 To chkAankomstdagen.Items.Count - 1
            chkAankomstdagen.Items(i).Description = WeekdayName(i + 1, False, FirstDayOfWeek.Monday)
        Next

        chkBoekingperioden.Items.Clear()
        ' Each item's value is a single bit flag (1, 2, 4 … 128), so checked items can be OR-ed
        ' into a BoekbaarPerioden value. The list order is the display order, not the bit order.
        chkBoekingperioden.Items.AddRange(New DevExpress.XtraEditors.Controls.CheckedListBoxItem() {
            New DevExpress.XtraEditors.Controls.CheckedListBoxItem("1", My.Resources.UIStrings.PerDag),
            New DevExpress.XtraEditors.Controls.CheckedListBoxItem("32", My.Resources.UIStrings.PerKortWeekendVr),
            New DevExpress.XtraEditors.Controls.CheckedListBoxItem("64", My.Resources.UIStrings.PerKortWeekendZa),
            New DevExpress.XtraEditors.Controls.CheckedListBoxItem("2", My.Resources.UIStrings.PerWeekend),
            New DevExpress.XtraEditors.Controls.CheckedListBoxItem("4", My.Resources.UIStrings.PerMidweek),
            New DevExpress.XtraEditors.Controls.CheckedListBoxItem("128", My.Resources.UIStrings.PerMidweekLang),
            New DevExpress.XtraEditors.Controls.CheckedListBoxItem("8", My.Resources.UIStrings.PerWeek),
            New DevExpress.XtraEditors.Controls.CheckedListBoxItem("16", My.Resources.UIStrings.PerPeriode)}
       )
    End Sub

    ''' <summary>
    ''' Constructor for editing a stored discount period. Prijs1 fills the short-weekend Saturday
    ''' price and Prijs2 the long-midweek price.
    ''' </summary>
    Public Sub New(dagPrijs As Decimal, kortWeekendPrijs As Decimal, kortWeekendZaterdagPrijs As Decimal, weekendPrijs As Decimal, midWeekprijs As Decimal, midweekLangPrijs As Decimal, weekPrijs As Decimal, periodePrijs As Decimal, Korting As Garrofen.Data.Models.Kortingperiode)
        ' Dit aanroep is vereist voor de ontwerpfunctie.
        InitializeComponent()
        varDagprijs = dagPrijs
        varKortweekendPrijs = kortWeekendPrijs
        varkortweekendZaterdagPrijs = kortWeekendZaterdagPrijs
        varWeekendPrijs = weekendPrijs
        varMidweekPrijs = midWeekprijs
        varMidweekLangPrijs = midweekLangPrijs
        varweekPrijs = weekPrijs
        txtPerPeriode.Value = periodePrijs

        txtVanaf.EditValue = Korting.Vanaf
        txtTotEnMet.EditValue = Korting.TotEnMet

        ' Setting the text raises TextChanged, so BerekenBedragen runs here from the base prices.
        ' The stored prices assigned just below then overwrite that result.
        txtPercentage.Text = Korting.Percentage.ToString()
        txtDagPrijs.Value = Korting.Dagprijs.GetValueOrDefault
        txtKortWeekendPrijs.Value = Korting.Kortweekendprijs.GetValueOrDefault
        txtKortweekendZaPrijs.Value = Korting.Prijs1.GetValueOrDefault
        txtWeekend.Value = Korting.Weekendprijs.GetValueOrDefault
        txtMidWeekPrijs.Value = Korting.Midweekprijs.GetValueOrDefault
        txtMidweeklangPrijs.Value = Korting.Prijs2.GetValueOrDefault
        txtWeekPrijs.Value = Korting.Weekprijs.GetValueOrDefault


        ' A missing minimum becomes 0; a missing price is shown as 0.
        txtMinAantalNachten.Value = Korting.Minimumnachten.GetValueOrDefault(0)
        chkNietInbegrepen.Checked = Korting.NietInbegrepen

        ' Must run before the checkbox loops below, because FillLabels rebuilds the
        ' bookable-period items and would drop any check made earlier.
        FillLabels()

        For Each chkitem As DevExpress.XtraEditors.Controls.CheckedListBoxItem In chkAankomstdagen.Items
            ' Bitwise test: the day is checked when its flag bit is set in the stored mask. A
            ' missing mask counts as 0 and leaves every day unchecked.
            If CLng(chkitem.Value) And Korting.Aankomstdagen.GetValueOrDefault Then
                chkitem.CheckState = CheckState.Checked
            End If
        Next

        For Each chkitem As DevExpress.XtraEditors.Controls.CheckedListBoxItem In chkBoekingperioden.Items
            If CLng(chkitem.Value) And Korting.BoekbaarPerioden.GetValueOrDefault Then
                chkitem.CheckState = CheckState.Checked
            End If
        Next

        ' If this changes the checked state, BerekenBedragen runs again and replaces the loaded
        ' prices whenever the loaded percentage is non-zero.
        chkAfronden.Checked = True
    End Sub

    Private Sub txtPercentage_ValueChanged(sender As Object, e As EventArgs) Handles txtPercentage.TextChanged
        BerekenBedragen()
    End Sub

    ''' <summary>
    ''' Each discounted price is base − base × percentage/100. For example, 15 with a day price of
    ''' 80 gives 0.15 and 80 − 12 = 68. A base price of 0 leaves its editor untouched, so it keeps
    ''' whatever it held before.
    ''' </summary>
    Private Sub BerekenBedragen()
        Dim varPercentage As Decimal = CDec(txtPercentage.EditValue) / 100
        ' A zero percentage skips everything, rounding included, so the editors keep their current
        ' values.
        If Not varPercentage = 0 Then
            If Not varDagprijs = 0 Then
                txtDagPrijs.Value = varDagprijs - (varDagprijs * varPercentage)
            End If
            If Not varKortweekendPrijs = 0 Then
                txtKortWeekendPrijs.Value = varKortweekendPrijs - (varKortweekendPrijs * varPercentage)
            End If
            If Not varkortweekendZaterdagPrijs = 0 Then
                txtKortweekendZaPrijs.Value = varkortweekendZaterdagPrijs - (varkortweekendZaterdagPrijs * varPercentage)
            End If
            If Not varWeekendPrijs = 0 Then
                txtWeekend.Value = varWeekendPrijs - (varWeekendPrijs * varPercentage)
            End If
            If Not varMidweekPrijs = 0 Then
                txtMidWeekPrijs.Value = varMidweekPrijs - (varMidweekPrijs * varPercentage)
            End If
            If Not varMidweekLangPrijs = 0 Then
                txtMidweeklangPrijs.Value = varMidweekLangPrijs - (varMidweekLangPrijs * varPercentage)
            End If
            If Not varweekPrijs = 0 Then
                txtWeekPrijs.Value = varweekPrijs - (varweekPrijs * varPercentage)
            End If

            ' Decimal.Round to 0 decimals rounds halves to even. For example, 10% of 85 gives
            ' 76.5, which becomes 76, while 77.5 would become 78.
            If chkAfronden.Checked = True Then
                txtDagPrijs.Value = Decimal.Round(txtDagPrijs.Value, 0)
                txtKortWeekendPrijs.Value = Decimal.Round(txtKortWeekendPrijs.Value, 0)
                txtKortweekendZaPrijs.Value = Decimal.Round(txtKortweekendZaPrijs.Value, 0)
                txtWeekend.Value = Decimal.Round(txtWeekend.Value, 0)
                txtMidWeekPrijs.Value = Decimal.Round(txtMidWeekPrijs.Value, 0)
                txtMidweeklangPrijs.Value = Decimal.Round(txtMidweeklangPrijs.Value, 0)
                txtWeekPrijs.Value = Decimal.Round(txtWeekPrijs.Value, 0)
            End If
        End If
    End Sub

    Public ReadOnly Property Percentage As Decimal
        Get
            Return CDec(txtPercentage.EditValue)
        End Get
    End Property

    ''' <summary>
    ''' Every price property maps 0 to Nothing, so a price of zero cannot be returned as a value; it
    ''' reads as "no price".
    ''' </summary>
    Public ReadOnly Property Periodeprijs As Decimal?
        Get
            Dim Prijs As Decimal? = txtPerPeriode.Value
            If Prijs.GetValueOrDefault <> 0 Then
                Return Prijs
            Else
                Return New Decimal?
            End If
        End Get
    End Property

    Public ReadOnly Property Dagprijs As Decimal?
        Get
            Dim Prijs As Decimal? = txtDagPrijs.Value
            If Prijs.GetValueOrDefault <> 0 Then
                Return Prijs
            Else
                Return New Decimal?
            End If
        End Get
    End Property

    Public ReadOnly Property Weekendprijs As Decimal?
        Get
            Dim Prijs As Decimal? = txtWeekend.Value
            If Prijs.GetValueOrDefault <> 0 Then
                Return Prijs
            Else
                Return New Decimal?
            End If
        End Get
    End Property

    Public ReadOnly Property KortWeekendprijs As Decimal?
        Get
            Dim Prijs As Decimal? = txtKortWeekendPrijs.Value
            If Prijs.GetValueOrDefault <> 0 Then
                Return Prijs
            Else
                Return New Decimal?
            End If
        End Get
    End Property

    Public ReadOnly Property KortWeekendZaterdagprijs As Decimal?
        Get
            Dim Prijs As Decimal? = txtKortweekendZaPrijs.Value
            If Prijs.GetValueOrDefault <> 0 Then
                Return Prijs
            Else
                Return New Decimal?
            End If
        End Get
    End Property

    Public ReadOnly Property Midweekprijs As Decimal?
        Get
            Dim Prijs As Decimal? = txtMidWeekPrijs.Value
            If Prijs.GetValueOrDefault <> 0 Then
                Return Prijs
            Else
                Return New Decimal?
            End If
        End Get
    End Property

    Public ReadOnly Property MidweekLangprijs As Decimal?
        Get
            Dim Prijs As Decimal? = txtMidweeklangPrijs.Value
            If Prijs.GetValueOrDefault <> 0 Then
                Return Prijs
            Else
                Return New Decimal?
            End If
        End Get
    End Property

    Public ReadOnly Property Weekprijs As Decimal?
        Get
            Dim Prijs As Decimal? = txtWeekPrijs.Value
            If Prijs.GetValueOrDefault <> 0 Then
                Return Prijs
            Else
                Return New Decimal?
            End If
        End Get
    End Property

    Public ReadOnly Property MinimumAantalNachten As Integer
        Get
            ' CInt rounds a fractional editor value to the nearest whole number.
            Return CInt(txtMinAantalNachten.Value)
        End Get
    End Property

    Public ReadOnly Property Vanaf As DateTime
        Get
            ' .Date drops any time part, so the period starts at midnight.
            Return txtVanaf.DateTime.Date
        End Get
    End Property

    Public ReadOnly Property TotEnMet As DateTime
        Get
            ' Also cut to the date alone; the end date is inclusive, as the name says.
            Return txtTotEnMet.DateTime.Date
        End Get
    End Property

    ''' <summary>
    ''' ORs the flag values of the checked days. With nothing checked, the result is the enum's zero
    ''' value.
    ''' </summary>
    Public ReadOnly Property Aankomstdagen As DagenVanDeWeek
        Get
            Dim Dagen = New DagenVanDeWeek
            For Each chkitem As DevExpress.XtraEditors.Controls.CheckedListBoxItem In chkAankomstdagen.CheckedItems
                Dagen = Dagen Or CType(CInt(chkitem.Value), DagenVanDeWeek)
            Next
            Return Dagen
        End Get
    End Property

    Public ReadOnly Property BoekbarePerioden As BoekbaarPerioden
        Get
            Dim Perioden = New BoekbaarPerioden
            For Each chkitem As DevExpress.XtraEditors.Controls.CheckedListBoxItem In chkBoekingperioden.CheckedItems
                ' Same OR accumulation as for the arrival days, using the bit values set in
                ' FillLabels. For example, checking the items with values 1 and 8 gives 9.
                Perioden = CType(Perioden Or CInt(chkitem.Value), BoekbaarPerioden)
            Next
            Return Perioden
        End Get
    End Property

    ''' <summary>
    ''' Toggling rounding recomputes from the base prices, so unticking it brings back the unrounded
    ''' discounted amounts, as long as the percentage is non-zero.
    ''' </summary>
    Private Sub chkAfronden_CheckedChanged(sender As Object, e As EventArgs) Handles chkAfronden.CheckedChanged
        BerekenBedragen()
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        ' The caller checks DialogResult.OK before reading the properties above.
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    ''' <summary>
    ''' Clicking this label toggles the not-included checkbox, so the label works as the checkbox's
    ''' caption.
    ''' </summary>
    Private Sub LabelControl6_Click(sender As Object, e As EventArgs) Handles LabelControl6.Click
        chkNietInbegrepen.Checked = Not chkNietInbegrepen.Checked
    End Sub
End Class
