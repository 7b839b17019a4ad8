<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChannelItemViewer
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
        btnOk = New DevExpress.XtraEditors.SimpleButton()
        btnGoToReservation = New DevExpress.XtraEditors.SimpleButton()
        grpMain = New DevExpress.XtraEditors.GroupControl()
        txtRequestID = New DevExpress.XtraEditors.TextEdit()
        LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        lblReceivedAtValue = New DevExpress.XtraEditors.LabelControl()
        lblReceivedAtName = New DevExpress.XtraEditors.LabelControl()
        lblBookedOnValue = New DevExpress.XtraEditors.LabelControl()
        lblBookedOnName = New DevExpress.XtraEditors.LabelControl()
        lblReservationNumberValue = New DevExpress.XtraEditors.LabelControl()
        lblReservationNumberName = New DevExpress.XtraEditors.LabelControl()
        lblChannelValue = New DevExpress.XtraEditors.LabelControl()
        lblChannelName = New DevExpress.XtraEditors.LabelControl()
        lblInternalIDValue = New DevExpress.XtraEditors.LabelControl()
        lblInternalIDName = New DevExpress.XtraEditors.LabelControl()
        SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        grpBooker = New DevExpress.XtraEditors.GroupControl()
        lblEmailValue = New DevExpress.XtraEditors.LabelControl()
        lblEmailName = New DevExpress.XtraEditors.LabelControl()
        lblPhoneValue = New DevExpress.XtraEditors.LabelControl()
        lblPhoneName = New DevExpress.XtraEditors.LabelControl()
        lblCountryValue = New DevExpress.XtraEditors.LabelControl()
        lblCountryName = New DevExpress.XtraEditors.LabelControl()
        lblCityValue = New DevExpress.XtraEditors.LabelControl()
        lblCityName = New DevExpress.XtraEditors.LabelControl()
        lblAddressValue = New DevExpress.XtraEditors.LabelControl()
        lblAddressName = New DevExpress.XtraEditors.LabelControl()
        lblBookerNameValue = New DevExpress.XtraEditors.LabelControl()
        lblName = New DevExpress.XtraEditors.LabelControl()
        grpReservation = New DevExpress.XtraEditors.GroupControl()
        btnShowRoomsBefore = New DevExpress.XtraEditors.SimpleButton()
        lblCancellationFee = New DevExpress.XtraEditors.LabelControl()
        lblCancellationFeeText = New DevExpress.XtraEditors.LabelControl()
        lblCommissionValue = New DevExpress.XtraEditors.LabelControl()
        lblCommissionName = New DevExpress.XtraEditors.LabelControl()
        txtMemo = New DevExpress.XtraEditors.MemoEdit()
        lblPriceValue = New DevExpress.XtraEditors.LabelControl()
        lblPriceName = New DevExpress.XtraEditors.LabelControl()
        lblDepartureValue = New DevExpress.XtraEditors.LabelControl()
        lblDepartureName = New DevExpress.XtraEditors.LabelControl()
        lblArrivalValue = New DevExpress.XtraEditors.LabelControl()
        lblArrivalName = New DevExpress.XtraEditors.LabelControl()
        lblGuestcountValue = New DevExpress.XtraEditors.LabelControl()
        lblGuestcountName = New DevExpress.XtraEditors.LabelControl()
        StackPanel1 = New DevExpress.Utils.Layout.StackPanel()
        XtraScrollableControl1 = New DevExpress.XtraEditors.XtraScrollableControl()
        btnCreditCard = New DevExpress.XtraEditors.SimpleButton()
        CType(grpMain, ComponentModel.ISupportInitialize).BeginInit()
        grpMain.SuspendLayout()
        CType(txtRequestID.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(grpBooker, ComponentModel.ISupportInitialize).BeginInit()
        grpBooker.SuspendLayout()
        CType(grpReservation, ComponentModel.ISupportInitialize).BeginInit()
        grpReservation.SuspendLayout()
        CType(txtMemo.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(StackPanel1, ComponentModel.ISupportInitialize).BeginInit()
        XtraScrollableControl1.SuspendLayout()
        SuspendLayout()
        ' 
        ' btnOk
        ' 
        btnOk.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        btnOk.Location = New Point(834, 613)
        btnOk.Margin = New Padding(2, 3, 2, 3)
        btnOk.Name = "btnOk"
        btnOk.Size = New Size(74, 23)
        btnOk.TabIndex = 1
        btnOk.Text = "Ok"
        ' 
        ' btnGoToReservation
        ' 
        btnGoToReservation.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        btnGoToReservation.Location = New Point(12, 613)
        btnGoToReservation.Margin = New Padding(2, 3, 2, 3)
        btnGoToReservation.Name = "btnGoToReservation"
        btnGoToReservation.Size = New Size(118, 23)
        btnGoToReservation.TabIndex = 3
        btnGoToReservation.Text = "Go to reservation"
        ' 
        ' grpMain
        ' 
        grpMain.Controls.Add(txtRequestID)
        grpMain.Controls.Add(LabelControl2)
        grpMain.Controls.Add(lblReceivedAtValue)
        grpMain.Controls.Add(lblReceivedAtName)
        grpMain.Controls.Add(lblBookedOnValue)
        grpMain.Controls.Add(lblBookedOnName)
        grpMain.Controls.Add(lblReservationNumberValue)
        grpMain.Controls.Add(lblReservationNumberName)
        grpMain.Controls.Add(lblChannelValue)
        grpMain.Controls.Add(lblChannelName)
        grpMain.Controls.Add(lblInternalIDValue)
        grpMain.Controls.Add(lblInternalIDName)
        grpMain.Location = New Point(12, 12)
        grpMain.Margin = New Padding(2, 3, 2, 3)
        grpMain.Name = "grpMain"
        grpMain.Size = New Size(449, 170)
        grpMain.TabIndex = 4
        grpMain.Text = "Confirmation"
        ' 
        ' txtRequestID
        ' 
        txtRequestID.Location = New Point(170, 135)
        txtRequestID.Margin = New Padding(2, 3, 2, 3)
        txtRequestID.Name = "txtRequestID"
        txtRequestID.Properties.ReadOnly = True
        txtRequestID.Size = New Size(274, 20)
        txtRequestID.TabIndex = 11
        ' 
        ' LabelControl2
        ' 
        LabelControl2.Location = New Point(17, 138)
        LabelControl2.Margin = New Padding(2, 3, 2, 3)
        LabelControl2.Name = "LabelControl2"
        LabelControl2.Size = New Size(58, 13)
        LabelControl2.TabIndex = 10
        LabelControl2.Text = "Request ID:"
        ' 
        ' lblReceivedAtValue
        ' 
        lblReceivedAtValue.Location = New Point(170, 119)
        lblReceivedAtValue.Margin = New Padding(2, 3, 2, 3)
        lblReceivedAtValue.Name = "lblReceivedAtValue"
        lblReceivedAtValue.Size = New Size(91, 13)
        lblReceivedAtValue.TabIndex = 9
        lblReceivedAtValue.Text = "lblReceivedAtValue"
        ' 
        ' lblReceivedAtName
        ' 
        lblReceivedAtName.Location = New Point(17, 119)
        lblReceivedAtName.Margin = New Padding(2, 3, 2, 3)
        lblReceivedAtName.Name = "lblReceivedAtName"
        lblReceivedAtName.Size = New Size(63, 13)
        lblReceivedAtName.TabIndex = 8
        lblReceivedAtName.Text = "Received on:"
        ' 
        ' lblBookedOnValue
        ' 
        lblBookedOnValue.Location = New Point(170, 100)
        lblBookedOnValue.Margin = New Padding(2, 3, 2, 3)
        lblBookedOnValue.Name = "lblBookedOnValue"
        lblBookedOnValue.Size = New Size(85, 13)
        lblBookedOnValue.TabIndex = 7
        lblBookedOnValue.Text = "lblBookedOnValue"
        ' 
        ' lblBookedOnName
        ' 
        lblBookedOnName.Location = New Point(17, 100)
        lblBookedOnName.Margin = New Padding(2, 3, 2, 3)
        lblBookedOnName.Name = "lblBookedOnName"
        lblBookedOnName.Size = New Size(54, 13)
        lblBookedOnName.TabIndex = 6
        lblBookedOnName.Text = "Booked on:"
        ' 
        ' lblReservationNumberValue
        ' 
        lblReservationNumberValue.Location = New Point(170, 81)
        lblReservationNumberValue.Margin = New Padding(2, 3, 2, 3)
        lblReservationNumberValue.Name = "lblReservationNumberValue"
        lblReservationNumberValue.Size = New Size(131, 13)
        lblReservationNumberValue.TabIndex = 5
        lblReservationNumberValue.Text = "lblReservationNumberValue"
        ' 
        ' lblReservationNumberName
        ' 
        lblReservationNumberName.Location = New Point(17, 81)
        lblReservationNumberName.Margin = New Padding(2, 3, 2, 3)
        lblReservationNumberName.Name = "lblReservationNumberName"
        lblReservationNumberName.Size = New Size(101, 13)
        lblReservationNumberName.TabIndex = 4
        lblReservationNumberName.Text = "Reservation number:"
        ' 
        ' lblChannelValue
        ' 
        lblChannelValue.Location = New Point(170, 62)
        lblChannelValue.Margin = New Padding(2, 3, 2, 3)
        lblChannelValue.Name = "lblChannelValue"
        lblChannelValue.Size = New Size(75, 13)
        lblChannelValue.TabIndex = 3
        lblChannelValue.Text = "lblChannelValue"
        ' 
        ' lblChannelName
        ' 
        lblChannelName.Location = New Point(17, 62)
        lblChannelName.Margin = New Padding(2, 3, 2, 3)
        lblChannelName.Name = "lblChannelName"
        lblChannelName.Size = New Size(43, 13)
        lblChannelName.TabIndex = 2
        lblChannelName.Text = "Channel:"
        ' 
        ' lblInternalIDValue
        ' 
        lblInternalIDValue.Location = New Point(170, 43)
        lblInternalIDValue.Margin = New Padding(2, 3, 2, 3)
        lblInternalIDValue.Name = "lblInternalIDValue"
        lblInternalIDValue.Size = New Size(85, 13)
        lblInternalIDValue.TabIndex = 1
        lblInternalIDValue.Text = "lblInternalIDValue"
        ' 
        ' lblInternalIDName
        ' 
        lblInternalIDName.Location = New Point(17, 43)
        lblInternalIDName.Margin = New Padding(2, 3, 2, 3)
        lblInternalIDName.Name = "lblInternalIDName"
        lblInternalIDName.Size = New Size(56, 13)
        lblInternalIDName.TabIndex = 0
        lblInternalIDName.Text = "Internal ID:"
        ' 
        ' SimpleButton1
        ' 
        SimpleButton1.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        SimpleButton1.Location = New Point(298, 613)
        SimpleButton1.Margin = New Padding(2, 3, 2, 3)
        SimpleButton1.Name = "SimpleButton1"
        SimpleButton1.Size = New Size(133, 23)
        SimpleButton1.TabIndex = 5
        SimpleButton1.Text = "View XML from Channel"
        ' 
        ' grpBooker
        ' 
        grpBooker.Controls.Add(lblEmailValue)
        grpBooker.Controls.Add(lblEmailName)
        grpBooker.Controls.Add(lblPhoneValue)
        grpBooker.Controls.Add(lblPhoneName)
        grpBooker.Controls.Add(lblCountryValue)
        grpBooker.Controls.Add(lblCountryName)
        grpBooker.Controls.Add(lblCityValue)
        grpBooker.Controls.Add(lblCityName)
        grpBooker.Controls.Add(lblAddressValue)
        grpBooker.Controls.Add(lblAddressName)
        grpBooker.Controls.Add(lblBookerNameValue)
        grpBooker.Controls.Add(lblName)
        grpBooker.Location = New Point(467, 12)
        grpBooker.Margin = New Padding(2, 3, 2, 3)
        grpBooker.Name = "grpBooker"
        grpBooker.Size = New Size(449, 170)
        grpBooker.TabIndex = 10
        grpBooker.Text = "Booker"
        ' 
        ' lblEmailValue
        ' 
        lblEmailValue.Location = New Point(172, 138)
        lblEmailValue.Margin = New Padding(2, 3, 2, 3)
        lblEmailValue.Name = "lblEmailValue"
        lblEmailValue.Size = New Size(60, 13)
        lblEmailValue.TabIndex = 11
        lblEmailValue.Text = "lblEmailValue"
        ' 
        ' lblEmailName
        ' 
        lblEmailName.Location = New Point(17, 138)
        lblEmailName.Margin = New Padding(2, 3, 2, 3)
        lblEmailName.Name = "lblEmailName"
        lblEmailName.Size = New Size(28, 13)
        lblEmailName.TabIndex = 10
        lblEmailName.Text = "Email:"
        ' 
        ' lblPhoneValue
        ' 
        lblPhoneValue.Location = New Point(172, 119)
        lblPhoneValue.Margin = New Padding(2, 3, 2, 3)
        lblPhoneValue.Name = "lblPhoneValue"
        lblPhoneValue.Size = New Size(66, 13)
        lblPhoneValue.TabIndex = 9
        lblPhoneValue.Text = "lblPhoneValue"
        ' 
        ' lblPhoneName
        ' 
        lblPhoneName.Location = New Point(17, 119)
        lblPhoneName.Margin = New Padding(2, 3, 2, 3)
        lblPhoneName.Name = "lblPhoneName"
        lblPhoneName.Size = New Size(34, 13)
        lblPhoneName.TabIndex = 8
        lblPhoneName.Text = "Phone:"
        ' 
        ' lblCountryValue
        ' 
        lblCountryValue.Location = New Point(172, 100)
        lblCountryValue.Margin = New Padding(2, 3, 2, 3)
        lblCountryValue.Name = "lblCountryValue"
        lblCountryValue.Size = New Size(75, 13)
        lblCountryValue.TabIndex = 7
        lblCountryValue.Text = "lblCountryValue"
        ' 
        ' lblCountryName
        ' 
        lblCountryName.Location = New Point(17, 100)
        lblCountryName.Margin = New Padding(2, 3, 2, 3)
        lblCountryName.Name = "lblCountryName"
        lblCountryName.Size = New Size(43, 13)
        lblCountryName.TabIndex = 6
        lblCountryName.Text = "Country:"
        ' 
        ' lblCityValue
        ' 
        lblCityValue.Location = New Point(172, 81)
        lblCityValue.Margin = New Padding(2, 3, 2, 3)
        lblCityValue.Name = "lblCityValue"
        lblCityValue.Size = New Size(55, 13)
        lblCityValue.TabIndex = 5
        lblCityValue.Text = "lblCityValue"
        ' 
        ' lblCityName
        ' 
        lblCityName.Location = New Point(17, 81)
        lblCityName.Margin = New Padding(2, 3, 2, 3)
        lblCityName.Name = "lblCityName"
        lblCityName.Size = New Size(23, 13)
        lblCityName.TabIndex = 4
        lblCityName.Text = "City:"
        ' 
        ' lblAddressValue
        ' 
        lblAddressValue.Location = New Point(172, 62)
        lblAddressValue.Margin = New Padding(2, 3, 2, 3)
        lblAddressValue.Name = "lblAddressValue"
        lblAddressValue.Size = New Size(75, 13)
        lblAddressValue.TabIndex = 3
        lblAddressValue.Text = "lblAddressValue"
        ' 
        ' lblAddressName
        ' 
        lblAddressName.Location = New Point(17, 62)
        lblAddressName.Margin = New Padding(2, 3, 2, 3)
        lblAddressName.Name = "lblAddressName"
        lblAddressName.Size = New Size(43, 13)
        lblAddressName.TabIndex = 2
        lblAddressName.Text = "Address:"
        ' 
        ' lblBookerNameValue
        ' 
        lblBookerNameValue.Location = New Point(172, 43)
        lblBookerNameValue.Margin = New Padding(2, 3, 2, 3)
        lblBookerNameValue.Name = "lblBookerNameValue"
        lblBookerNameValue.Size = New Size(96, 13)
        lblBookerNameValue.TabIndex = 1
        lblBookerNameValue.Text = "lblBookerNameValue"
        ' 
        ' lblName
        ' 
        lblName.Location = New Point(17, 43)
        lblName.Margin = New Padding(2, 3, 2, 3)
        lblName.Name = "lblName"
        lblName.Size = New Size(31, 13)
        lblName.TabIndex = 0
        lblName.Text = "Name:"
        ' 
        ' grpReservation
        ' 
        grpReservation.Controls.Add(btnShowRoomsBefore)
        grpReservation.Controls.Add(lblCancellationFee)
        grpReservation.Controls.Add(lblCancellationFeeText)
        grpReservation.Controls.Add(lblCommissionValue)
        grpReservation.Controls.Add(lblCommissionName)
        grpReservation.Controls.Add(txtMemo)
        grpReservation.Controls.Add(lblPriceValue)
        grpReservation.Controls.Add(lblPriceName)
        grpReservation.Controls.Add(lblDepartureValue)
        grpReservation.Controls.Add(lblDepartureName)
        grpReservation.Controls.Add(lblArrivalValue)
        grpReservation.Controls.Add(lblArrivalName)
        grpReservation.Controls.Add(lblGuestcountValue)
        grpReservation.Controls.Add(lblGuestcountName)
        grpReservation.Location = New Point(12, 188)
        grpReservation.Margin = New Padding(2, 3, 2, 3)
        grpReservation.Name = "grpReservation"
        grpReservation.Size = New Size(904, 184)
        grpReservation.TabIndex = 11
        grpReservation.Text = "Reservation"
        ' 
        ' btnShowRoomsBefore
        ' 
        btnShowRoomsBefore.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        btnShowRoomsBefore.Location = New Point(170, 157)
        btnShowRoomsBefore.Margin = New Padding(2, 3, 2, 3)
        btnShowRoomsBefore.Name = "btnShowRoomsBefore"
        btnShowRoomsBefore.Size = New Size(169, 23)
        btnShowRoomsBefore.TabIndex = 17
        btnShowRoomsBefore.Text = "Show rooms before cancellation"
        ' 
        ' lblCancellationFee
        ' 
        lblCancellationFee.Appearance.Font = New Font("Tahoma", 8F, FontStyle.Bold)
        lblCancellationFee.Appearance.Options.UseFont = True
        lblCancellationFee.Location = New Point(170, 138)
        lblCancellationFee.Margin = New Padding(2, 3, 2, 3)
        lblCancellationFee.Name = "lblCancellationFee"
        lblCancellationFee.Size = New Size(102, 13)
        lblCancellationFee.TabIndex = 16
        lblCancellationFee.Text = "lblCancellationFee"
        ' 
        ' lblCancellationFeeText
        ' 
        lblCancellationFeeText.Appearance.Font = New Font("Tahoma", 8F, FontStyle.Bold)
        lblCancellationFeeText.Appearance.Options.UseFont = True
        lblCancellationFeeText.Location = New Point(17, 138)
        lblCancellationFeeText.Margin = New Padding(2, 3, 2, 3)
        lblCancellationFeeText.Name = "lblCancellationFeeText"
        lblCancellationFeeText.Size = New Size(95, 13)
        lblCancellationFeeText.TabIndex = 15
        lblCancellationFeeText.Text = "Cancellation Fee:"
        ' 
        ' lblCommissionValue
        ' 
        lblCommissionValue.Location = New Point(170, 119)
        lblCommissionValue.Margin = New Padding(2, 3, 2, 3)
        lblCommissionValue.Name = "lblCommissionValue"
        lblCommissionValue.Size = New Size(91, 13)
        lblCommissionValue.TabIndex = 14
        lblCommissionValue.Text = "lblCommissionValue"
        ' 
        ' lblCommissionName
        ' 
        lblCommissionName.Location = New Point(17, 119)
        lblCommissionName.Margin = New Padding(2, 3, 2, 3)
        lblCommissionName.Name = "lblCommissionName"
        lblCommissionName.Size = New Size(59, 13)
        lblCommissionName.TabIndex = 13
        lblCommissionName.Text = "Commission:"
        ' 
        ' txtMemo
        ' 
        txtMemo.Location = New Point(317, 41)
        txtMemo.Margin = New Padding(2, 3, 2, 3)
        txtMemo.Name = "txtMemo"
        txtMemo.Properties.ReadOnly = True
        txtMemo.Properties.UseReadOnlyAppearance = False
        txtMemo.Size = New Size(580, 109)
        txtMemo.TabIndex = 12
        ' 
        ' lblPriceValue
        ' 
        lblPriceValue.Location = New Point(170, 100)
        lblPriceValue.Margin = New Padding(2, 3, 2, 3)
        lblPriceValue.Name = "lblPriceValue"
        lblPriceValue.Size = New Size(59, 13)
        lblPriceValue.TabIndex = 7
        lblPriceValue.Text = "lblPriceValue"
        ' 
        ' lblPriceName
        ' 
        lblPriceName.Location = New Point(17, 100)
        lblPriceName.Margin = New Padding(2, 3, 2, 3)
        lblPriceName.Name = "lblPriceName"
        lblPriceName.Size = New Size(27, 13)
        lblPriceName.TabIndex = 6
        lblPriceName.Text = "Price:"
        ' 
        ' lblDepartureValue
        ' 
        lblDepartureValue.Location = New Point(170, 81)
        lblDepartureValue.Margin = New Padding(2, 3, 2, 3)
        lblDepartureValue.Name = "lblDepartureValue"
        lblDepartureValue.Size = New Size(85, 13)
        lblDepartureValue.TabIndex = 5
        lblDepartureValue.Text = "lblDepartureValue"
        ' 
        ' lblDepartureName
        ' 
        lblDepartureName.Location = New Point(17, 81)
        lblDepartureName.Margin = New Padding(2, 3, 2, 3)
        lblDepartureName.Name = "lblDepartureName"
        lblDepartureName.Size = New Size(53, 13)
        lblDepartureName.TabIndex = 4
        lblDepartureName.Text = "Departure:"
        ' 
        ' lblArrivalValue
        ' 
        lblArrivalValue.Location = New Point(170, 62)
        lblArrivalValue.Margin = New Padding(2, 3, 2, 3)
        lblArrivalValue.Name = "lblArrivalValue"
        lblArrivalValue.Size = New Size(67, 13)
        lblArrivalValue.TabIndex = 3
        lblArrivalValue.Text = "lblArrivalValue"
        ' 
        ' lblArrivalName
        ' 
        lblArrivalName.Location = New Point(17, 62)
        lblArrivalName.Margin = New Padding(2, 3, 2, 3)
        lblArrivalName.Name = "lblArrivalName"
        lblArrivalName.Size = New Size(35, 13)
        lblArrivalName.TabIndex = 2
        lblArrivalName.Text = "Arrival:"
        ' 
        ' lblGuestcountValue
        ' 
        lblGuestcountValue.Location = New Point(170, 43)
        lblGuestcountValue.Margin = New Padding(2, 3, 2, 3)
        lblGuestcountValue.Name = "lblGuestcountValue"
        lblGuestcountValue.Size = New Size(91, 13)
        lblGuestcountValue.TabIndex = 1
        lblGuestcountValue.Text = "lblGuestcountValue"
        ' 
        ' lblGuestcountName
        ' 
        lblGuestcountName.Location = New Point(17, 43)
        lblGuestcountName.Margin = New Padding(2, 3, 2, 3)
        lblGuestcountName.Name = "lblGuestcountName"
        lblGuestcountName.Size = New Size(62, 13)
        lblGuestcountName.TabIndex = 0
        lblGuestcountName.Text = "Guest count:"
        ' 
        ' StackPanel1
        ' 
        StackPanel1.Dock = DockStyle.Top
        StackPanel1.LayoutDirection = DevExpress.Utils.Layout.StackPanelLayoutDirection.TopDown
        StackPanel1.Location = New Point(0, 0)
        StackPanel1.Margin = New Padding(2, 3, 2, 3)
        StackPanel1.Name = "StackPanel1"
        StackPanel1.Size = New Size(904, 167)
        StackPanel1.TabIndex = 12
        ' 
        ' XtraScrollableControl1
        ' 
        XtraScrollableControl1.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        XtraScrollableControl1.Controls.Add(StackPanel1)
        XtraScrollableControl1.Location = New Point(12, 374)
        XtraScrollableControl1.Margin = New Padding(2, 3, 2, 3)
        XtraScrollableControl1.Name = "XtraScrollableControl1"
        XtraScrollableControl1.Size = New Size(904, 240)
        XtraScrollableControl1.TabIndex = 13
        ' 
        ' btnCreditCard
        ' 
        btnCreditCard.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        btnCreditCard.Location = New Point(134, 613)
        btnCreditCard.Margin = New Padding(2, 3, 2, 3)
        btnCreditCard.Name = "btnCreditCard"
        btnCreditCard.Size = New Size(115, 23)
        btnCreditCard.TabIndex = 14
        btnCreditCard.Text = "Creditcard"
        ' 
        ' frmChannelItemViewer
        ' 
        AutoScaleDimensions = New SizeF(6F, 13F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(926, 648)
        Controls.Add(btnCreditCard)
        Controls.Add(grpReservation)
        Controls.Add(grpBooker)
        Controls.Add(SimpleButton1)
        Controls.Add(grpMain)
        Controls.Add(btnGoToReservation)
        Controls.Add(btnOk)
        Controls.Add(XtraScrollableControl1)
        Margin = New Padding(2, 3, 2, 3)
        MinimumSize = New Size(926, 600)
        Name = "frmChannelItemViewer"
        Text = "Channel viewer"
        CType(grpMain, ComponentModel.ISupportInitialize).EndInit()
        grpMain.ResumeLayout(False)
        grpMain.PerformLayout()
        CType(txtRequestID.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(grpBooker, ComponentModel.ISupportInitialize).EndInit()
        grpBooker.ResumeLayout(False)
        grpBooker.PerformLayout()
        CType(grpReservation, ComponentModel.ISupportInitialize).EndInit()
        grpReservation.ResumeLayout(False)
        grpReservation.PerformLayout()
        CType(txtMemo.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(StackPanel1, ComponentModel.ISupportInitialize).EndInit()
        XtraScrollableControl1.ResumeLayout(False)
        ResumeLayout(False)

    End Sub
    Friend WithEvents btnOk As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnGoToReservation As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents grpMain As DevExpress.XtraEditors.GroupControl
    Friend WithEvents SimpleButton1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lblReservationNumberValue As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblReservationNumberName As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblChannelValue As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblChannelName As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblInternalIDValue As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblInternalIDName As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblReceivedAtValue As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblReceivedAtName As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblBookedOnValue As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblBookedOnName As DevExpress.XtraEditors.LabelControl
    Friend WithEvents grpBooker As DevExpress.XtraEditors.GroupControl
    Friend WithEvents lblEmailValue As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblEmailName As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblPhoneValue As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblPhoneName As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblCountryValue As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblCountryName As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblCityValue As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblCityName As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblAddressValue As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblAddressName As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblBookerNameValue As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblName As DevExpress.XtraEditors.LabelControl
    Friend WithEvents grpReservation As DevExpress.XtraEditors.GroupControl
    Friend WithEvents lblPriceValue As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblPriceName As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblDepartureValue As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblDepartureName As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblArrivalValue As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblArrivalName As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblGuestcountValue As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblGuestcountName As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtMemo As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents StackPanel1 As DevExpress.Utils.Layout.StackPanel
    Friend WithEvents XtraScrollableControl1 As DevExpress.XtraEditors.XtraScrollableControl
    Friend WithEvents lblCommissionValue As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblCommissionName As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtRequestID As DevExpress.XtraEditors.TextEdit
    Friend WithEvents btnCreditCard As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lblCancellationFee As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblCancellationFeeText As DevExpress.XtraEditors.LabelControl
    Friend WithEvents btnShowRoomsBefore As DevExpress.XtraEditors.SimpleButton

End Class
