<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPivot
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.PivotGridControl1 = New DevExpress.XtraPivotGrid.PivotGridControl()
        Me.ReserveringlijstPlaceholderBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ReserveringBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.fieldId1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldKlant1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldAantalPersonen1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldAankomstdatum1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldVertrekdatum1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldReserveringnummer1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldFactuurnummer1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldVervaldatum1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldDatum1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldMemo1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldStatus1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldDatumTijdLaatstGewijzigd1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldJournaalpostId1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldBevestigingdatum1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldFactuurdatum1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldAnnuleringdatum1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldTotaalInclusiefBtw1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldTotaalExclusiefBtw1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldTotaalBtwLaag1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldTotaalBtwHoog1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldTotaalbtwOverig1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldTotaalBtwNul1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldAanbetalingsdatum1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldBetaaldatum1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldGuid1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldKlantRecord1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldStatusText1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldContactPersoon1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldAdres1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldPostcode1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldPlaats1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldBetaald1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldTag1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldOpenstaand1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldValidateWhenSaving1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldIsLoaded1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldIsNew1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldIsDirty1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldTableName1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldProviderName1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldNullExceptionMessage1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldInvalidTypeExceptionMessage1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldLengthExceptionMessage1 = New DevExpress.XtraPivotGrid.PivotGridField()
        CType(Me.PivotGridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReserveringlijstPlaceholderBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReserveringBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PivotGridControl1
        '
        Me.PivotGridControl1.DataSource = Me.ReserveringBindingSource
        Me.PivotGridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PivotGridControl1.Fields.AddRange(New DevExpress.XtraPivotGrid.PivotGridField() {Me.fieldId1, Me.fieldKlant1, Me.fieldAantalPersonen1, Me.fieldAankomstdatum1, Me.fieldVertrekdatum1, Me.fieldReserveringnummer1, Me.fieldFactuurnummer1, Me.fieldVervaldatum1, Me.fieldDatum1, Me.fieldMemo1, Me.fieldStatus1, Me.fieldDatumTijdLaatstGewijzigd1, Me.fieldJournaalpostId1, Me.fieldBevestigingdatum1, Me.fieldFactuurdatum1, Me.fieldAnnuleringdatum1, Me.fieldTotaalInclusiefBtw1, Me.fieldTotaalExclusiefBtw1, Me.fieldTotaalBtwLaag1, Me.fieldTotaalBtwHoog1, Me.fieldTotaalbtwOverig1, Me.fieldTotaalBtwNul1, Me.fieldAanbetalingsdatum1, Me.fieldBetaaldatum1, Me.fieldGuid1, Me.fieldKlantRecord1, Me.fieldStatusText1, Me.fieldContactPersoon1, Me.fieldAdres1, Me.fieldPostcode1, Me.fieldPlaats1, Me.fieldBetaald1, Me.fieldTag1, Me.fieldOpenstaand1, Me.fieldValidateWhenSaving1, Me.fieldIsLoaded1, Me.fieldIsNew1, Me.fieldIsDirty1, Me.fieldTableName1, Me.fieldProviderName1, Me.fieldNullExceptionMessage1, Me.fieldInvalidTypeExceptionMessage1, Me.fieldLengthExceptionMessage1})
        Me.PivotGridControl1.Location = New System.Drawing.Point(0, 0)
        Me.PivotGridControl1.Name = "PivotGridControl1"
        Me.PivotGridControl1.Size = New System.Drawing.Size(924, 567)
        Me.PivotGridControl1.TabIndex = 0
        '
        'ReserveringlijstPlaceholderBindingSource
        '
        Me.ReserveringlijstPlaceholderBindingSource.DataSource = GetType(Garrofen.ReserveringsProgramma.ReserveringlijstPlaceholder)
        '
        'ReserveringBindingSource
        '
        Me.ReserveringBindingSource.DataSource = GetType(Garrofen.Data.Models.Reservering)
        '
        'fieldId1
        '
        Me.fieldId1.AreaIndex = 0
        Me.fieldId1.Caption = "ID"
        Me.fieldId1.FieldName = "ID"
        Me.fieldId1.Name = "fieldId1"
        '
        'fieldKlant1
        '
        Me.fieldKlant1.AreaIndex = 1
        Me.fieldKlant1.Caption = "Klant"
        Me.fieldKlant1.FieldName = "Klant"
        Me.fieldKlant1.Name = "fieldKlant1"
        '
        'fieldAantalPersonen1
        '
        Me.fieldAantalPersonen1.AreaIndex = 2
        Me.fieldAantalPersonen1.Caption = "Aantal Personen"
        Me.fieldAantalPersonen1.FieldName = "AantalPersonen"
        Me.fieldAantalPersonen1.Name = "fieldAantalPersonen1"
        '
        'fieldAankomstdatum1
        '
        Me.fieldAankomstdatum1.AreaIndex = 3
        Me.fieldAankomstdatum1.Caption = "Aankomstdatum"
        Me.fieldAankomstdatum1.FieldName = "Aankomstdatum"
        Me.fieldAankomstdatum1.Name = "fieldAankomstdatum1"
        '
        'fieldVertrekdatum1
        '
        Me.fieldVertrekdatum1.AreaIndex = 4
        Me.fieldVertrekdatum1.Caption = "Vertrekdatum"
        Me.fieldVertrekdatum1.FieldName = "Vertrekdatum"
        Me.fieldVertrekdatum1.Name = "fieldVertrekdatum1"
        '
        'fieldReserveringnummer1
        '
        Me.fieldReserveringnummer1.AreaIndex = 5
        Me.fieldReserveringnummer1.Caption = "Reserveringnummer"
        Me.fieldReserveringnummer1.FieldName = "Reserveringnummer"
        Me.fieldReserveringnummer1.Name = "fieldReserveringnummer1"
        '
        'fieldFactuurnummer1
        '
        Me.fieldFactuurnummer1.AreaIndex = 6
        Me.fieldFactuurnummer1.Caption = "Factuurnummer"
        Me.fieldFactuurnummer1.FieldName = "Factuurnummer"
        Me.fieldFactuurnummer1.Name = "fieldFactuurnummer1"
        '
        'fieldVervaldatum1
        '
        Me.fieldVervaldatum1.AreaIndex = 7
        Me.fieldVervaldatum1.Caption = "Vervaldatum"
        Me.fieldVervaldatum1.FieldName = "Vervaldatum"
        Me.fieldVervaldatum1.Name = "fieldVervaldatum1"
        '
        'fieldDatum1
        '
        Me.fieldDatum1.AreaIndex = 8
        Me.fieldDatum1.Caption = "Datum"
        Me.fieldDatum1.FieldName = "Datum"
        Me.fieldDatum1.Name = "fieldDatum1"
        '
        'fieldMemo1
        '
        Me.fieldMemo1.AreaIndex = 9
        Me.fieldMemo1.Caption = "Memo"
        Me.fieldMemo1.FieldName = "Memo"
        Me.fieldMemo1.Name = "fieldMemo1"
        '
        'fieldStatus1
        '
        Me.fieldStatus1.AreaIndex = 10
        Me.fieldStatus1.Caption = "Status"
        Me.fieldStatus1.FieldName = "Status"
        Me.fieldStatus1.Name = "fieldStatus1"
        '
        'fieldDatumTijdLaatstGewijzigd1
        '
        Me.fieldDatumTijdLaatstGewijzigd1.AreaIndex = 11
        Me.fieldDatumTijdLaatstGewijzigd1.Caption = "Datum Tijd Laatst Gewijzigd"
        Me.fieldDatumTijdLaatstGewijzigd1.FieldName = "DatumTijdLaatstGewijzigd"
        Me.fieldDatumTijdLaatstGewijzigd1.Name = "fieldDatumTijdLaatstGewijzigd1"
        '
        'fieldJournaalpostId1
        '
        Me.fieldJournaalpostId1.AreaIndex = 12
        Me.fieldJournaalpostId1.Caption = "Journaalpost Id"
        Me.fieldJournaalpostId1.FieldName = "JournaalpostId"
        Me.fieldJournaalpostId1.Name = "fieldJournaalpostId1"
        '
        'fieldBevestigingdatum1
        '
        Me.fieldBevestigingdatum1.AreaIndex = 13
        Me.fieldBevestigingdatum1.Caption = "Bevestigingdatum"
        Me.fieldBevestigingdatum1.FieldName = "Bevestigingdatum"
        Me.fieldBevestigingdatum1.Name = "fieldBevestigingdatum1"
        '
        'fieldFactuurdatum1
        '
        Me.fieldFactuurdatum1.AreaIndex = 14
        Me.fieldFactuurdatum1.Caption = "Factuurdatum"
        Me.fieldFactuurdatum1.FieldName = "Factuurdatum"
        Me.fieldFactuurdatum1.Name = "fieldFactuurdatum1"
        '
        'fieldAnnuleringdatum1
        '
        Me.fieldAnnuleringdatum1.AreaIndex = 15
        Me.fieldAnnuleringdatum1.Caption = "Annuleringdatum"
        Me.fieldAnnuleringdatum1.FieldName = "Annuleringdatum"
        Me.fieldAnnuleringdatum1.Name = "fieldAnnuleringdatum1"
        '
        'fieldTotaalInclusiefBtw1
        '
        Me.fieldTotaalInclusiefBtw1.AreaIndex = 16
        Me.fieldTotaalInclusiefBtw1.Caption = "Totaal Inclusief Btw"
        Me.fieldTotaalInclusiefBtw1.FieldName = "TotaalInclusiefBtw"
        Me.fieldTotaalInclusiefBtw1.Name = "fieldTotaalInclusiefBtw1"
        '
        'fieldTotaalExclusiefBtw1
        '
        Me.fieldTotaalExclusiefBtw1.AreaIndex = 17
        Me.fieldTotaalExclusiefBtw1.Caption = "Totaal Exclusief Btw"
        Me.fieldTotaalExclusiefBtw1.FieldName = "TotaalExclusiefBtw"
        Me.fieldTotaalExclusiefBtw1.Name = "fieldTotaalExclusiefBtw1"
        '
        'fieldTotaalBtwLaag1
        '
        Me.fieldTotaalBtwLaag1.AreaIndex = 18
        Me.fieldTotaalBtwLaag1.Caption = "Totaal Btw Laag"
        Me.fieldTotaalBtwLaag1.FieldName = "TotaalBtwLaag"
        Me.fieldTotaalBtwLaag1.Name = "fieldTotaalBtwLaag1"
        '
        'fieldTotaalBtwHoog1
        '
        Me.fieldTotaalBtwHoog1.AreaIndex = 19
        Me.fieldTotaalBtwHoog1.Caption = "Totaal Btw Hoog"
        Me.fieldTotaalBtwHoog1.FieldName = "TotaalBtwHoog"
        Me.fieldTotaalBtwHoog1.Name = "fieldTotaalBtwHoog1"
        '
        'fieldTotaalbtwOverig1
        '
        Me.fieldTotaalbtwOverig1.AreaIndex = 20
        Me.fieldTotaalbtwOverig1.Caption = "Totaalbtw Overig"
        Me.fieldTotaalbtwOverig1.FieldName = "TotaalbtwOverig"
        Me.fieldTotaalbtwOverig1.Name = "fieldTotaalbtwOverig1"
        '
        'fieldTotaalBtwNul1
        '
        Me.fieldTotaalBtwNul1.AreaIndex = 21
        Me.fieldTotaalBtwNul1.Caption = "Totaal Btw Nul"
        Me.fieldTotaalBtwNul1.FieldName = "TotaalBtwNul"
        Me.fieldTotaalBtwNul1.Name = "fieldTotaalBtwNul1"
        '
        'fieldAanbetalingsdatum1
        '
        Me.fieldAanbetalingsdatum1.AreaIndex = 22
        Me.fieldAanbetalingsdatum1.Caption = "Aanbetalingsdatum"
        Me.fieldAanbetalingsdatum1.FieldName = "Aanbetalingsdatum"
        Me.fieldAanbetalingsdatum1.Name = "fieldAanbetalingsdatum1"
        '
        'fieldBetaaldatum1
        '
        Me.fieldBetaaldatum1.AreaIndex = 23
        Me.fieldBetaaldatum1.Caption = "Betaaldatum"
        Me.fieldBetaaldatum1.FieldName = "Betaaldatum"
        Me.fieldBetaaldatum1.Name = "fieldBetaaldatum1"
        '
        'fieldGuid1
        '
        Me.fieldGuid1.AreaIndex = 24
        Me.fieldGuid1.Caption = "Guid"
        Me.fieldGuid1.FieldName = "Guid"
        Me.fieldGuid1.Name = "fieldGuid1"
        '
        'fieldKlantRecord1
        '
        Me.fieldKlantRecord1.AreaIndex = 25
        Me.fieldKlantRecord1.Caption = "Klant Record"
        Me.fieldKlantRecord1.FieldName = "KlantRecord"
        Me.fieldKlantRecord1.Name = "fieldKlantRecord1"
        '
        'fieldStatusText1
        '
        Me.fieldStatusText1.AreaIndex = 26
        Me.fieldStatusText1.Caption = "Status Text"
        Me.fieldStatusText1.FieldName = "StatusText"
        Me.fieldStatusText1.Name = "fieldStatusText1"
        '
        'fieldContactPersoon1
        '
        Me.fieldContactPersoon1.AreaIndex = 27
        Me.fieldContactPersoon1.Caption = "Contact Persoon"
        Me.fieldContactPersoon1.FieldName = "ContactPersoon"
        Me.fieldContactPersoon1.Name = "fieldContactPersoon1"
        '
        'fieldAdres1
        '
        Me.fieldAdres1.AreaIndex = 28
        Me.fieldAdres1.Caption = "Adres"
        Me.fieldAdres1.FieldName = "Adres"
        Me.fieldAdres1.Name = "fieldAdres1"
        '
        'fieldPostcode1
        '
        Me.fieldPostcode1.AreaIndex = 29
        Me.fieldPostcode1.Caption = "Postcode"
        Me.fieldPostcode1.FieldName = "Postcode"
        Me.fieldPostcode1.Name = "fieldPostcode1"
        '
        'fieldPlaats1
        '
        Me.fieldPlaats1.AreaIndex = 30
        Me.fieldPlaats1.Caption = "Plaats"
        Me.fieldPlaats1.FieldName = "Plaats"
        Me.fieldPlaats1.Name = "fieldPlaats1"
        '
        'fieldBetaald1
        '
        Me.fieldBetaald1.AreaIndex = 31
        Me.fieldBetaald1.Caption = "Betaald"
        Me.fieldBetaald1.FieldName = "Betaald"
        Me.fieldBetaald1.Name = "fieldBetaald1"
        '
        'fieldTag1
        '
        Me.fieldTag1.AreaIndex = 32
        Me.fieldTag1.Caption = "Tag"
        Me.fieldTag1.FieldName = "Tag"
        Me.fieldTag1.Name = "fieldTag1"
        '
        'fieldOpenstaand1
        '
        Me.fieldOpenstaand1.AreaIndex = 33
        Me.fieldOpenstaand1.Caption = "Openstaand"
        Me.fieldOpenstaand1.FieldName = "Openstaand"
        Me.fieldOpenstaand1.Name = "fieldOpenstaand1"
        '
        'fieldValidateWhenSaving1
        '
        Me.fieldValidateWhenSaving1.AreaIndex = 34
        Me.fieldValidateWhenSaving1.Caption = "Validate When Saving"
        Me.fieldValidateWhenSaving1.FieldName = "ValidateWhenSaving"
        Me.fieldValidateWhenSaving1.Name = "fieldValidateWhenSaving1"
        '
        'fieldIsLoaded1
        '
        Me.fieldIsLoaded1.AreaIndex = 35
        Me.fieldIsLoaded1.Caption = "Is Loaded"
        Me.fieldIsLoaded1.FieldName = "IsLoaded"
        Me.fieldIsLoaded1.Name = "fieldIsLoaded1"
        '
        'fieldIsNew1
        '
        Me.fieldIsNew1.AreaIndex = 36
        Me.fieldIsNew1.Caption = "Is New"
        Me.fieldIsNew1.FieldName = "IsNew"
        Me.fieldIsNew1.Name = "fieldIsNew1"
        '
        'fieldIsDirty1
        '
        Me.fieldIsDirty1.AreaIndex = 37
        Me.fieldIsDirty1.Caption = "Is Dirty"
        Me.fieldIsDirty1.FieldName = "IsDirty"
        Me.fieldIsDirty1.Name = "fieldIsDirty1"
        '
        'fieldTableName1
        '
        Me.fieldTableName1.AreaIndex = 38
        Me.fieldTableName1.Caption = "Table Name"
        Me.fieldTableName1.FieldName = "TableName"
        Me.fieldTableName1.Name = "fieldTableName1"
        '
        'fieldProviderName1
        '
        Me.fieldProviderName1.AreaIndex = 39
        Me.fieldProviderName1.Caption = "Provider Name"
        Me.fieldProviderName1.FieldName = "ProviderName"
        Me.fieldProviderName1.Name = "fieldProviderName1"
        '
        'fieldNullExceptionMessage1
        '
        Me.fieldNullExceptionMessage1.AreaIndex = 40
        Me.fieldNullExceptionMessage1.Caption = "Null Exception Message"
        Me.fieldNullExceptionMessage1.FieldName = "NullExceptionMessage"
        Me.fieldNullExceptionMessage1.Name = "fieldNullExceptionMessage1"
        '
        'fieldInvalidTypeExceptionMessage1
        '
        Me.fieldInvalidTypeExceptionMessage1.AreaIndex = 41
        Me.fieldInvalidTypeExceptionMessage1.Caption = "Invalid Type Exception Message"
        Me.fieldInvalidTypeExceptionMessage1.FieldName = "InvalidTypeExceptionMessage"
        Me.fieldInvalidTypeExceptionMessage1.Name = "fieldInvalidTypeExceptionMessage1"
        '
        'fieldLengthExceptionMessage1
        '
        Me.fieldLengthExceptionMessage1.AreaIndex = 42
        Me.fieldLengthExceptionMessage1.Caption = "Length Exception Message"
        Me.fieldLengthExceptionMessage1.FieldName = "LengthExceptionMessage"
        Me.fieldLengthExceptionMessage1.Name = "fieldLengthExceptionMessage1"
        '
        'frmPivot
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(924, 567)
        Me.Controls.Add(Me.PivotGridControl1)
        Me.Name = "frmPivot"
        Me.Text = "frmPivot"
        CType(Me.PivotGridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReserveringlijstPlaceholderBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReserveringBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PivotGridControl1 As DevExpress.XtraPivotGrid.PivotGridControl
    Friend WithEvents ReserveringlijstPlaceholderBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents ReserveringBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents fieldId1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldKlant1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldAantalPersonen1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldAankomstdatum1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldVertrekdatum1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldReserveringnummer1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldFactuurnummer1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldVervaldatum1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldDatum1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldMemo1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldStatus1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldDatumTijdLaatstGewijzigd1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldJournaalpostId1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldBevestigingdatum1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldFactuurdatum1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldAnnuleringdatum1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldTotaalInclusiefBtw1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldTotaalExclusiefBtw1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldTotaalBtwLaag1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldTotaalBtwHoog1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldTotaalbtwOverig1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldTotaalBtwNul1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldAanbetalingsdatum1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldBetaaldatum1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldGuid1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldKlantRecord1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldStatusText1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldContactPersoon1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldAdres1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldPostcode1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldPlaats1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldBetaald1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldTag1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldOpenstaand1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldValidateWhenSaving1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldIsLoaded1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldIsNew1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldIsDirty1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldTableName1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldProviderName1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldNullExceptionMessage1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldInvalidTypeExceptionMessage1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldLengthExceptionMessage1 As DevExpress.XtraPivotGrid.PivotGridField
End Class
