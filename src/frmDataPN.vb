' A form that lists phone numbers and their authorized flag from a Jet database table, and lets
' the user add, delete or change them. On load it opens one connection, fills a DataSet through a
' data adapter and copies the rows into a list view. Selecting an item copies its values into the
' text box and check box. Each add, delete or change step asks for confirmation, edits the DataSet
' row and the list view, sets the matching adapter command and calls Update. The button handler
' then reloads everything from the database. The connection stays open from Load until the form
' closes.
Imports System
Imports System.Drawing
Imports System.Windows.Forms

Public Class frmDataPN
    Inherits System.Windows.Forms.Form

    Private myDataSet As New DataSet
    Private adapterTelNo As New OleDb.OleDbDataAdapter
    Private strAppPath As String = System.IO.Directory.GetCurrentDirectory()
    ''' <summary>
    ''' The database path comes from the process's current working directory, so Database.mdb must
    ''' sit in the folder the program is started from.
    ''' </summary>
    Private strConn As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strAppPath & "\Database.mdb" & ";Mode=ReadWrite"
    Private sqlConn As New OleDb.OleDbConnection(strConn)

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

    Private Sub frmDataPN_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        sqlConn.Open()

        Dim sqlCommand As OleDb.OleDbCommand

        adapterTelNo = New OleDb.OleDbDataAdapter
        ' Fill names the table it creates Phone Numbers through this mapping, but the rest of the
        ' form reaches it only as Tables(0).
        adapterTelNo.TableMappings.Add("Table", "Phone Numbers")
        sqlCommand = New OleDb.OleDbCommand("SELECT TelNo,Authorized FROM tblSMSTelNo", sqlConn)
        sqlCommand.CommandType = System.Data.CommandType.Text
        adapterTelNo.SelectCommand = sqlCommand
        ' Fill leaves every loaded row Unchanged, so a later Update sends only the rows edited
        ' after this point.
        adapterTelNo.Fill(myDataSet)

        PopulatelvwSMSPN()

    End Sub

    ''' <summary>
    ''' Each item has an empty main text, a 1-based row number in subitem 1, TelNo in subitem 2 and
    ''' Authorized as text in subitem 3. For example, the third row shows 3. The other handlers read
    ''' subitems 2 and 3 by position and take a list index as the DataTable row index.
    ''' </summary>
    Private Sub PopulatelvwSMSPN()
        Dim I As Integer
        Dim lvwItem As ListViewItem

        For I = 0 To myDataSet.Tables(0).Rows.Count - 1
            lvwItem = lvwSMSPN.Items.Add("")
            lvwItem.SubItems.Add(CType((I + 1), String))
            lvwItem.SubItems.Add(myDataSet.Tables(0).Rows(I).Item(0).ToString)
            lvwItem.SubItems.Add(myDataSet.Tables(0).Rows(I).Item(1).ToString)
            lvwItem = Nothing
        Next I

    End Sub

    Private Sub lvwSMSPN_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwSMSPN.SelectedIndexChanged

        ' Any error in this handler is skipped and execution moves on to the next statement.
        On Error Resume Next

        Dim item As Integer
        item = lvwSMSPN.SelectedItems(0).Index

        txtPhoneNo.Text = (lvwSMSPN.Items(item).SubItems(2).Text)
        ' CBool parses the True or False text that PopulatelvwSMSPN wrote from the Authorized
        ' column.
        chkAuthorized.Checked = CBool(lvwSMSPN.Items(item).SubItems(3).Text)

    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        RefreshData()
    End Sub

    Private Sub RefreshData()
        lvwSMSPN.Items.Clear()

        txtPhoneNo.Text = ""
        chkAuthorized.Checked = False

        ' Clear removes the rows but keeps the table, so Fill repopulates the same Tables(0) and
        ' the list numbering starts again at 1.
        myDataSet.Clear()

        adapterTelNo.Fill(myDataSet)
        PopulatelvwSMSPN()
    End Sub

    Private Sub AddData()
        Dim strQuery As String
        Dim I As Integer

        strQuery = "Are You sure You want to ADD:" & ControlChars.Cr & "PHONE No:" & txtPhoneNo.Text & ControlChars.Cr & "AUTHORIZED:" & chkAuthorized.Checked & "?"

        Dim Response As MsgBoxResult
        Response = MsgBox(strQuery, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "SMS Add")

        Dim dataRow As DataRow
        Dim lvwItem As ListViewItem


        Select Case Response
            Case MsgBoxResult.Yes
                dataRow = myDataSet.Tables(0).NewRow
                dataRow("TelNo") = txtPhoneNo.Text
                dataRow("Authorized") = chkAuthorized.Checked
                myDataSet.Tables(0).Rows.Add(dataRow)
                ' The count after the add equals the new row's 1-based number. For example, 4
                ' loaded rows give 5, matching PopulatelvwSMSPN's numbering.
                I = myDataSet.Tables(0).Rows.Count

                lvwItem = lvwSMSPN.Items.Add("")
                lvwItem.SubItems.Add(I)
                lvwItem.SubItems.Add(txtPhoneNo.Text)
                lvwItem.SubItems.Add(chkAuthorized.Checked)
                lvwItem = Nothing

                ' OleDb binds ? markers by the order the parameters are added, not by their names.
                strQuery = "INSERT INTO tblSMSTelNo (TelNo,Authorized) VALUES (?,?)"
                Dim cmdInsert As New OleDb.OleDbCommand(strQuery, sqlConn)
                cmdInsert.Parameters.AddWithValue("TelNo", txtPhoneNo.Text)
                cmdInsert.Parameters.AddWithValue("Authorized", chkAuthorized.Checked)
                cmdInsert.CommandType = CommandType.Text
                adapterTelNo.InsertCommand = cmdInsert
                adapterTelNo.Update(myDataSet)
            Case MsgBoxResult.No
                Exit Sub
        End Select

    End Sub

    Private Sub DeleteData()

        Dim strQuery As String
        Dim I As Integer
        Dim Response As MsgBoxResult

        strQuery = "Are You sure You want to DELETE:" & ControlChars.Cr & "PHONE No:" & txtPhoneNo.Text & ControlChars.Cr & "AUTHORIZED:" & chkAuthorized.Checked & "?"
        Response = MsgBox(strQuery, MsgBoxStyle.Critical + MsgBoxStyle.YesNo, "SMS Add")

        Select Case Response
            Case MsgBoxResult.Yes
                ' The handler is set only after Yes, so having no selected item sends
                ' SelectedItems(0) to EH with a message.
                On Error GoTo EH

                I = lvwSMSPN.SelectedItems(0).Index
                ' Delete only marks the row as Deleted, which is what makes Update run
                ' DeleteCommand for it.
                myDataSet.Tables(0).Rows(I).Delete()
                lvwSMSPN.Items(I).SubItems.Clear()

                ' The WHERE clause uses the current text box and check box values, so it removes
                ' every table row holding that number and flag.
                strQuery = "DELETE FROM tblSMSTelNo  WHERE TelNo = ? AND Authorized = ?"
                Dim cmdDelete As New OleDb.OleDbCommand(strQuery, sqlConn)
                cmdDelete.Parameters.AddWithValue("TelNo", txtPhoneNo.Text)
                cmdDelete.Parameters.AddWithValue("Authorized", chkAuthorized.Checked)
                cmdDelete.CommandType = CommandType.Text
                adapterTelNo.DeleteCommand = cmdDelete
                adapterTelNo.Update(myDataSet)
            Case MsgBoxResult.No
                Exit Sub
        End Select
        ' Leaves before EH so a successful delete shows no error message.
        Exit Sub

EH:
        MsgBox("Error in deleting data: " & Err.Description)

    End Sub

    Private Sub ChangeData()

        Dim strQuery As String
        Dim I As Integer
        Dim Response As MsgBoxResult


        strQuery = "Are You sure You want to CHANGE:" & ControlChars.Cr & "PHONE No:" & txtPhoneNo.Text & ControlChars.Cr & "AUTHORIZED:" & chkAuthorized.Checked & "?"
        Response = MsgBox(strQuery, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "SMS Add")

        Select Case Response
            Case MsgBoxResult.Yes
                On Error GoTo EH

                I = lvwSMSPN.SelectedItems(0).Index
                ' Editing the row marks it Modified and keeps its loaded values as the Original
                ' version read below.
                myDataSet.Tables(0).Rows(I).Item(0) = txtPhoneNo.Text
                myDataSet.Tables(0).Rows(I).Item(1) = chkAuthorized.Checked

                lvwSMSPN.Items(I).SubItems(2).Text = txtPhoneNo.Text
                lvwSMSPN.Items(I).SubItems(3).Text = chkAuthorized.Checked

                ' Parameters are added in SET-then-WHERE order to match the ? positions. The row is
                ' found by the number it was loaded with, so the number itself can be changed too.
                strQuery = "UPDATE tblSMSTelNo SET TelNo = ?, Authorized = ? WHERE TelNo = ?"
                Dim cmdUpdate As New OleDb.OleDbCommand(strQuery, sqlConn)
                cmdUpdate.Parameters.AddWithValue("TelNo", txtPhoneNo.Text)
                cmdUpdate.Parameters.AddWithValue("Authorized", chkAuthorized.Checked)
                ' If the loaded number was A and the text box now holds B, the command sets TelNo
                ' to B where TelNo is A.
                cmdUpdate.Parameters.AddWithValue("OldTelNo", myDataSet.Tables(0).Rows(I).Item(0, DataRowVersion.Original))
                cmdUpdate.CommandType = CommandType.Text
                adapterTelNo.UpdateCommand = cmdUpdate
                adapterTelNo.Update(myDataSet)

            Case MsgBoxResult.No
                Exit Sub
        End Select
        Exit Sub

EH:
        MsgBox("Error in changing data: " & Err.Description)

    End Sub

    ''' <summary>
    ''' The refresh also runs after No or an error, so the list is always reloaded from the database
    ''' and its indexes line up with the DataTable again.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        AddData()
        RefreshData()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        DeleteData()
        RefreshData()
    End Sub

    Private Sub btnChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChange.Click
        ChangeData()
        RefreshData()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmDataPN_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Closes the connection that was opened in the Load handler.
        sqlConn.Close()
    End Sub
End Class
