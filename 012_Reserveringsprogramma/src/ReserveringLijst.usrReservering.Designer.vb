<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrReservering
  Inherits Reserveringsprogramma.MasterSlaveControl

  'Component overrides dispose to clean up the component list.
  Protected Overrides Sub Dispose(disposing As Boolean)
    Try
      ' note: Dit zorgt niet voor memory leak, hiermee wordt de reference weggenomen van de ReserveringLijstController zodat de usrReservering
      ' weggemaakt kan worden door de garbage collector..
      Controllers.ReserveringLijstController.InstanceGet.RemoveObserver(Me)
      ' bewaren splitsingslijn
      My.Settings.frmResNavHorizontal = Me.SplitContainer1.Horizontal
      If disposing AndAlso components IsNot Nothing Then
        Me.pnlSlave.Controls.Clear()
        components.Dispose()
        varControl.Dispose()
        varControl = Nothing
        varController.Dispose()
        varController = Nothing
      End If
    Finally
      MyBase.Dispose(disposing)
    End Try
  End Sub

  Private components As System.ComponentModel.IContainer

  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Me.Planbord = New Reserveringsprogramma.GanttViewerPerJaar()
    Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
    Me.XtraTabPage1 = New DevExpress.XtraTab.XtraTabPage()
    Me.XtraTabPage2 = New DevExpress.XtraTab.XtraTabPage()
    Me.GridControlReserveringen = New DevExpress.XtraGrid.GridControl()
    Me.GridViewReserveringen = New DevExpress.XtraGrid.Views.Grid.GridView()
    Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
    Me.Bar1 = New DevExpress.XtraBars.Bar()
    Me.BarEditItem2 = New DevExpress.XtraBars.BarEditItem()
    Me.RepositoryItemSpinEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit()
    Me.StandaloneBarDockControl1 = New DevExpress.XtraBars.StandaloneBarDockControl()
    Me.Bar3 = New DevExpress.XtraBars.Bar()
    Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
    Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
    Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
    Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
    Me.BarEditItem1 = New DevExpress.XtraBars.BarEditItem()
    Me.RepositoryItemComboBox1 = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
    CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SplitContainer1.SuspendLayout()
    CType(Me.pnlSlave, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Panel1_Fill_Panel, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.Panel1_Fill_Panel.SuspendLayout()
    CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.XtraTabControl1.SuspendLayout()
    Me.XtraTabPage1.SuspendLayout()
    Me.XtraTabPage2.SuspendLayout()
    CType(Me.GridControlReserveringen, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.GridViewReserveringen, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.RepositoryItemSpinEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'SplitContainer1
    '
    Me.SplitContainer1.Size = New System.Drawing.Size(954, 590)
    '
    'pnlSlave
    '
    Me.pnlSlave.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
    Me.pnlSlave.Size = New System.Drawing.Size(668, 590)
    '
    'Panel1_Fill_Panel
    '
    Me.Panel1_Fill_Panel.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
    Me.Panel1_Fill_Panel.Controls.Add(Me.XtraTabControl1)
    Me.Panel1_Fill_Panel.Controls.Add(Me.StandaloneBarDockControl1)
    Me.Panel1_Fill_Panel.Size = New System.Drawing.Size(281, 590)
    '
    'Planbord
    '
    Me.Planbord.Appearance.BackColor = System.Drawing.Color.White
    Me.Planbord.Appearance.Options.UseBackColor = True
    Me.Planbord.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Planbord.DrawText = False
    Me.Planbord.IsReadOnly = False
    Me.Planbord.Location = New System.Drawing.Point(0, 0)
    Me.Planbord.Name = "Planbord"
    Me.Planbord.Overgang = Reserveringsprogramma.Overgang.EindeVanDeDag
    Me.Planbord.Size = New System.Drawing.Size(275, 536)
    Me.Planbord.TabIndex = 0
    Me.Planbord.Year = 2008
    '
    'XtraTabControl1
    '
    Me.XtraTabControl1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.XtraTabControl1.Location = New System.Drawing.Point(0, 23)
    Me.XtraTabControl1.Name = "XtraTabControl1"
    Me.XtraTabControl1.SelectedTabPage = Me.XtraTabPage1
    Me.XtraTabControl1.Size = New System.Drawing.Size(281, 567)
    Me.XtraTabControl1.TabIndex = 0
    Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage1, Me.XtraTabPage2})
    '
    'XtraTabPage1
    '
    Me.XtraTabPage1.Controls.Add(Me.Planbord)
    Me.XtraTabPage1.Image = My.Resources.Resources.gantt_chart
    Me.XtraTabPage1.Name = "XtraTabPage1"
    Me.XtraTabPage1.Size = New System.Drawing.Size(275, 536)
    Me.XtraTabPage1.Text = "Planbord"
    '
    'XtraTabPage2
    '
    Me.XtraTabPage2.Controls.Add(Me.GridControlReserveringen)
    Me.XtraTabPage2.Image = My.Resources.Resources.table
    Me.XtraTabPage2.Name = "XtraTabPage2"
    Me.XtraTabPage2.Size = New System.Drawing.Size(275, 536)
    Me.XtraTabPage2.Text = "Grid"
    '
    'GridControlReserveringen
    '
    Me.GridControlReserveringen.Dock = System.Windows.Forms.DockStyle.Fill
    Me.GridControlReserveringen.Location = New System.Drawing.Point(0, 0)
    Me.GridControlReserveringen.MainView = Me.GridViewReserveringen
    Me.GridControlReserveringen.Name = "GridControlReserveringen"
    Me.GridControlReserveringen.Size = New System.Drawing.Size(275, 536)
    Me.GridControlReserveringen.TabIndex = 0
    Me.GridControlReserveringen.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewReserveringen})
    '
    'GridViewReserveringen
    '
    Me.GridViewReserveringen.GridControl = Me.GridControlReserveringen
    Me.GridViewReserveringen.Name = "GridViewReserveringen"
    Me.GridViewReserveringen.OptionsBehavior.Editable = False
    Me.GridViewReserveringen.OptionsBehavior.ReadOnly = True
    Me.GridViewReserveringen.OptionsDetail.EnableMasterViewMode = False
    Me.GridViewReserveringen.OptionsView.ColumnAutoWidth = False
    Me.GridViewReserveringen.OptionsView.ShowGroupPanel = False
    '
    'BarManager1
    '
    Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar1, Me.Bar3})
    Me.BarManager1.DockControls.Add(Me.barDockControlTop)
    Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
    Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
    Me.BarManager1.DockControls.Add(Me.barDockControlRight)
    Me.BarManager1.DockControls.Add(Me.StandaloneBarDockControl1)
    Me.BarManager1.Form = Me
    Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarEditItem1, Me.BarEditItem2})
    Me.BarManager1.MaxItemId = 3
    Me.BarManager1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemComboBox1, Me.RepositoryItemSpinEdit1})
    Me.BarManager1.StatusBar = Me.Bar3
    '
    'Bar1
    '
    Me.Bar1.BarName = "Tools"
    Me.Bar1.CanDockStyle = DevExpress.XtraBars.BarCanDockStyle.Standalone
    Me.Bar1.DockCol = 0
    Me.Bar1.DockRow = 0
    Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Standalone
    Me.Bar1.FloatLocation = New System.Drawing.Point(288, 180)
    Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarEditItem2, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
    Me.Bar1.OptionsBar.AllowQuickCustomization = False
    Me.Bar1.OptionsBar.DisableClose = True
    Me.Bar1.OptionsBar.DisableCustomization = True
    Me.Bar1.OptionsBar.DrawDragBorder = False
    Me.Bar1.OptionsBar.UseWholeRow = True
    Me.Bar1.StandaloneBarDockControl = Me.StandaloneBarDockControl1
    Me.Bar1.Text = "Tools"
    '
    'BarEditItem2
    '
    Me.BarEditItem2.Caption = "Jaar"
    Me.BarEditItem2.Edit = Me.RepositoryItemSpinEdit1
    Me.BarEditItem2.Id = 2
    Me.BarEditItem2.Name = "BarEditItem2"
    Me.BarEditItem2.Width = 84
    '
    'RepositoryItemSpinEdit1
    '
    Me.RepositoryItemSpinEdit1.AutoHeight = False
    Me.RepositoryItemSpinEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
    Me.RepositoryItemSpinEdit1.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
    Me.RepositoryItemSpinEdit1.Mask.EditMask = "f0"
    Me.RepositoryItemSpinEdit1.Name = "RepositoryItemSpinEdit1"
    '
    'StandaloneBarDockControl1
    '
    Me.StandaloneBarDockControl1.CausesValidation = False
    Me.StandaloneBarDockControl1.Dock = System.Windows.Forms.DockStyle.Top
    Me.StandaloneBarDockControl1.Location = New System.Drawing.Point(0, 0)
    Me.StandaloneBarDockControl1.Name = "StandaloneBarDockControl1"
    Me.StandaloneBarDockControl1.Size = New System.Drawing.Size(281, 23)
    Me.StandaloneBarDockControl1.Text = "StandaloneBarDockControl1"
    '
    'Bar3
    '
    Me.Bar3.BarName = "Status bar"
    Me.Bar3.CanDockStyle = DevExpress.XtraBars.BarCanDockStyle.Bottom
    Me.Bar3.DockCol = 0
    Me.Bar3.DockRow = 0
    Me.Bar3.DockStyle = DevExpress.XtraBars.BarDockStyle.Bottom
    Me.Bar3.OptionsBar.AllowQuickCustomization = False
    Me.Bar3.OptionsBar.DrawDragBorder = False
    Me.Bar3.OptionsBar.UseWholeRow = True
    Me.Bar3.Text = "Status bar"
    '
    'barDockControlTop
    '
    Me.barDockControlTop.CausesValidation = False
    Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
    Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
    Me.barDockControlTop.Size = New System.Drawing.Size(954, 0)
    '
    'barDockControlBottom
    '
    Me.barDockControlBottom.CausesValidation = False
    Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
    Me.barDockControlBottom.Location = New System.Drawing.Point(0, 590)
    Me.barDockControlBottom.Size = New System.Drawing.Size(954, 23)
    '
    'barDockControlLeft
    '
    Me.barDockControlLeft.CausesValidation = False
    Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
    Me.barDockControlLeft.Location = New System.Drawing.Point(0, 0)
    Me.barDockControlLeft.Size = New System.Drawing.Size(0, 590)
    '
    'barDockControlRight
    '
    Me.barDockControlRight.CausesValidation = False
    Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
    Me.barDockControlRight.Location = New System.Drawing.Point(954, 0)
    Me.barDockControlRight.Size = New System.Drawing.Size(0, 590)
    '
    'BarEditItem1
    '
    Me.BarEditItem1.Caption = "Jaar"
    Me.BarEditItem1.Edit = Me.RepositoryItemComboBox1
    Me.BarEditItem1.Id = 1
    Me.BarEditItem1.Name = "BarEditItem1"
    '
    'RepositoryItemComboBox1
    '
    Me.RepositoryItemComboBox1.AutoHeight = False
    Me.RepositoryItemComboBox1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
    Me.RepositoryItemComboBox1.Name = "RepositoryItemComboBox1"
    '
    'usrReservering
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.Controls.Add(Me.barDockControlLeft)
    Me.Controls.Add(Me.barDockControlRight)
    Me.Controls.Add(Me.barDockControlBottom)
    Me.Controls.Add(Me.barDockControlTop)
    Me.Name = "usrReservering"
    Me.Size = New System.Drawing.Size(954, 613)
    Me.Controls.SetChildIndex(Me.barDockControlTop, 0)
    Me.Controls.SetChildIndex(Me.barDockControlBottom, 0)
    Me.Controls.SetChildIndex(Me.barDockControlRight, 0)
    Me.Controls.SetChildIndex(Me.barDockControlLeft, 0)
    Me.Controls.SetChildIndex(Me.SplitContainer1, 0)
    CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.SplitContainer1.ResumeLayout(False)
    CType(Me.pnlSlave, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Panel1_Fill_Panel, System.ComponentModel.ISupportInitialize).EndInit()
    Me.Panel1_Fill_Panel.ResumeLayout(False)
    CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.XtraTabControl1.ResumeLayout(False)
    Me.XtraTabPage1.ResumeLayout(False)
    Me.XtraTabPage2.ResumeLayout(False)
    CType(Me.GridControlReserveringen, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.GridViewReserveringen, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.RepositoryItemSpinEdit1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents Planbord As Reserveringsprogramma.GanttViewerPerJaar
  Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
  Friend WithEvents XtraTabPage1 As DevExpress.XtraTab.XtraTabPage
  Friend WithEvents XtraTabPage2 As DevExpress.XtraTab.XtraTabPage
  Friend WithEvents GridControlReserveringen As DevExpress.XtraGrid.GridControl
  Friend WithEvents GridViewReserveringen As DevExpress.XtraGrid.Views.Grid.GridView
  Friend WithEvents StandaloneBarDockControl1 As DevExpress.XtraBars.StandaloneBarDockControl
  Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
  Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
  Friend WithEvents Bar3 As DevExpress.XtraBars.Bar
  Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
  Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
  Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
  Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
  Friend WithEvents BarEditItem1 As DevExpress.XtraBars.BarEditItem
  Friend WithEvents RepositoryItemComboBox1 As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
  Friend WithEvents BarEditItem2 As DevExpress.XtraBars.BarEditItem
  Friend WithEvents RepositoryItemSpinEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit
End Class
