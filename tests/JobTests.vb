''' <summary>
''' One test a job of ../shared/JOBS.md, through the windows as frmSMSReciever.Main opens them.
''' </summary>
Public Class JobTests
    ''' <summary>
    ''' Status.txt lines are joined with line feeds, which ReadAllLines splits. The values are RF
    ''' level 3, battery level 2 while charging, service centre +15550100 and ten SIM slots; the
    ''' expected texts in the tests below follow from them.
    ''' </summary>
    Private Const Status As String = "RFLevel=3" & vbLf & "BatteryLevel=2" & vbLf & "BatteryCharging=True" & vbLf & "SCAddress=+15550100" & vbLf & "Capacity=10"

    ''' <summary>
    ''' The form is expected to show RF level 3 as 75% and, while charging, "Charging" in place of
    ''' the battery level.
    ''' </summary>
    <Fact>
    Public Sub Start_ShowsThePhoneInformation()
        Using program As New TestProgram(Status)
            ' One file in SIM, under any slot name (here 3), counts as one used slot, so
            ' lblMessagesInSIM is expected to read 1 of the 10 slots.
            Directory.CreateDirectory(program.Phone("SIM"))
            File.WriteAllText(program.Phone("SIM/3"), "+15550123" & vbLf & "old")
            Dim main = program.Started()
            Assert.Equal({"Attached", "75%", "Charging", "10", "1", "+15550100", "+15550100"}, _
                {"lblDevStatus", "lblRFLevel", "lblBatteryLevel", "lblSIMCapacity", "lblMessagesInSIM", "lblSCAddress", "txtSCAddress"}.Select(Function(name) Read(main, name)))
        End Using
    End Sub

    <Fact>
    Public Sub Refresh_ShowsTheChangedStatus()
        Using program As New TestProgram(Status)
            Dim main = program.Started()
            File.WriteAllText(program.Phone("Status.txt"), Status.Replace("BatteryCharging=True", "BatteryCharging=False"))
            Click(main, "btnRefresh")
            ' Click only queues the click, so the label is polled until it changes.
            WaitFor(Function() Read(main, "lblBatteryLevel") = "50%")
        End Using
    End Sub

    <Fact>
    Public Sub Refresh_WithoutPhone_GivesTheFormsErrorsAndGoesOn()
        Using program As New TestProgram(Status)
            Dim main = program.Started()
            ' Without the Phone folder, device status fails with error 1 and every other phone
            ' call fails with error 2.
            Directory.Delete(Path.Combine(program.Folder, "Phone"), True)
            Click(main, "btnRefresh")
            ' The four boxes come one after another and each is answered with OK before the next
            ' is read. The first is expected without a number and the other three with #2.
            Assert.Equal({"Communication error.", "Error #2 in getting phone status.", "Error #2 in querying memory status.", "Error #2 in querying SMS settings."}, _
                Enumerable.Range(0, 4).Select(Function(i) program.Answer("OK")).ToArray())
            ' After the failures the form is expected to clear its labels and stay usable.
            WaitFor(Function() Read(main, "lblDevStatus") = "" AndAlso Read(main, "lblSCAddress") = "")
        End Using
    End Sub

    <Fact>
    Public Sub SendSMS_SendsTheFieldsAndNothingWithAFieldEmpty()
        Using program As New TestProgram(Status)
            Dim main = program.Started()
            Enter(main, "txtOtherEndAddress", "+15550123")
            Enter(main, "txtTekst", "Hi")
            Click(main, "btnSendSMS")
            ' Each Sent.txt line is service centre, recipient and text, separated by tabs. The
            ' read is retried until the file exists, since a missing file raises an IOException,
            ' which WaitFor waits out.
            Assert.Equal("+15550100" & vbTab & "+15550123" & vbTab & "Hi", WaitFor(Function() File.ReadAllText(program.Phone("Sent.txt"))).TrimEnd())
            ' With the text empty, no line is expected in Sent.txt and the recipient field is
            ' expected to keep its value.
            Enter(main, "txtTekst", "")
            Click(main, "btnSendSMS")
            Assert.Equal("+15550123", Read(main, "txtOtherEndAddress"))
            Assert.Single(File.ReadAllLines(program.Phone("Sent.txt")))
        End Using
    End Sub

    <Fact>
    Public Sub ReceivedMessage_IsAnsweredDeletedAndLogged()
        ' +15550123 is authorised (1), +15550999 is listed but not authorised (0), and Hello is
        ' the only keyword, with World as its reply.
        Using program As New TestProgram(Status, "INSERT INTO tblSMSTelNo VALUES ('+15550123', 1), ('+15550999', 0); INSERT INTO tblSMSRS VALUES ('Hello', 'World');")
            Dim main = program.Started()
            program.Receive("1", "+15550123", "HELLO")
            program.Receive("2", "+15550123", "bye")
            program.Receive("3", "+15550999", "Hello")
            program.Receive("4", "+15550777", "Hello")
            ' The list is read on the window's thread, and the read gives Nothing until all four
            ' entries are there, so WaitFor keeps polling.
            Dim log = WaitFor(Function() CType(main.Invoke(Function() If(main.List1.Items.Count = 4, main.List1.Items.Cast(Of String)().ToArray(), Nothing)), String()))
            ' HELLO matches the keyword Hello and gets its reply; bye gets "not found". The
            ' unauthorised number and the unlisted one both get the authorisation failure.
            Assert.Equal({"World", "Data NOT found!!!", "Authorization FAILURE!!!", "Authorization FAILURE!!!"}, _
                File.ReadAllLines(program.Phone("Sent.txt")).Select(Function(line) line.Split(vbTab(0))(2)))
            ' The log numbers its first entry 0.
            Assert.StartsWith("# 0 Time: ", log(0))
            Assert.EndsWith(" From: +15550123 Text: HELLO", log(0))
            ' An empty SIM folder shows that the form deleted every slot it handled.
            Assert.Empty(Directory.GetFiles(program.Phone("SIM")))
        End Using
    End Sub

    <Fact>
    Public Sub KeywordReplyPairs_AreListedAddedChangedAndDeletedAfterYes()
        Using program As New TestProgram(Status, "INSERT INTO tblSMSRS VALUES ('Bye', 'Now');")
            Click(program.Started(), "btnDataRS")
            ' Window waits until the dialog has a handle and is visible.
            Dim dialog = program.Window(Of frmDataRS)()
            WaitFor(Function() Rows(dialog, "lvwSMSRS") = 1)
            Enter(dialog, "txtRecieve", "Hello")
            Enter(dialog, "txtSend", "World")
            Click(dialog, "btnAdd")
            ' Answer clicks Yes and returns the box's text, so the prompt can be checked.
            Assert.StartsWith("Are You sure You want to ADD:", program.Answer("Yes"))
            WaitFor(Function() Rows(dialog, "lvwSMSRS") = 2)
            ' Execute joins each row's columns with |, in the order the rows were inserted.
            Assert.Equal({"Bye|Now", "Hello|World"}, program.Execute("SELECT * FROM tblSMSRS"))
            ' Selecting the second row is expected to load its pair into the text fields.
            SelectRow(dialog, "lvwSMSRS", 1)
            Assert.Equal("World", Read(dialog, "txtSend"))
            Enter(dialog, "txtRecieve", "Hi")
            Enter(dialog, "txtSend", "There")
            Click(dialog, "btnChange")
            program.Answer("Yes")
            WaitFor(Function() program.Execute("SELECT * FROM tblSMSRS").SequenceEqual({"Bye|Now", "Hi|There"}))
            SelectRow(dialog, "lvwSMSRS", 0)
            Click(dialog, "btnDelete")
            program.Answer("Yes")
            WaitFor(Function() program.Execute("SELECT * FROM tblSMSRS").SequenceEqual({"Hi|There"}))
        End Using
    End Sub

    <Fact>
    Public Sub KeywordReplyPairs_No_ChangesNothing_RefreshListsAndCloseCloses()
        Using program As New TestProgram(Status, "INSERT INTO tblSMSRS VALUES ('Hello', 'World');")
            Click(program.Started(), "btnDataRS")
            Dim dialog = program.Window(Of frmDataRS)()
            WaitFor(Function() Rows(dialog, "lvwSMSRS") = 1)
            SelectRow(dialog, "lvwSMSRS", 0)
            Click(dialog, "btnDelete")
            ' After No the row must stay, which the later SELECT checks.
            program.Answer("No")
            ' This row goes into the database behind the dialog's back, so only Refresh can make
            ' it appear in the list.
            program.Execute("INSERT INTO tblSMSRS VALUES ('Bye', 'Now')")
            Click(dialog, "btnRefresh")
            WaitFor(Function() Rows(dialog, "lvwSMSRS") = 2)
            Assert.Equal({"Hello|World", "Bye|Now"}, program.Execute("SELECT * FROM tblSMSRS"))
            Click(dialog, "btnClose")
            WaitFor(Function() Not dialog.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub PhoneNumbers_AreListedAddedChangedAndDeletedAfterYes()
        Using program As New TestProgram(Status, "INSERT INTO tblSMSTelNo VALUES ('+15550999', 0);")
            Click(program.Started(), "btnPhoneNumbers")
            Dim dialog = program.Window(Of frmDataPN)()
            WaitFor(Function() Rows(dialog, "lvwSMSPN") = 1)
            Enter(dialog, "txtPhoneNo", "+15550123")
            ' The check box is set on the window's thread, since only that thread may touch the
            ' control.
            dialog.Invoke(Sub() Find(Of CheckBox)(dialog, "chkAuthorized").Checked = True)
            Click(dialog, "btnAdd")
            Assert.StartsWith("Are You sure You want to ADD:", program.Answer("Yes"))
            WaitFor(Function() Rows(dialog, "lvwSMSPN") = 2)
            ' The authorised flag inserted as 0 is expected to be read back as False.
            Assert.Equal({"+15550999|False", "+15550123|True"}, program.Execute("SELECT * FROM tblSMSTelNo"))
            SelectRow(dialog, "lvwSMSPN", 1)
            Assert.True(CBool(dialog.Invoke(Function() Find(Of CheckBox)(dialog, "chkAuthorized").Checked)))
            Enter(dialog, "txtPhoneNo", "+15550124")
            dialog.Invoke(Sub() Find(Of CheckBox)(dialog, "chkAuthorized").Checked = False)
            Click(dialog, "btnChange")
            program.Answer("Yes")
            WaitFor(Function() program.Execute("SELECT * FROM tblSMSTelNo").SequenceEqual({"+15550999|False", "+15550124|False"}))
            SelectRow(dialog, "lvwSMSPN", 0)
            Click(dialog, "btnDelete")
            program.Answer("Yes")
            WaitFor(Function() program.Execute("SELECT * FROM tblSMSTelNo").SequenceEqual({"+15550124|False"}))
        End Using
    End Sub

    <Fact>
    Public Sub Minimise_HidesBehindTheTrayIconAndItsClickRestores()
        Using program As New TestProgram(Status)
            Dim main = program.Started()
            ' The window manager minimises the window, as the title bar's button does, once it manages it.
            WaitFor(Function()
                        ' xdotool finds the window by its exact title. The call is repeated until
                        ' the form hides, because the window manager may not manage the window
                        ' yet.
                        Process.Start(New ProcessStartInfo("xdotool", "search --name ""^SMS Reciever$"" windowminimize") With {.UseShellExecute = False}).WaitForExit()
                        Return Not CBool(main.Invoke(Function() main.Visible))
                    End Function)
            ' No tray runs here, so the icon's click is raised as the tray raises it.
            main.Invoke(Sub() GetType(NotifyIcon).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(main.GetType().GetField("_NotifyIcon1", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(main), {EventArgs.Empty}))
            ' A click on the tray icon is expected to show the form again in its normal state.
            WaitFor(Function() main.Invoke(Function() main.Visible AndAlso main.WindowState = FormWindowState.Normal))
        End Using
    End Sub

    <Fact>
    Public Sub Exit_EndsTheProgram()
        Using program As New TestProgram(Status)
            Click(program.Started(), "btnExit")
            ' The thread running frmSMSReciever.Main has to end within ten seconds of Exit.
            Assert.True(program.Main.Join(10000))
        End Using
    End Sub
End Class
