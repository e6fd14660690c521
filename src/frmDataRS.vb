''' <summary>
''' Lists the rows of tblSMSRS from an Access database in a list view and lets the user add, delete
''' and change SMSRecieve/SMSSend pairs. Load opens one shared connection, fills one DataSet table
''' through a shared adapter and builds the list from it. List order matches table row order, which
''' is how a selected item is tied to its DataRow by index. Each edit method changes the DataTable
''' and the list, gives the adapter its own command and calls Update. The button handler then calls
''' RefreshData to reload from the database, and the connection stays open until the form closes.
''' </summary>
Public Class frmDataRS
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Dim myDataSet As DataSet = New DataSet()
    ''' <summary>
    ''' Replaced in Load. The select command it gets there is reused by RefreshData, and the edit
    ''' methods give it their insert, delete or update command before calling Update.
    ''' </summary>
    Dim adapterSMSRS As New OleDb.OleDbDataAdapter

    'String to hold the path to the Database.mdb database
    Dim strAppPath As String = System.IO.Directory.GetCurrentDirectory
    'String to hold our connection string
    Dim strConn As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strAppPath & "\Database.mdb;Mode=ReadWrite"

    'OleDB Connection object
    Dim sqlConn As New OleDb.OleDbConnection(strConn)

    Private Sub frmDataRS_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Open the database connection
        sqlConn.Open()

        'Use a new DataAdapater for every new table
        adapterSMSRS = New OleDb.OleDbDataAdapter
        'Give the table a descriptive name
        adapterSMSRS.TableMappings.Add("Table", "Send/Recieve")
        ' The mapping above makes Fill name the table Send/Recieve. It also lets
        ' Update(myDataSet), which looks for source table "Table", find the same DataTable.
        Dim sqlComm As New OleDb.OleDbCommand("SELECT SMSRecieve,SMSSend FROM tblSMSRS", sqlConn)
        sqlComm.CommandType = CommandType.Text
        'Define the select command
        adapterSMSRS.SelectCommand = sqlComm

        'Fill the dataset AFTER the select command has been set
        adapterSMSRS.Fill(myDataSet)

        'For each table we pull back we need to call a function to load a 
        'listview because the DataGrid is a total pain in the ass.

        PopulateLvwSMSRS()
    End Sub
    ''' <summary>
    ''' Adds one item per row in table order, so after a fresh fill list index N matches Rows(N).
    ''' Subitems 2 and 3 hold the two columns, read by the selection handler and written by
    ''' ChangeData.
    ''' </summary>
    Private Sub PopulateLvwSMSRS()

        Dim lvwItem As ListViewItem

        For intCount As Integer = 0 To myDataSet.Tables(0).Rows.Count - 1

            lvwItem = lvwSMSRS.Items.Add("")

            ' Subitem 1 is a 1-based row number, so row 0 shows "1".
            lvwItem.SubItems.Add(CStr((intCount + 1)))
            lvwItem.SubItems.Add(myDataSet.Tables(0).Rows(intCount).Item(0).ToString)
            lvwItem.SubItems.Add(myDataSet.Tables(0).Rows(intCount).Item(1).ToString)
            lvwItem = Nothing

        Next

    End Sub

    Private Sub lvwSMSRS_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwSMSRS.SelectedIndexChanged

        Dim intIndex As Integer

        ' Errors are ignored so the handler does not raise when the event fires with no item
        ' selected.
        On Error Resume Next

        intIndex = lvwSMSRS.SelectedItems(0).Index

        txtRecieve.Text = lvwSMSRS.Items(intIndex).SubItems(2).Text
        txtSend.Text = lvwSMSRS.Items(intIndex).SubItems(3).Text
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        'Refresh the data
        RefreshData()
    End Sub

    Private Sub RefreshData()

        lvwSMSRS.Items.Clear()
        txtRecieve.Text = ""
        txtSend.Text = ""

        ' Clear empties the rows but keeps the schema. Without it, Fill would add every row again,
        ' since the select returns no key column to merge on.
        myDataSet.Clear()
        adapterSMSRS.Fill(myDataSet)
        PopulateLvwSMSRS()

    End Sub

    Private Sub AddData()

        Dim Response As MsgBoxResult
        Dim SqlComm As OleDb.OleDbCommand
        Dim intCount As Integer
        Dim drowAdd As DataRow

        Dim lvwItem As ListViewItem

        Response = MsgBox("Are You sure You want to ADD:" & ControlChars.Cr & "RECIEVE:" & txtRecieve.Text & ControlChars.Cr & "SEND:" & txtSend.Text & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "SMS Add")
        If Response <> MsgBoxResult.Yes Then Exit Sub

        drowAdd = myDataSet.Tables(0).NewRow()

        drowAdd("SMSRecieve") = txtRecieve.Text
        drowAdd("SMSSend") = txtSend.Text
        myDataSet.Tables(0).Rows.Add(drowAdd)

        ' After the add, Rows.Count is the new row's 1-based number. For example, 5 loaded rows
        ' give 6, matching PopulateLvwSMSRS numbering.
        intCount = myDataSet.Tables(0).Rows.Count

        lvwItem = lvwSMSRS.Items.Add("")
        lvwItem.SubItems.Add(CStr(intCount))
        lvwItem.SubItems.Add(txtRecieve.Text)
        lvwItem.SubItems.Add(txtSend.Text)
        lvwItem = Nothing

        SqlComm = New OleDb.OleDbCommand("INSERT INTO tblSMSRS (SMSRecieve,SMSSend) VALUES (?,?)", sqlConn)
        SqlComm.Parameters.AddWithValue("?", txtRecieve.Text)
        SqlComm.Parameters.AddWithValue("?", txtSend.Text)
        SqlComm.CommandType = CommandType.Text
        adapterSMSRS.InsertCommand = SqlComm
        ' Update runs InsertCommand for rows in Added state. Its parameters take the text box
        ' values, not the row's columns.
        adapterSMSRS.Update(myDataSet)

    End Sub

    Private Sub DeleteData()

        Dim Response As MsgBoxResult
        Dim SqlComm As OleDb.OleDbCommand
        Dim intIndex As Integer

        Response = MsgBox("Are You sure You want to DELETE:" & ControlChars.Cr & "RECIEVE:" & txtRecieve.Text & ControlChars.Cr & "SEND:" & txtSend.Text & "?", MsgBoxStyle.Critical + MsgBoxStyle.YesNo, "SMS Add")

        Select Case Response
            Case MsgBoxResult.Yes

                ' From here, an empty selection, where SelectedItems(0) throws, or a failing
                ' Update jumps to EH.
                On Error GoTo EH

                intIndex = lvwSMSRS.SelectedItems(0).Index

                ' Delete marks the loaded row as Deleted rather than removing it, so Update below
                ' runs DeleteCommand for it.
                myDataSet.Tables(0).Rows(intIndex).Delete()
                lvwSMSRS.Items(intIndex).SubItems.Clear()

                SqlComm = New OleDb.OleDbCommand("DELETE FROM tblSMSRS  WHERE SMSRecieve = ?" & " AND SMSSend = ?", sqlConn)
                SqlComm.Parameters.AddWithValue("?", txtRecieve.Text)
                SqlComm.Parameters.AddWithValue("?", txtSend.Text)
                SqlComm.CommandType = CommandType.Text
                adapterSMSRS.DeleteCommand = SqlComm
                adapterSMSRS.Update(myDataSet)


            Case MsgBoxResult.No
                Exit Sub

        End Select
        ' Keeps the normal path out of the EH block.
        Exit Sub

EH:
        MsgBox("Error in deleting data: " & Err.Description)

    End Sub

    Private Sub ChangeData()

        Dim Response As MsgBoxResult
        Dim SqlComm As OleDb.OleDbCommand
        Dim intIndex As Integer

        Response = MsgBox("Are You sure You want to CHANGE:" & ControlChars.Cr & "RECIEVE:" & txtRecieve.Text & ControlChars.Cr & "SEND:" & txtSend.Text & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "SMS Add")

        Select Case Response
            Case MsgBoxResult.Yes

                On Error GoTo EH

                intIndex = lvwSMSRS.SelectedItems(0).Index

                ' Setting Item keeps the loaded value as the Original version, which the WHERE
                ' parameter reads below.
                myDataSet.Tables(0).Rows(intIndex).Item(0) = txtRecieve.Text
                myDataSet.Tables(0).Rows(intIndex).Item(1) = txtSend.Text

                lvwSMSRS.Items(intIndex).SubItems(2).Text = txtRecieve.Text
                lvwSMSRS.Items(intIndex).SubItems(3).Text = txtSend.Text

                ' Rows are matched on the SMSRecieve that the selected row was loaded with, so every
                ' row with that text gets the new pair.
                SqlComm = New OleDb.OleDbCommand("UPDATE tblSMSRS  SET SMSRecieve = ?, SMSSend = ? WHERE SMSRecieve = ?", sqlConn)
                ' The SET values come first and the WHERE value last, matching the ? order.
                SqlComm.Parameters.AddWithValue("?", txtRecieve.Text)
                SqlComm.Parameters.AddWithValue("?", txtSend.Text)
                SqlComm.Parameters.AddWithValue("?", myDataSet.Tables(0).Rows(intIndex).Item(0, DataRowVersion.Original))
                SqlComm.CommandType = CommandType.Text
                adapterSMSRS.UpdateCommand = SqlComm
                adapterSMSRS.Update(myDataSet)

            Case MsgBoxResult.No
                Exit Sub

        End Select
        Exit Sub

EH:
        MsgBox("Error in changing data: " & Err.Description)

    End Sub

    ''' <summary>
    ''' RefreshData runs even if the user answered No, so the list is rebuilt and the text boxes
    ''' cleared either way; Delete and Change do the same.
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

    Private Sub frmDataRS_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        ' Closes the connection Load opened, which stays open for the form's whole life.
        sqlConn.Close()

    End Sub
End Class
