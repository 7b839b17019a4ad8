Imports DevExpress.XtraEditors

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class usrChannelRoom
    Inherits DevExpress.XtraEditors.XtraUserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.grpRoom = New DevExpress.XtraEditors.GroupControl()
        Me.lblcomment = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.lblRequestsValue = New DevExpress.XtraEditors.LabelControl()
        Me.lblRequestsName = New DevExpress.XtraEditors.LabelControl()
        Me.lblPriceValue = New DevExpress.XtraEditors.LabelControl()
        Me.lblPriceName = New DevExpress.XtraEditors.LabelControl()
        Me.lblGuestsValue = New DevExpress.XtraEditors.LabelControl()
        Me.lblGuestsName = New DevExpress.XtraEditors.LabelControl()
        Me.lblGuestsNumberValue = New DevExpress.XtraEditors.LabelControl()
        Me.lblGuestsNumberName = New DevExpress.XtraEditors.LabelControl()
        Me.lblPromotion = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        CType(Me.grpRoom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpRoom.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpRoom
        '
        Me.grpRoom.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpRoom.Controls.Add(Me.lblPromotion)
        Me.grpRoom.Controls.Add(Me.LabelControl5)
        Me.grpRoom.Controls.Add(Me.lblcomment)
        Me.grpRoom.Controls.Add(Me.LabelControl6)
        Me.grpRoom.Controls.Add(Me.LabelControl4)
        Me.grpRoom.Controls.Add(Me.LabelControl2)
        Me.grpRoom.Controls.Add(Me.LabelControl1)
        Me.grpRoom.Controls.Add(Me.lblRequestsValue)
        Me.grpRoom.Controls.Add(Me.lblRequestsName)
        Me.grpRoom.Controls.Add(Me.lblPriceValue)
        Me.grpRoom.Controls.Add(Me.lblPriceName)
        Me.grpRoom.Controls.Add(Me.lblGuestsValue)
        Me.grpRoom.Controls.Add(Me.lblGuestsName)
        Me.grpRoom.Controls.Add(Me.lblGuestsNumberValue)
        Me.grpRoom.Controls.Add(Me.lblGuestsNumberName)
        Me.grpRoom.Location = New System.Drawing.Point(3, 3)
        Me.grpRoom.Name = "grpRoom"
        Me.grpRoom.Size = New System.Drawing.Size(878, 150)
        Me.grpRoom.TabIndex = 0
        Me.grpRoom.Text = "Room type: [ROOMTYPEHERE]"
        '
        'lblcomment
        '
        Me.lblcomment.Location = New System.Drawing.Point(627, 77)
        Me.lblcomment.Name = "lblcomment"
        Me.lblcomment.Size = New System.Drawing.Size(53, 13)
        Me.lblcomment.TabIndex = 16
        Me.lblcomment.Text = "lblcomment"
        '
        'LabelControl6
        '
        Me.LabelControl6.Location = New System.Drawing.Point(551, 77)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(54, 13)
        Me.LabelControl6.TabIndex = 15
        Me.LabelControl6.Text = "Comments:"
        '
        'LabelControl4
        '
        Me.LabelControl4.Location = New System.Drawing.Point(551, 96)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(44, 13)
        Me.LabelControl4.TabIndex = 13
        Me.LabelControl4.Text = "Services:"
        '
        'LabelControl2
        '
        Me.LabelControl2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl2.Appearance.Options.UseTextOptions = True
        Me.LabelControl2.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.LabelControl2.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl2.Location = New System.Drawing.Point(627, 96)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(224, 20)
        Me.LabelControl2.TabIndex = 12
        Me.LabelControl2.Text = "LabelControl2"
        '
        'LabelControl1
        '
        Me.LabelControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl1.Appearance.Options.UseTextOptions = True
        Me.LabelControl1.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.LabelControl1.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl1.Location = New System.Drawing.Point(89, 96)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(456, 20)
        Me.LabelControl1.TabIndex = 9
        Me.LabelControl1.Text = "LabelControl1"
        '
        'lblRequestsValue
        '
        Me.lblRequestsValue.Location = New System.Drawing.Point(627, 58)
        Me.lblRequestsValue.Name = "lblRequestsValue"
        Me.lblRequestsValue.Size = New System.Drawing.Size(81, 13)
        Me.lblRequestsValue.TabIndex = 8
        Me.lblRequestsValue.Text = "lblRequestsValue"
        '
        'lblRequestsName
        '
        Me.lblRequestsName.Location = New System.Drawing.Point(551, 58)
        Me.lblRequestsName.Name = "lblRequestsName"
        Me.lblRequestsName.Size = New System.Drawing.Size(49, 13)
        Me.lblRequestsName.TabIndex = 7
        Me.lblRequestsName.Text = "Requests:"
        '
        'lblPriceValue
        '
        Me.lblPriceValue.Location = New System.Drawing.Point(89, 77)
        Me.lblPriceValue.Name = "lblPriceValue"
        Me.lblPriceValue.Size = New System.Drawing.Size(59, 13)
        Me.lblPriceValue.TabIndex = 6
        Me.lblPriceValue.Text = "lblPriceValue"
        '
        'lblPriceName
        '
        Me.lblPriceName.Location = New System.Drawing.Point(10, 77)
        Me.lblPriceName.Name = "lblPriceName"
        Me.lblPriceName.Size = New System.Drawing.Size(28, 13)
        Me.lblPriceName.TabIndex = 5
        Me.lblPriceName.Text = "Total:"
        '
        'lblGuestsValue
        '
        Me.lblGuestsValue.Location = New System.Drawing.Point(89, 58)
        Me.lblGuestsValue.Name = "lblGuestsValue"
        Me.lblGuestsValue.Size = New System.Drawing.Size(33, 13)
        Me.lblGuestsValue.TabIndex = 4
        Me.lblGuestsValue.Text = "Guests"
        '
        'lblGuestsName
        '
        Me.lblGuestsName.Location = New System.Drawing.Point(10, 58)
        Me.lblGuestsName.Name = "lblGuestsName"
        Me.lblGuestsName.Size = New System.Drawing.Size(37, 13)
        Me.lblGuestsName.TabIndex = 3
        Me.lblGuestsName.Text = "Guests:"
        '
        'lblGuestsNumberValue
        '
        Me.lblGuestsNumberValue.Location = New System.Drawing.Point(89, 39)
        Me.lblGuestsNumberValue.Name = "lblGuestsNumberValue"
        Me.lblGuestsNumberValue.Size = New System.Drawing.Size(106, 13)
        Me.lblGuestsNumberValue.TabIndex = 2
        Me.lblGuestsNumberValue.Text = "lblGuestsNumberValue"
        '
        'lblGuestsNumberName
        '
        Me.lblGuestsNumberName.Location = New System.Drawing.Point(10, 39)
        Me.lblGuestsNumberName.Name = "lblGuestsNumberName"
        Me.lblGuestsNumberName.Size = New System.Drawing.Size(73, 13)
        Me.lblGuestsNumberName.TabIndex = 1
        Me.lblGuestsNumberName.Text = "Nr. of persons:"
        '
        'lblPromotion
        '
        Me.lblPromotion.Location = New System.Drawing.Point(627, 39)
        Me.lblPromotion.Name = "lblPromotion"
        Me.lblPromotion.Size = New System.Drawing.Size(58, 13)
        Me.lblPromotion.TabIndex = 18
        Me.lblPromotion.Text = "lblPromotion"
        '
        'LabelControl5
        '
        Me.LabelControl5.Location = New System.Drawing.Point(551, 39)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(52, 13)
        Me.LabelControl5.TabIndex = 17
        Me.LabelControl5.Text = "Promotion:"
        '
        'usrChannelRoom
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.grpRoom)
        Me.Name = "usrChannelRoom"
        Me.Size = New System.Drawing.Size(884, 156)
        CType(Me.grpRoom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpRoom.ResumeLayout(False)
        Me.grpRoom.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents grpRoom As GroupControl
    Friend WithEvents lblGuestsNumberName As LabelControl
    Friend WithEvents lblGuestsName As LabelControl
    Friend WithEvents lblGuestsNumberValue As LabelControl
    Friend WithEvents lblGuestsValue As LabelControl
    Friend WithEvents lblRequestsValue As LabelControl
    Friend WithEvents lblRequestsName As LabelControl
    Friend WithEvents lblPriceValue As LabelControl
    Friend WithEvents lblPriceName As LabelControl
    Friend WithEvents LabelControl1 As LabelControl
    Friend WithEvents LabelControl4 As LabelControl
    Friend WithEvents LabelControl2 As LabelControl
    Friend WithEvents lblcomment As LabelControl
    Friend WithEvents LabelControl6 As LabelControl
    Friend WithEvents lblPromotion As LabelControl
    Friend WithEvents LabelControl5 As LabelControl
End Class
