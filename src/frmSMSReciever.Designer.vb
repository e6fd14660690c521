Partial Class frmSMSReciever
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents lblSIMCapacity As System.Windows.Forms.Label
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Public WithEvents Label28 As System.Windows.Forms.Label
    Public WithEvents Label26 As System.Windows.Forms.Label
    Public WithEvents Label21 As System.Windows.Forms.Label
    Public WithEvents lblSCAddress As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents lblBatteryLevel As System.Windows.Forms.Label
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents lblRFLevel As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents lblDevStatus As System.Windows.Forms.Label
    Public WithEvents Frame4 As System.Windows.Forms.GroupBox
    Public WithEvents List1 As System.Windows.Forms.ListBox
    Public WithEvents txtTekst As System.Windows.Forms.TextBox
    Public WithEvents txtOtherEndAddress As System.Windows.Forms.TextBox
    Public WithEvents txtSCAddress As System.Windows.Forms.TextBox
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Public WithEvents imgSMS As System.Windows.Forms.PictureBox
    Public WithEvents Label17 As System.Windows.Forms.Label
    Public WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents lblMessagesInSIM As System.Windows.Forms.Label
    Public WithEvents btnSendSMS As System.Windows.Forms.Button
    Friend WithEvents btnPhoneNumbers As System.Windows.Forms.Button
    Friend WithEvents btnDataRS As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblDevStatus = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.lblRFLevel = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.lblBatteryLevel = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.lblSIMCapacity = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.lblMessagesInSIM = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.lblSCAddress = New System.Windows.Forms.Label
        Me.btnRefresh = New System.Windows.Forms.Button
        Me.Frame4 = New System.Windows.Forms.GroupBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtSCAddress = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtOtherEndAddress = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtTekst = New System.Windows.Forms.TextBox
        Me.imgSMS = New System.Windows.Forms.PictureBox
        Me.btnSendSMS = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.List1 = New System.Windows.Forms.ListBox
        Me.btnDataRS = New System.Windows.Forms.Button
        Me.btnPhoneNumbers = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Frame1.SuspendLayout()
        Me.Frame4.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me.Label6)
        Me.Frame1.Controls.Add(Me.lblDevStatus)
        Me.Frame1.Controls.Add(Me.Label8)
        Me.Frame1.Controls.Add(Me.lblRFLevel)
        Me.Frame1.Controls.Add(Me.Label9)
        Me.Frame1.Controls.Add(Me.lblBatteryLevel)
        Me.Frame1.Controls.Add(Me.Label21)
        Me.Frame1.Controls.Add(Me.lblSIMCapacity)
        Me.Frame1.Controls.Add(Me.Label26)
        Me.Frame1.Controls.Add(Me.lblMessagesInSIM)
        Me.Frame1.Controls.Add(Me.Label28)
        Me.Frame1.Controls.Add(Me.lblSCAddress)
        Me.Frame1.Controls.Add(Me.btnRefresh)
        Me.Frame1.Location = New System.Drawing.Point(8, 8)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Size = New System.Drawing.Size(296, 210)
        Me.Frame1.TabIndex = 0
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Phone"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 22)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(120, 20)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Device status:"
        '
        'lblDevStatus
        '
        Me.lblDevStatus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDevStatus.Location = New System.Drawing.Point(136, 22)
        Me.lblDevStatus.Name = "lblDevStatus"
        Me.lblDevStatus.Size = New System.Drawing.Size(150, 20)
        Me.lblDevStatus.TabIndex = 1
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(8, 46)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(120, 20)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "RF level:"
        '
        'lblRFLevel
        '
        Me.lblRFLevel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRFLevel.Location = New System.Drawing.Point(136, 46)
        Me.lblRFLevel.Name = "lblRFLevel"
        Me.lblRFLevel.Size = New System.Drawing.Size(150, 20)
        Me.lblRFLevel.TabIndex = 3
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(8, 70)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(120, 20)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "Battery level:"
        '
        'lblBatteryLevel
        '
        Me.lblBatteryLevel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBatteryLevel.Location = New System.Drawing.Point(136, 70)
        Me.lblBatteryLevel.Name = "lblBatteryLevel"
        Me.lblBatteryLevel.Size = New System.Drawing.Size(150, 20)
        Me.lblBatteryLevel.TabIndex = 5
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(8, 94)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(120, 20)
        Me.Label21.TabIndex = 6
        Me.Label21.Text = "SIM capacity:"
        '
        'lblSIMCapacity
        '
        Me.lblSIMCapacity.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSIMCapacity.Location = New System.Drawing.Point(136, 94)
        Me.lblSIMCapacity.Name = "lblSIMCapacity"
        Me.lblSIMCapacity.Size = New System.Drawing.Size(150, 20)
        Me.lblSIMCapacity.TabIndex = 7
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(8, 118)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(120, 20)
        Me.Label26.TabIndex = 8
        Me.Label26.Text = "Messages in SIM:"
        '
        'lblMessagesInSIM
        '
        Me.lblMessagesInSIM.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMessagesInSIM.Location = New System.Drawing.Point(136, 118)
        Me.lblMessagesInSIM.Name = "lblMessagesInSIM"
        Me.lblMessagesInSIM.Size = New System.Drawing.Size(150, 20)
        Me.lblMessagesInSIM.TabIndex = 9
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(8, 142)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(120, 20)
        Me.Label28.TabIndex = 10
        Me.Label28.Text = "Service centre:"
        '
        'lblSCAddress
        '
        Me.lblSCAddress.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSCAddress.Location = New System.Drawing.Point(136, 142)
        Me.lblSCAddress.Name = "lblSCAddress"
        Me.lblSCAddress.Size = New System.Drawing.Size(150, 20)
        Me.lblSCAddress.TabIndex = 11
        '
        'btnRefresh
        '
        Me.btnRefresh.Location = New System.Drawing.Point(8, 172)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(90, 26)
        Me.btnRefresh.TabIndex = 12
        Me.btnRefresh.Text = "Refresh"
        '
        'Frame4
        '
        Me.Frame4.Controls.Add(Me.Label15)
        Me.Frame4.Controls.Add(Me.txtSCAddress)
        Me.Frame4.Controls.Add(Me.Label16)
        Me.Frame4.Controls.Add(Me.txtOtherEndAddress)
        Me.Frame4.Controls.Add(Me.Label17)
        Me.Frame4.Controls.Add(Me.txtTekst)
        Me.Frame4.Controls.Add(Me.imgSMS)
        Me.Frame4.Controls.Add(Me.btnSendSMS)
        Me.Frame4.Location = New System.Drawing.Point(312, 8)
        Me.Frame4.Name = "Frame4"
        Me.Frame4.Size = New System.Drawing.Size(300, 210)
        Me.Frame4.TabIndex = 1
        Me.Frame4.TabStop = False
        Me.Frame4.Text = "Send SMS"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(8, 22)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(90, 20)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "Service centre:"
        '
        'txtSCAddress
        '
        Me.txtSCAddress.Location = New System.Drawing.Point(100, 20)
        Me.txtSCAddress.Name = "txtSCAddress"
        Me.txtSCAddress.Size = New System.Drawing.Size(190, 20)
        Me.txtSCAddress.TabIndex = 1
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(8, 50)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(90, 20)
        Me.Label16.TabIndex = 2
        Me.Label16.Text = "Phone number:"
        '
        'txtOtherEndAddress
        '
        Me.txtOtherEndAddress.Location = New System.Drawing.Point(100, 48)
        Me.txtOtherEndAddress.Name = "txtOtherEndAddress"
        Me.txtOtherEndAddress.Size = New System.Drawing.Size(190, 20)
        Me.txtOtherEndAddress.TabIndex = 3
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(8, 78)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(90, 20)
        Me.Label17.TabIndex = 4
        Me.Label17.Text = "Text:"
        '
        'txtTekst
        '
        Me.txtTekst.Location = New System.Drawing.Point(100, 76)
        Me.txtTekst.Multiline = True
        Me.txtTekst.Name = "txtTekst"
        Me.txtTekst.Size = New System.Drawing.Size(190, 86)
        Me.txtTekst.TabIndex = 5
        '
        'imgSMS
        '
        Me.imgSMS.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.imgSMS.Location = New System.Drawing.Point(8, 172)
        Me.imgSMS.Name = "imgSMS"
        Me.imgSMS.Size = New System.Drawing.Size(26, 26)
        Me.imgSMS.TabIndex = 6
        Me.imgSMS.TabStop = False
        Me.imgSMS.Visible = False
        '
        'btnSendSMS
        '
        Me.btnSendSMS.Location = New System.Drawing.Point(200, 172)
        Me.btnSendSMS.Name = "btnSendSMS"
        Me.btnSendSMS.Size = New System.Drawing.Size(90, 26)
        Me.btnSendSMS.TabIndex = 7
        Me.btnSendSMS.Text = "Send SMS"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.List1)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 224)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(604, 190)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Received messages"
        '
        'List1
        '
        Me.List1.Location = New System.Drawing.Point(8, 20)
        Me.List1.Name = "List1"
        Me.List1.Size = New System.Drawing.Size(588, 160)
        Me.List1.TabIndex = 0
        '
        'btnDataRS
        '
        Me.btnDataRS.Location = New System.Drawing.Point(8, 422)
        Me.btnDataRS.Name = "btnDataRS"
        Me.btnDataRS.Size = New System.Drawing.Size(150, 28)
        Me.btnDataRS.TabIndex = 3
        Me.btnDataRS.Text = "Keywords and replies"
        '
        'btnPhoneNumbers
        '
        Me.btnPhoneNumbers.Location = New System.Drawing.Point(166, 422)
        Me.btnPhoneNumbers.Name = "btnPhoneNumbers"
        Me.btnPhoneNumbers.Size = New System.Drawing.Size(150, 28)
        Me.btnPhoneNumbers.TabIndex = 4
        Me.btnPhoneNumbers.Text = "Phone numbers"
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(522, 422)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(90, 28)
        Me.btnExit.TabIndex = 5
        Me.btnExit.Text = "Exit"
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.Icon = Me.Icon
        Me.NotifyIcon1.Text = "SMS Reciever"
        '
        'ToolTip1
        '
        '
        'frmSMSReciever
        '
        Me.ClientSize = New System.Drawing.Size(620, 458)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.Frame4)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnDataRS)
        Me.Controls.Add(Me.btnPhoneNumbers)
        Me.Controls.Add(Me.btnExit)
        Me.Name = "frmSMSReciever"
        Me.Text = "SMS Reciever"
        Me.Frame1.ResumeLayout(False)
        Me.Frame4.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
