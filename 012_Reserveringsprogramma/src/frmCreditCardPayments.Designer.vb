<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCreditCardPayments
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.XpDataView1 = New DevExpress.Xpo.XPDataView(Me.components)
        Me.ReserveringLijstItemBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.btnCancel = New DevExpress.XtraEditors.SimpleButton()
        Me.btnCharge = New DevExpress.XtraEditors.SimpleButton()
        Me.GridEigenaren = New DevExpress.XtraGrid.GridControl()
        Me.GridViewReserveringen = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colReserveringnummer = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colVertrekdatumDate = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colAankomstdatumDate = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colOpenstaand = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemCalcEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemCalcEdit()
        Me.colBetaaldAlleAccommodaties = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTotaalInclusiefBtwAlleAccommodaties = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCreditCardName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCreditCardBalance = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colOpenstaand1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemProgressBar1 = New DevExpress.XtraEditors.Repository.RepositoryItemProgressBar()
        Me.colStatus = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colExternReserveringnummer = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemTextEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.MarqueeProgressBarControl1 = New DevExpress.XtraEditors.MarqueeProgressBarControl()
        Me.SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        CType(Me.XpDataView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReserveringLijstItemBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridEigenaren, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewReserveringen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCalcEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MarqueeProgressBarControl1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'XpDataView1
        '
        'ReserveringLijstItemBindingSource
        '
        Me.ReserveringLijstItemBindingSource.DataSource = GetType(CreditCardPaymentRow)
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(794, 516)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "&Cancel"
        '
        'btnCharge
        '
        Me.btnCharge.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCharge.Location = New System.Drawing.Point(714, 516)
        Me.btnCharge.Name = "btnCharge"
        Me.btnCharge.Size = New System.Drawing.Size(75, 23)
        Me.btnCharge.TabIndex = 5
        Me.btnCharge.Text = "C&harge"
        '
        'GridEigenaren
        '
        Me.GridEigenaren.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridEigenaren.DataSource = Me.ReserveringLijstItemBindingSource
        Me.GridEigenaren.Location = New System.Drawing.Point(12, 12)
        Me.GridEigenaren.MainView = Me.GridViewReserveringen
        Me.GridEigenaren.Name = "GridEigenaren"
        Me.GridEigenaren.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemCalcEdit1, Me.RepositoryItemProgressBar1, Me.RepositoryItemTextEdit1})
        Me.GridEigenaren.ShowOnlyPredefinedDetails = True
        Me.GridEigenaren.Size = New System.Drawing.Size(857, 498)
        Me.GridEigenaren.TabIndex = 8
        Me.GridEigenaren.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewReserveringen})
        '
        'GridViewReserveringen
        '
        Me.GridViewReserveringen.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colReserveringnummer, Me.colVertrekdatumDate, Me.colAankomstdatumDate, Me.colOpenstaand, Me.colBetaaldAlleAccommodaties, Me.colTotaalInclusiefBtwAlleAccommodaties, Me.colCreditCardName, Me.colCreditCardBalance, Me.colOpenstaand1, Me.GridColumn1, Me.colStatus, Me.colExternReserveringnummer})
        Me.GridViewReserveringen.GridControl = Me.GridEigenaren
        Me.GridViewReserveringen.Name = "GridViewReserveringen"
        Me.GridViewReserveringen.OptionsCustomization.AllowGroup = False
        Me.GridViewReserveringen.OptionsSelection.MultiSelect = True
        Me.GridViewReserveringen.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect
        Me.GridViewReserveringen.OptionsView.ColumnAutoWidth = False
        Me.GridViewReserveringen.OptionsView.ShowGroupPanel = False
        '
        'colReserveringnummer
        '
        Me.colReserveringnummer.FieldName = "Reserveringnummer"
        Me.colReserveringnummer.Name = "colReserveringnummer"
        Me.colReserveringnummer.OptionsColumn.AllowEdit = False
        Me.colReserveringnummer.Visible = True
        Me.colReserveringnummer.VisibleIndex = 10
        '
        'colVertrekdatumDate
        '
        Me.colVertrekdatumDate.FieldName = "VertrekdatumDate"
        Me.colVertrekdatumDate.Name = "colVertrekdatumDate"
        Me.colVertrekdatumDate.OptionsColumn.AllowEdit = False
        Me.colVertrekdatumDate.Visible = True
        Me.colVertrekdatumDate.VisibleIndex = 12
        '
        'colAankomstdatumDate
        '
        Me.colAankomstdatumDate.FieldName = "AankomstdatumDate"
        Me.colAankomstdatumDate.Name = "colAankomstdatumDate"
        Me.colAankomstdatumDate.OptionsColumn.AllowFocus = False
        Me.colAankomstdatumDate.Visible = True
        Me.colAankomstdatumDate.VisibleIndex = 11
        '
        'colOpenstaand
        '
        Me.colOpenstaand.AppearanceCell.FontStyleDelta = System.Drawing.FontStyle.Bold
        Me.colOpenstaand.AppearanceCell.Options.UseFont = True
        Me.colOpenstaand.Caption = "Charge amount"
        Me.colOpenstaand.ColumnEdit = Me.RepositoryItemCalcEdit1
        Me.colOpenstaand.FieldName = "ChargeAmount"
        Me.colOpenstaand.Name = "colOpenstaand"
        Me.colOpenstaand.Visible = True
        Me.colOpenstaand.VisibleIndex = 3
        Me.colOpenstaand.Width = 87
        '
        'RepositoryItemCalcEdit1
        '
        Me.RepositoryItemCalcEdit1.AutoHeight = False
        Me.RepositoryItemCalcEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemCalcEdit1.Name = "RepositoryItemCalcEdit1"
        '
        'colBetaaldAlleAccommodaties
        '
        Me.colBetaaldAlleAccommodaties.FieldName = "BetaaldAlleAccommodaties"
        Me.colBetaaldAlleAccommodaties.Name = "colBetaaldAlleAccommodaties"
        Me.colBetaaldAlleAccommodaties.OptionsColumn.AllowEdit = False
        Me.colBetaaldAlleAccommodaties.Visible = True
        Me.colBetaaldAlleAccommodaties.VisibleIndex = 8
        '
        'colTotaalInclusiefBtwAlleAccommodaties
        '
        Me.colTotaalInclusiefBtwAlleAccommodaties.FieldName = "TotaalInclusiefBtwAlleAccommodaties"
        Me.colTotaalInclusiefBtwAlleAccommodaties.Name = "colTotaalInclusiefBtwAlleAccommodaties"
        Me.colTotaalInclusiefBtwAlleAccommodaties.OptionsColumn.AllowEdit = False
        Me.colTotaalInclusiefBtwAlleAccommodaties.Visible = True
        Me.colTotaalInclusiefBtwAlleAccommodaties.VisibleIndex = 9
        '
        'colCreditCardName
        '
        Me.colCreditCardName.FieldName = "CreditCardName"
        Me.colCreditCardName.Name = "colCreditCardName"
        Me.colCreditCardName.OptionsColumn.AllowEdit = False
        Me.colCreditCardName.Visible = True
        Me.colCreditCardName.VisibleIndex = 7
        '
        'colCreditCardBalance
        '
        Me.colCreditCardBalance.FieldName = "CreditCardBalance"
        Me.colCreditCardBalance.Name = "colCreditCardBalance"
        Me.colCreditCardBalance.OptionsColumn.AllowEdit = False
        Me.colCreditCardBalance.Visible = True
        Me.colCreditCardBalance.VisibleIndex = 4
        Me.colCreditCardBalance.Width = 96
        '
        'colOpenstaand1
        '
        Me.colOpenstaand1.FieldName = "Openstaand"
        Me.colOpenstaand1.Name = "colOpenstaand1"
        Me.colOpenstaand1.Visible = True
        Me.colOpenstaand1.VisibleIndex = 5
        '
        'GridColumn1
        '
        Me.GridColumn1.Caption = "#"
        Me.GridColumn1.ColumnEdit = Me.RepositoryItemProgressBar1
        Me.GridColumn1.FieldName = "Progress"
        Me.GridColumn1.Name = "GridColumn1"
        Me.GridColumn1.OptionsColumn.FixedWidth = True
        Me.GridColumn1.Visible = True
        Me.GridColumn1.VisibleIndex = 1
        Me.GridColumn1.Width = 116
        '
        'RepositoryItemProgressBar1
        '
        Me.RepositoryItemProgressBar1.Name = "RepositoryItemProgressBar1"
        Me.RepositoryItemProgressBar1.ProgressViewStyle = DevExpress.XtraEditors.Controls.ProgressViewStyle.Broken
        Me.RepositoryItemProgressBar1.ShowTitle = True
        '
        'colStatus
        '
        Me.colStatus.FieldName = "Status"
        Me.colStatus.Name = "colStatus"
        Me.colStatus.OptionsColumn.FixedWidth = True
        Me.colStatus.Visible = True
        Me.colStatus.VisibleIndex = 2
        Me.colStatus.Width = 119
        '
        'colExternReserveringnummer
        '
        Me.colExternReserveringnummer.ColumnEdit = Me.RepositoryItemTextEdit1
        Me.colExternReserveringnummer.FieldName = "ExternReserveringnummer"
        Me.colExternReserveringnummer.Name = "colExternReserveringnummer"
        Me.colExternReserveringnummer.OptionsColumn.ReadOnly = True
        Me.colExternReserveringnummer.Visible = True
        Me.colExternReserveringnummer.VisibleIndex = 6
        Me.colExternReserveringnummer.Width = 116
        '
        'RepositoryItemTextEdit1
        '
        Me.RepositoryItemTextEdit1.AutoHeight = False
        Me.RepositoryItemTextEdit1.Name = "RepositoryItemTextEdit1"
        Me.RepositoryItemTextEdit1.ReadOnly = True
        '
        'MarqueeProgressBarControl1
        '
        Me.MarqueeProgressBarControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MarqueeProgressBarControl1.EditValue = 0
        Me.MarqueeProgressBarControl1.Location = New System.Drawing.Point(142, 516)
        Me.MarqueeProgressBarControl1.Name = "MarqueeProgressBarControl1"
        Me.MarqueeProgressBarControl1.Size = New System.Drawing.Size(566, 23)
        Me.MarqueeProgressBarControl1.TabIndex = 7
        '
        'SimpleButton1
        '
        Me.SimpleButton1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SimpleButton1.Location = New System.Drawing.Point(12, 516)
        Me.SimpleButton1.Name = "SimpleButton1"
        Me.SimpleButton1.Size = New System.Drawing.Size(124, 23)
        Me.SimpleButton1.TabIndex = 9
        Me.SimpleButton1.Text = "Openstaand  > Charge"
        '
        'frmCreditCardPayments
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(881, 551)
        Me.Controls.Add(Me.SimpleButton1)
        Me.Controls.Add(Me.GridEigenaren)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnCharge)
        Me.Controls.Add(Me.MarqueeProgressBarControl1)
        Me.IconOptions.SvgImage = My.Resources.svgImages.credit_cards
        Me.Name = "frmCreditCardPayments"
        Me.Text = "Creditcard payments"
        CType(Me.XpDataView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReserveringLijstItemBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridEigenaren, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewReserveringen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCalcEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MarqueeProgressBarControl1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents XpDataView1 As DevExpress.Xpo.XPDataView
    Friend WithEvents btnCancel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnCharge As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents ReserveringLijstItemBindingSource As BindingSource
    Friend WithEvents GridEigenaren As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewReserveringen As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colReserveringnummer As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colVertrekdatumDate As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colAankomstdatumDate As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colOpenstaand As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colBetaaldAlleAccommodaties As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTotaalInclusiefBtwAlleAccommodaties As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCreditCardName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCreditCardBalance As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemCalcEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemCalcEdit
    Friend WithEvents colOpenstaand1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemProgressBar1 As DevExpress.XtraEditors.Repository.RepositoryItemProgressBar
    Friend WithEvents MarqueeProgressBarControl1 As DevExpress.XtraEditors.MarqueeProgressBarControl
    Friend WithEvents colStatus As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents SimpleButton1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents colExternReserveringnummer As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemTextEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
End Class
