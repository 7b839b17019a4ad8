<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReizigers
    Inherits DevExpress.XtraEditors.XtraForm

    'Forms overschrijft de methode Dispose om de lijst met onderdelen op te schonen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Vereist door de Windows Form-Ontwerper
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim GridLevelNode1 As DevExpress.XtraGrid.GridLevelNode = New DevExpress.XtraGrid.GridLevelNode()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReizigers))
        Me.GridView2 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colNaam = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemComboBox1 = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.colGeboortedatum = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemDateEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemDateEdit()
        Me.colGeslacht = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colAankomst = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colVertrek = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colAdres = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colPostcode = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colPlaats = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colLand = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemComboBox2 = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.colEmail = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTelefoon = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIdKaart = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIdKaartType = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIdKaartDatum = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colKenteken = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.BindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colPersons = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.btnAnnuleren = New DevExpress.XtraEditors.SimpleButton()
        Me.btnOk = New DevExpress.XtraEditors.SimpleButton()
        Me.ImageCollection1 = New DevExpress.Utils.ImageCollection(Me.components)
        Me.lblSr = New DevExpress.XtraEditors.LabelControl()
        Me.txtSeniorAantal = New DevExpress.XtraEditors.TextEdit()
        Me.lblBaby = New DevExpress.XtraEditors.LabelControl()
        Me.txtBabyAantal = New DevExpress.XtraEditors.TextEdit()
        Me.lblKind = New DevExpress.XtraEditors.LabelControl()
        Me.txtKindAantal = New DevExpress.XtraEditors.TextEdit()
        Me.lblVolw = New DevExpress.XtraEditors.LabelControl()
        Me.txtAantalpersonen = New DevExpress.XtraEditors.TextEdit()
        Me.lblJongere = New DevExpress.XtraEditors.LabelControl()
        Me.txtJongereAantal = New DevExpress.XtraEditors.TextEdit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemDateEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemDateEdit1.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemComboBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImageCollection1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSeniorAantal.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBabyAantal.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKindAantal.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAantalpersonen.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtJongereAantal.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GridView2
        '
        Me.GridView2.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colNaam, Me.colGeboortedatum, Me.colGeslacht, Me.colAankomst, Me.colVertrek, Me.colAdres, Me.colPostcode, Me.colPlaats, Me.colLand, Me.colEmail, Me.colTelefoon, Me.colIdKaart, Me.colIdKaartType, Me.colIdKaartDatum, Me.colKenteken})
        Me.GridView2.DetailHeight = 150
        Me.GridView2.GridControl = Me.GridControl1
        Me.GridView2.HorzScrollVisibility = DevExpress.XtraGrid.Views.Base.ScrollVisibility.Always
        Me.GridView2.Name = "GridView2"
        Me.GridView2.OptionsCustomization.AllowFilter = False
        Me.GridView2.OptionsCustomization.AllowGroup = False
        Me.GridView2.OptionsCustomization.AllowSort = False
        Me.GridView2.OptionsDetail.ShowDetailTabs = False
        Me.GridView2.OptionsView.ColumnAutoWidth = False
        Me.GridView2.OptionsView.ShowGroupPanel = False
        Me.GridView2.VertScrollVisibility = DevExpress.XtraGrid.Views.Base.ScrollVisibility.Always
        '
        'colNaam
        '
        Me.colNaam.ColumnEdit = Me.RepositoryItemComboBox1
        Me.colNaam.FieldName = "Naam"
        Me.colNaam.Name = "colNaam"
        Me.colNaam.Visible = True
        Me.colNaam.VisibleIndex = 0
        '
        'RepositoryItemComboBox1
        '
        Me.RepositoryItemComboBox1.AutoHeight = False
        Me.RepositoryItemComboBox1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemComboBox1.Name = "RepositoryItemComboBox1"
        '
        'colGeboortedatum
        '
        Me.colGeboortedatum.ColumnEdit = Me.RepositoryItemDateEdit1
        Me.colGeboortedatum.FieldName = "Geboortedatum"
        Me.colGeboortedatum.Name = "colGeboortedatum"
        Me.colGeboortedatum.Visible = True
        Me.colGeboortedatum.VisibleIndex = 1
        '
        'RepositoryItemDateEdit1
        '
        Me.RepositoryItemDateEdit1.AutoHeight = False
        Me.RepositoryItemDateEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemDateEdit1.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemDateEdit1.Name = "RepositoryItemDateEdit1"
        '
        'colGeslacht
        '
        Me.colGeslacht.FieldName = "Geslacht"
        Me.colGeslacht.Name = "colGeslacht"
        Me.colGeslacht.Visible = True
        Me.colGeslacht.VisibleIndex = 12
        '
        'colAankomst
        '
        Me.colAankomst.FieldName = "Aankomst"
        Me.colAankomst.Name = "colAankomst"
        Me.colAankomst.Visible = True
        Me.colAankomst.VisibleIndex = 2
        '
        'colVertrek
        '
        Me.colVertrek.FieldName = "Vertrek"
        Me.colVertrek.Name = "colVertrek"
        Me.colVertrek.Visible = True
        Me.colVertrek.VisibleIndex = 3
        '
        'colAdres
        '
        Me.colAdres.FieldName = "Adres"
        Me.colAdres.Name = "colAdres"
        Me.colAdres.Visible = True
        Me.colAdres.VisibleIndex = 5
        '
        'colPostcode
        '
        Me.colPostcode.FieldName = "Postcode"
        Me.colPostcode.Name = "colPostcode"
        Me.colPostcode.Visible = True
        Me.colPostcode.VisibleIndex = 4
        '
        'colPlaats
        '
        Me.colPlaats.FieldName = "Plaats"
        Me.colPlaats.Name = "colPlaats"
        Me.colPlaats.Visible = True
        Me.colPlaats.VisibleIndex = 6
        '
        'colLand
        '
        Me.colLand.ColumnEdit = Me.RepositoryItemComboBox2
        Me.colLand.FieldName = "Land"
        Me.colLand.Name = "colLand"
        Me.colLand.Visible = True
        Me.colLand.VisibleIndex = 8
        '
        'RepositoryItemComboBox2
        '
        Me.RepositoryItemComboBox2.AutoHeight = False
        Me.RepositoryItemComboBox2.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemComboBox2.Name = "RepositoryItemComboBox2"
        '
        'colEmail
        '
        Me.colEmail.FieldName = "Email"
        Me.colEmail.Name = "colEmail"
        Me.colEmail.Visible = True
        Me.colEmail.VisibleIndex = 7
        '
        'colTelefoon
        '
        Me.colTelefoon.FieldName = "Telefoon"
        Me.colTelefoon.Name = "colTelefoon"
        Me.colTelefoon.Visible = True
        Me.colTelefoon.VisibleIndex = 9
        '
        'colIdKaart
        '
        Me.colIdKaart.FieldName = "IdKaart"
        Me.colIdKaart.Name = "colIdKaart"
        Me.colIdKaart.Visible = True
        Me.colIdKaart.VisibleIndex = 10
        '
        'colIdKaartType
        '
        Me.colIdKaartType.FieldName = "IdKaartType"
        Me.colIdKaartType.Name = "colIdKaartType"
        Me.colIdKaartType.Visible = True
        Me.colIdKaartType.VisibleIndex = 13
        '
        'colIdKaartDatum
        '
        Me.colIdKaartDatum.FieldName = "IdKaartDatum"
        Me.colIdKaartDatum.Name = "colIdKaartDatum"
        Me.colIdKaartDatum.Visible = True
        Me.colIdKaartDatum.VisibleIndex = 14
        '
        'colKenteken
        '
        Me.colKenteken.FieldName = "Kenteken"
        Me.colKenteken.Name = "colKenteken"
        Me.colKenteken.Visible = True
        Me.colKenteken.VisibleIndex = 11
        '
        'GridControl1
        '
        Me.GridControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GridControl1.DataSource = Me.BindingSource1
        GridLevelNode1.LevelTemplate = Me.GridView2
        GridLevelNode1.RelationName = "Travelers"
        Me.GridControl1.LevelTree.Nodes.AddRange(New DevExpress.XtraGrid.GridLevelNode() {GridLevelNode1})
        Me.GridControl1.Location = New System.Drawing.Point(7, 57)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemComboBox1, Me.RepositoryItemDateEdit1, Me.RepositoryItemComboBox2})
        Me.GridControl1.ShowOnlyPredefinedDetails = True
        Me.GridControl1.Size = New System.Drawing.Size(959, 490)
        Me.GridControl1.TabIndex = 6
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1, Me.GridView2})
        '
        'BindingSource1
        '
        Me.BindingSource1.DataSource = GetType(Garrofen.ReserveringsProgramma.Controllers.AccommodationWithTravelers)
        '
        'GridView1
        '
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colName, Me.colPersons})
        Me.GridView1.DetailHeight = 180
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.HorzScrollVisibility = DevExpress.XtraGrid.Views.Base.ScrollVisibility.Always
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsCustomization.AllowGroup = False
        Me.GridView1.OptionsDetail.DetailMode = DevExpress.XtraGrid.Views.Grid.DetailMode.[Default]
        Me.GridView1.OptionsView.BestFitMode = DevExpress.XtraGrid.Views.Grid.GridBestFitMode.Full
        Me.GridView1.OptionsView.ColumnAutoWidth = False
        Me.GridView1.OptionsView.ShowGroupPanel = False
        Me.GridView1.VertScrollVisibility = DevExpress.XtraGrid.Views.Base.ScrollVisibility.Always
        '
        'colName
        '
        Me.colName.FieldName = "Name"
        Me.colName.Name = "colName"
        Me.colName.OptionsColumn.AllowEdit = False
        Me.colName.OptionsColumn.ReadOnly = True
        Me.colName.Visible = True
        Me.colName.VisibleIndex = 0
        Me.colName.Width = 167
        '
        'colPersons
        '
        Me.colPersons.FieldName = "Persons"
        Me.colPersons.Name = "colPersons"
        Me.colPersons.Visible = True
        Me.colPersons.VisibleIndex = 1
        Me.colPersons.Width = 99
        '
        'btnAnnuleren
        '
        Me.btnAnnuleren.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAnnuleren.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAnnuleren.Location = New System.Drawing.Point(891, 553)
        Me.btnAnnuleren.Name = "btnAnnuleren"
        Me.btnAnnuleren.Size = New System.Drawing.Size(75, 23)
        Me.btnAnnuleren.TabIndex = 5
        Me.btnAnnuleren.Text = "&Annuleren"
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.Location = New System.Drawing.Point(810, 553)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 23)
        Me.btnOk.TabIndex = 4
        Me.btnOk.Text = "&Ok"
        '
        'ImageCollection1
        '
        Me.ImageCollection1.ImageStream = CType(resources.GetObject("ImageCollection1.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.ImageCollection1.Images.SetKeyName(0, "house.png")
        Me.ImageCollection1.Images.SetKeyName(1, "user1.png")
        '
        'lblSr
        '
        Me.lblSr.Location = New System.Drawing.Point(486, 15)
        Me.lblSr.Name = "lblSr"
        Me.lblSr.Size = New System.Drawing.Size(14, 13)
        Me.lblSr.TabIndex = 44
        Me.lblSr.Text = "Sr:"
        '
        'txtSeniorAantal
        '
        Me.txtSeniorAantal.Location = New System.Drawing.Point(486, 34)
        Me.txtSeniorAantal.Name = "txtSeniorAantal"
        Me.txtSeniorAantal.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtSeniorAantal.Properties.MaskSettings.Set("MaskManagerType", GetType(DevExpress.Data.Mask.NumericMaskManager))
        Me.txtSeniorAantal.Properties.MaskSettings.Set("mask", "f0")
        Me.txtSeniorAantal.Size = New System.Drawing.Size(95, 20)
        Me.txtSeniorAantal.TabIndex = 43
        '
        'lblBaby
        '
        Me.lblBaby.Location = New System.Drawing.Point(357, 15)
        Me.lblBaby.Name = "lblBaby"
        Me.lblBaby.Size = New System.Drawing.Size(28, 13)
        Me.lblBaby.TabIndex = 42
        Me.lblBaby.Text = "Baby:"
        '
        'txtBabyAantal
        '
        Me.txtBabyAantal.Location = New System.Drawing.Point(357, 34)
        Me.txtBabyAantal.Name = "txtBabyAantal"
        Me.txtBabyAantal.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtBabyAantal.Properties.MaskSettings.Set("MaskManagerType", GetType(DevExpress.Data.Mask.NumericMaskManager))
        Me.txtBabyAantal.Properties.MaskSettings.Set("mask", "f0")
        Me.txtBabyAantal.Size = New System.Drawing.Size(95, 20)
        Me.txtBabyAantal.TabIndex = 41
        '
        'lblKind
        '
        Me.lblKind.Location = New System.Drawing.Point(240, 15)
        Me.lblKind.Name = "lblKind"
        Me.lblKind.Size = New System.Drawing.Size(24, 13)
        Me.lblKind.TabIndex = 40
        Me.lblKind.Text = "Kind:"
        '
        'txtKindAantal
        '
        Me.txtKindAantal.Location = New System.Drawing.Point(240, 34)
        Me.txtKindAantal.Name = "txtKindAantal"
        Me.txtKindAantal.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtKindAantal.Properties.MaskSettings.Set("MaskManagerType", GetType(DevExpress.Data.Mask.NumericMaskManager))
        Me.txtKindAantal.Properties.MaskSettings.Set("mask", "f0")
        Me.txtKindAantal.Size = New System.Drawing.Size(95, 20)
        Me.txtKindAantal.TabIndex = 39
        '
        'lblVolw
        '
        Me.lblVolw.Location = New System.Drawing.Point(12, 15)
        Me.lblVolw.Name = "lblVolw"
        Me.lblVolw.Size = New System.Drawing.Size(26, 13)
        Me.lblVolw.TabIndex = 38
        Me.lblVolw.Text = "Volw:"
        '
        'txtAantalpersonen
        '
        Me.txtAantalpersonen.Location = New System.Drawing.Point(12, 34)
        Me.txtAantalpersonen.Name = "txtAantalpersonen"
        Me.txtAantalpersonen.Properties.MaskSettings.Set("MaskManagerType", GetType(DevExpress.Data.Mask.NumericMaskManager))
        Me.txtAantalpersonen.Properties.MaskSettings.Set("mask", "f0")
        Me.txtAantalpersonen.Size = New System.Drawing.Size(95, 20)
        Me.txtAantalpersonen.TabIndex = 37
        '
        'lblJongere
        '
        Me.lblJongere.Location = New System.Drawing.Point(124, 15)
        Me.lblJongere.Name = "lblJongere"
        Me.lblJongere.Size = New System.Drawing.Size(43, 13)
        Me.lblJongere.TabIndex = 46
        Me.lblJongere.Text = "Jongere:"
        '
        'txtJongereAantal
        '
        Me.txtJongereAantal.Location = New System.Drawing.Point(124, 34)
        Me.txtJongereAantal.Name = "txtJongereAantal"
        Me.txtJongereAantal.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtJongereAantal.Properties.MaskSettings.Set("MaskManagerType", GetType(DevExpress.Data.Mask.NumericMaskManager))
        Me.txtJongereAantal.Properties.MaskSettings.Set("mask", "f0")
        Me.txtJongereAantal.Size = New System.Drawing.Size(95, 20)
        Me.txtJongereAantal.TabIndex = 45
        '
        'frmReizigers
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnAnnuleren
        Me.ClientSize = New System.Drawing.Size(978, 588)
        Me.Controls.Add(Me.lblJongere)
        Me.Controls.Add(Me.txtJongereAantal)
        Me.Controls.Add(Me.lblSr)
        Me.Controls.Add(Me.txtSeniorAantal)
        Me.Controls.Add(Me.lblBaby)
        Me.Controls.Add(Me.txtBabyAantal)
        Me.Controls.Add(Me.lblKind)
        Me.Controls.Add(Me.txtKindAantal)
        Me.Controls.Add(Me.lblVolw)
        Me.Controls.Add(Me.txtAantalpersonen)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnAnnuleren)
        Me.IconOptions.Icon = CType(resources.GetObject("frmReizigers.IconOptions.Icon"), System.Drawing.Icon)
        Me.Name = "frmReizigers"
        Me.Text = "Reiziger toevoegen"
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemDateEdit1.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemDateEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemComboBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageCollection1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSeniorAantal.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBabyAantal.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKindAantal.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAantalpersonen.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtJongereAantal.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnAnnuleren As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnOk As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents ImageCollection1 As DevExpress.Utils.ImageCollection
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents BindingSource1 As Windows.Forms.BindingSource
    Friend WithEvents colName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridView2 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colNaam As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colGeboortedatum As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colEmail As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colAdres As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colIdKaart As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colKenteken As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colLand As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colPlaats As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colPostcode As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTelefoon As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colPersons As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents lblSr As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtSeniorAantal As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblBaby As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtBabyAantal As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblKind As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtKindAantal As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblVolw As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtAantalpersonen As DevExpress.XtraEditors.TextEdit
    Friend WithEvents RepositoryItemComboBox1 As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents RepositoryItemDateEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemDateEdit
    Friend WithEvents RepositoryItemComboBox2 As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents colAankomst As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colIdKaartDatum As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colIdKaartType As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colVertrek As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colGeslacht As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents lblJongere As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtJongereAantal As DevExpress.XtraEditors.TextEdit
End Class
