' Partial import form whose constructor builds the designer controls, selects the first entry of
' grp, replaces the captions with localized resource strings, and puts folder images on the first
' button of TextEdit1.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.DataAccess.Native.Excel
Partial Public Class frmImport
    Private _dataTable As DevExpress.DataAccess.Native.Excel.DataView
    Private _dataTable2 As DevExpress.DataAccess.Native.Excel.DataView
    Private _importMapping As List(Of ImportMapping) = New List(Of ImportMapping)
    Private errors As List(Of String) = New List(Of String)
    Public Sub New()
        InitializeComponent()
        ' This runs after InitializeComponent because the controls exist only from that point on.
        grp.SelectedIndex = 0

        Me.Text = My.Resources.UIStrings.GegevensImporteren
        grpBron.Text = My.Resources.UIStrings.Bron
        lblGegevens.Text = My.Resources.UIStrings.Gegevens
        lblBestand.Text = My.Resources.UIStrings.Bestand
        gpGegevens.Text = My.Resources.UIStrings.Gegevens
        btnImport.Text = My.Resources.UIStrings.Importeren
        btnCancel.Text = My.Resources.UIStrings.Annuleren

        ' CType throws InvalidCastException unless the button's image options are
        ' ImageCollectionImageOptions.
        CType(TextEdit1.Properties.Buttons(0).ImageOptions, DevExpress.Utils.ImageCollectionImageOptions).Image = My.Resources.Resources.folder
        CType(TextEdit1.Properties.Buttons(0).ImageOptions, DevExpress.Utils.ImageCollectionImageOptions).SvgImage = My.Resources.svgImages.folder_open
    End Sub


End Class
