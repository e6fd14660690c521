' Runs a form that answers incoming text messages automatically from a local Access database. When
' the phone adapter raises ShortMsgReceived, the sender's number is checked in tblSMSTelNo and, if
' authorized, the received text is looked up in tblSMSRS. The reply is the matching SMSSend text
' or a fixed failure text, and it goes back to the sender through SendSMS. Load must open the
' shared connection, create the adapter objects and build the reusable ShortMsg before any lookup,
' status read or send can work.
Option Compare Text
Imports SMS3ASuiteLib
Imports STTNGS3A_SLib
Imports System.Data.OleDb

Public Class frmSMSReciever
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' WithEvents lets the ShortMsgReceived handler bind to this adapter; it is assigned and told
    ''' to start listening in Load.
    ''' </summary>
    Private WithEvents SMSNotify As SMS_SuiteAdapter
    Private SMSSend As SMS_SuiteAdapter 'SMS_SuiteAdapterClass
    Public InfoAdapter As PhoneInfo_Suite3 = New PhoneInfo_Suite3Class()  'PhoneInfo_Suite3Class
    Public PhoneControl As PhoneControl_Suite3 = New PhoneControl_Suite3Class()  'PhoneControl_Suite3Class
    Private SMSMemory As ISMSMemory
    Private SMSSettings As ISMSSettings
    ''' <summary>
    ''' Created once in Load and reused for every send, with its text and address fields overwritten
    ''' each time.
    ''' </summary>
    Private ShortMsg As ShortMessage

    ''' <summary>
    ''' Each lookup clears its DataSet before filling it, so Tables(0) only holds the rows of the
    ''' latest query.
    ''' </summary>
    Dim dsSMSRS As New DataSet()
    Dim dsTelNo As New DataSet()
    Dim adapterSMSRS As New OleDbDataAdapter()
    Dim adapterTelNo As New OleDbDataAdapter()
    ''' <summary>
    ''' Read once when the form is built, so the database is looked for in the process working
    ''' directory, not necessarily beside the executable.
    ''' </summary>
    Dim strAppPath As String = IO.Directory.GetCurrentDirectory
    Dim strConn As String = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                                "Data Source=" & strAppPath & "\Database.mdb;" & _
                                "Mode=ReadWrite"
    ''' <summary>
    ''' Opened in Load and left open for the form's lifetime; both lookup commands run on it.
    ''' </summary>
    Dim sqlConn As New OleDbConnection(strConn)

    <STAThread()> _
    Public Shared Sub Main()
        System.Windows.Forms.Application.Run(New frmSMSReciever())
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()

    End Sub

    ''' <summary>
    ''' Labels are cleared first so a failed read leaves them blank. Each reader traps its own
    ''' errors, so one failure does not stop the later reads.
    ''' </summary>
    Private Sub ReadPhoneInfo()
        ClearAllFields()
        ReadInfo()
        ReadStatus()
        ReadCapacity()
        ReadSMSSettings(1)

    End Sub

    Private Sub ClearAllFields()
        lblDevStatus.Text = ""
        lblRFLevel.Text = ""
        lblBatteryLevel.Text = ""
        lblSIMCapacity.Text = ""
        lblMessagesInSIM.Text = ""
        lblSCAddress.Text = ""

    End Sub

    Private Sub ReadInfo()
        Dim nTryCount As Short
        Dim DeviceStatus As DevNotifyOpt
        Dim lError As NmpAdapterError

        ' A connection-status error jumps back to StartInfo up to five times. nTryCount goes 1 to
        ' 5 with a resume each time, and a sixth failure shows "Communication error.", so there
        ' are six attempts in all.
        On Error GoTo EH
        nTryCount = 0
StartInfo:
        With InfoAdapter
            .get_DeviceStatus(DeviceStatus)
            Select Case DeviceStatus
                Case DevNotifyOpt.DNO_ATTACHED
                    lblDevStatus.Text = "Attached"
                Case DevNotifyOpt.DNO_REMOVED
                    lblDevStatus.Text = "Removed"
                Case DevNotifyOpt.DNO_UNKNOWN
                    lblDevStatus.Text = "Unknown"
            End Select
        End With
        Exit Sub
EH:
        ' Do not flood user with error messages when phone is not connected
        lError = InfoAdapter.GetLastError()
        Select Case lError
            Case NmpAdapterError.NAE_CONNECTION_STATUS
                nTryCount = nTryCount + 1
                If nTryCount <= 5 Then Resume StartInfo
                MsgBox("Communication error.", MsgBoxStyle.OKOnly, )
            Case Else
                MsgBox("Error #" & lError & " in getting phone status.", MsgBoxStyle.OKOnly, )
        End Select

    End Sub

    Private Sub ReadStatus()
        Dim Status As IPhoneStatus

        On Error GoTo EH

        ' Status is the same InfoAdapter object viewed through its IPhoneStatus interface.
        Status = CType(InfoAdapter, IPhoneStatus)
        With Status
            ' Levels are scaled by 25 into a percentage, so a level of 3 shows as "75%".
            lblRFLevel.Text = (.RFLevel * 25) & "%"

            If .BatteryCharging = True Then
                lblBatteryLevel.Text = "Charging"
            Else
                lblBatteryLevel.Text = (.BatteryLevel * 25) & "%"
            End If
        End With
        Exit Sub

EH:
        MsgBox("Error #" & Status.GetLastError() & " in getting phone status.", MsgBoxStyle.OKOnly, )

    End Sub

    Private Sub ReadCapacity()
        Dim UnreadSameMemoryNum As Integer
        Dim TotalSameMemorySlots As Integer
        Dim UsedSameMemorySlots As Integer
        Dim UnreadOtherMemoryNum As Integer
        Dim TotalOtherMemorySlots As Integer
        Dim UsedOtherMemorySlots As Integer
        Dim MessageClass As Integer
        Dim DataCodingScheme As Integer


        ' Only the total and used slot counts for the same memory are shown. The other-memory,
        ' unread, class and coding outputs are discarded.
        On Error GoTo EH

        ' Get memory status.

        SMSMemory.GetSMSMemoryStatus(MessageClass, TotalSameMemorySlots, UnreadSameMemoryNum, _
                                     UsedSameMemorySlots, TotalOtherMemorySlots, UsedOtherMemorySlots, _
                                     UnreadOtherMemoryNum, DataCodingScheme)

            ' Display capacity.

            lblSIMCapacity.Text = CType(TotalSameMemorySlots, String)

            ' Display messages in SIM.

            lblMessagesInSIM.Text = CType(UsedSameMemorySlots, String)

        Exit Sub

EH:
        MsgBox("Error #" & SMSMemory.GetLastError() & " in querying memory status.", MsgBoxStyle.OKOnly, )

    End Sub

    Private Sub ReadSMSSettings(ByVal ParameterSetIndex As Integer)
        Dim UsedParameters As String
        Dim ServiceCenterAddress As String
        Dim FirstOctet As Byte
        Dim ValidityPeriod As Byte
        Dim ProtocolID As Byte
        On Error GoTo EH
        ' Only the service centre address is used. Copying it into txtSCAddress is what lets
        ' automatic replies pass SendSMS's non-empty check.
        With SMSSettings
            ' Read the settings
            .GetSMSParametersSet(ParameterSetIndex, _
                                 UsedParameters, _
                                 FirstOctet, _
                                 ValidityPeriod, _
                                 ProtocolID, _
                                 ServiceCenterAddress)
            ' Show values
            lblSCAddress.Text = ServiceCenterAddress
            Me.txtSCAddress.Text = ServiceCenterAddress
        End With
        Exit Sub

EH:
        MsgBox("Error #" & SMSSettings.GetLastError() & " in querying SMS settings.", MsgBoxStyle.OKOnly, )

    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        ReadPhoneInfo()
    End Sub

    ''' <summary>
    ''' Called from the receive handler with the location and slot the event reported.
    ''' </summary>
    Private Sub DeleteMessage(ByRef SMSMemType As SMS_MEMORY_LOCATION, ByRef MemoryIndex As Integer)
        On Error GoTo EH

        SMSMemory.Delete(SMSMemType, MemoryIndex)

        Exit Sub

EH:
        MsgBox("Error #" & SMSMemory.GetLastError() & " in deleting SMS.", MsgBoxStyle.OKOnly, )
    End Sub

    Private Sub SendSMS()
        Dim lError As NmpAdapterError
        ' If the service centre, recipient or text is empty, nothing is sent and no message is
        ' shown. imgSMS marks a send in progress and is hidden again on both the success and error
        ' paths.
        If (Me.txtSCAddress.Text <> "") And (Me.txtOtherEndAddress.Text <> "") And (Me.txtTekst.Text <> "") Then

            imgSMS.Visible = True

            ' Error trapping starts only after the field check, so it covers just the send steps.
            On Error GoTo EH
            ShortMsg.UserDataText = txtTekst.Text
            ShortMsg.OtherEndAddress = txtOtherEndAddress.Text
            ShortMsg.SCAddress = txtSCAddress.Text

            SMSSend.Send(ShortMsg)

            imgSMS.Visible = False

        End If
        Exit Sub

EH:
        imgSMS.Visible = False
        lError = SMSSend.GetLastError()
        Select Case lError
            Case NmpAdapterError.NAE_NOT_CONNECTED
                MsgBox("Error : Phone not connected.")
            Case Else
                MsgBox("Error #" & lError & " in sending SMS.", MsgBoxStyle.OKOnly, )
        End Select

    End Sub

    Private Sub btnSendSMS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendSMS.Click
        SendSMS()
        ' Re-reads the phone afterwards so status and memory counts reflect the send.
        ReadPhoneInfo()
    End Sub

    Private Sub SMSNotify_ShortMsgReceived(ByVal SMSMemory As SMS3ASuiteLib.SMS_MEMORY_LOCATION, ByVal index As Integer, ByVal pSMS As SMS3ASuiteLib.ShortMessage) Handles SMSNotify.ShortMsgReceived
        ' TimeOfDay carries only the time, so the log shows the time of receipt without a real
        ' date.
        Dim TimeOfSMS As Date = TimeOfDay()
        Dim strSMSSendData As String

        ' The looked-up reply, including either failure text, becomes the outgoing message to the
        ' sender.
        strSMSSendData = SMSSendData(pSMS.OtherEndAddress, pSMS.UserDataText)
        Me.txtOtherEndAddress.Text = pSMS.OtherEndAddress
        Me.txtTekst.Text = strSMSSendData

        ' The memory location and slot index from the event remove the received message before the
        ' reply goes out.
        Me.DeleteMessage(SMSMemory, index)

        SendSMS()


        ' The entry number is the count before adding, so the first entry is "# 0". It is logged
        ' whatever the send outcome, because SendSMS handles its own errors.
        List1.Items.Add("# " & List1.Items.Count & " Time: " & TimeOfSMS & " From: " & pSMS.OtherEndAddress & " Text: " & pSMS.UserDataText)
    End Sub

    Private Sub frmSMSReciever_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The connection must be open before SMSSendData runs, since its commands use sqlConn
        ' directly.
        sqlConn.Open()
        adapterSMSRS = New OleDbDataAdapter

        adapterTelNo = New OleDbDataAdapter


        ' Both mappings map the default "Table" name; later code reads Tables(0) by index, so the
        ' mapped names are not what it relies on.
        adapterSMSRS.TableMappings.Add("Table", "Send/Recieve")
        adapterTelNo.TableMappings.Add("Table", "PhoneNo")

        Me.SMSNotify = New SMS_SuiteAdapterClass
        SMSNotify.StartListeningEvents()
        Me.SMSMemory = New SMS_SuiteAdapterClass
        Me.SMSSettings = New SMS_SuiteAdapterClass
        Me.SMSSend = New SMS_SuiteAdapterClass
        ' SendSMS fills this object rather than making a new one, so it must exist before the
        ' first send.
        ShortMsg = SMSSend.CreateShortMsg()
        ReadPhoneInfo()
    End Sub

    ''' <summary>
    ''' For example, an authorized number sending "STATUS" that matches a row whose SMSSend is "OK"
    ''' gets "OK" back. An unknown number or one with Authorized false gets "Authorization
    ''' FAILURE!!!", and unmatched text gets "Data NOT found!!!".
    ''' </summary>
    Private Function SMSSendData(ByVal strTelNo As String, ByVal strSMSRecieveText As String) As String

        Dim sqlStmtTelNo As String = "SELECT TelNo,Authorized" & " FROM tblSMSTelNo" & " WHERE TelNo = ?"

        Dim sqlCmdTelNo As New OleDbCommand(sqlStmtTelNo, sqlConn)
        Dim sqlCmd As OleDbCommand
        ' OleDb binds parameters by position to each "?", and a Nothing number is sent as an empty
        ' string.
        sqlCmdTelNo.Parameters.AddWithValue("TelNo", If(strTelNo, String.Empty))
        sqlCmdTelNo.CommandType = CommandType.Text
        adapterTelNo.SelectCommand = sqlCmdTelNo
        dsTelNo.Clear()
        adapterTelNo.Fill(dsTelNo)
        If dsTelNo.Tables(0).Rows.Count = 0 Then
            SMSSendData = "Authorization FAILURE!!!"
        ElseIf CBool(dsTelNo.Tables(0).Rows(0).Item(1)) = False Then
            SMSSendData = "Authorization FAILURE!!!"
        Else
            sqlCmd = New OleDbCommand("SELECT SMSRecieve,SMSSend" & _
             " FROM tblSMSRS" & _
             " WHERE SMSRecieve = ?", sqlConn)
            sqlCmd.Parameters.AddWithValue("SMSRecieve", If(strSMSRecieveText, String.Empty))
            sqlCmd.CommandType = CommandType.Text
            adapterSMSRS.SelectCommand = sqlCmd
            dsSMSRS.Clear()
            adapterSMSRS.Fill(dsSMSRS)
            If dsSMSRS.Tables(0).Rows.Count > 0 Then
                ' Item(1) here is SMSSend, and only the first matching row is used.
                SMSSendData = dsSMSRS.Tables(0).Rows(0).Item(1).ToString
            Else
                SMSSendData = "Data NOT found!!!"
            End If
        End If
    End Function

    Private Sub btnDataRS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDataRS.Click

        Dim dlgfrmDataRS As New frmDataRS
        dlgfrmDataRS.ShowDialog()
    End Sub

    Private Sub btnPhoneNumbers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPhoneNumbers.Click

        Dim dlgfrmDataPN As New frmDataPN
        dlgfrmDataPN.ShowDialog()
    End Sub

    ''' <summary>
    ''' Restores the form from the tray. Setting WindowState to Normal also raises SizeChanged,
    ''' which hides the icon again.
    ''' </summary>
    Private Sub NotifyIcon1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NotifyIcon1.Click
        Me.Visible = True
        Me.WindowState = FormWindowState.Normal
        NotifyIcon1.Visible = False
    End Sub

    Private Sub frmSMSReciever_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged

        ' Any state other than Normal, including Maximized, hides the form and shows the tray
        ' icon.
        If Me.WindowState = FormWindowState.Normal Then
            NotifyIcon1.Visible = False
            Me.Visible = True
        Else
            NotifyIcon1.Visible = True
            Me.Visible = False
        End If
    End Sub
End Class
