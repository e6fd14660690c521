<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the program as its users do, frmSMSReciever.Main on a thread of its own, in a new working
''' directory holding Database.mdb made from the schema and the stand-in's Phone folder with its status.
''' The test works the windows from its own thread and answers each message box as a user would.
''' </summary>
Friend Class TestProgram
    Implements IDisposable

    Private Shared ReadOnly Schema As String = File.ReadAllText("Database.sql")
    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "SMSReciever" & Guid.NewGuid().ToString("N"))
    Public ReadOnly Main As New Threading.Thread(AddressOf frmSMSReciever.Main)

    Public Sub New(ByVal status As String, Optional ByVal rows As String = "")
        Directory.CreateDirectory(Folder)
        Execute(Schema & rows)
        Directory.CreateDirectory(Path.Combine(Folder, "Phone"))
        File.WriteAllText(Phone("Status.txt"), status)
        Directory.SetCurrentDirectory(Folder)
        Main.SetApartmentState(Threading.ApartmentState.STA)
        Main.Start()
    End Sub

    Public Function Phone(ByVal name As String) As String
        Return Path.Combine(Folder, "Phone", name)
    End Function

    ''' <summary>
    ''' Writes the message beside Inbox and moves it in, so the phone never reads half a file.
    ''' </summary>
    Public Sub Receive(ByVal name As String, ByVal sender As String, ByVal text As String)
        Directory.CreateDirectory(Phone("Inbox"))
        File.WriteAllText(Phone(name), sender & vbLf & text)
        File.Move(Phone(name), Phone("Inbox/" & name))
    End Sub

    Public Function Execute(ByVal sql As String) As String()
        Dim rows As New List(Of String)
        Using connection As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & Path.Combine(Folder, "Database.mdb"))
            connection.Open()
            Using reader = New Mono.Data.Sqlite.SqliteCommand(sql, connection).ExecuteReader()
                While reader.Read()
                    rows.Add(String.Join("|", Enumerable.Range(0, reader.FieldCount).Select(Function(i) reader.GetValue(i).ToString())))
                End While
            End Using
        End Using
        Return rows.ToArray()
    End Function

    ''' <summary>
    ''' Waits up to ten seconds for a value that is not Nothing or False. A control that its window
    ''' has not added yet is waited for too.
    ''' </summary>
    Public Shared Function WaitFor(Of T)(ByVal value As Func(Of T)) As T
        Dim until As Date = Now.AddSeconds(10)
        Do
            Try
                Dim result As T = value()
                If result IsNot Nothing AndAlso Not result.Equals(False) Then Return result
            Catch ex As Exception When TypeOf ex Is InvalidOperationException OrElse TypeOf ex Is IOException OrElse TypeOf ex Is IndexOutOfRangeException
            End Try
            Assert.True(Now < until, "Timed out waiting.")
            Threading.Thread.Sleep(100)
        Loop
    End Function

    Public Function Window(Of TForm As Form)() As TForm
        ' Mono lists a form while it is being built, and Invoke runs on this thread until its handle is made.
        Return WaitFor(Function() Application.OpenForms.OfType(Of TForm)().FirstOrDefault(Function(f) f.InvokeRequired AndAlso CBool(f.Invoke(Function() f.Visible))))
    End Function

    ''' <summary>
    ''' The main window, once its Load has shown the phone's service centre.
    ''' </summary>
    Public Function Started() As frmSMSReciever
        Dim main As frmSMSReciever = Window(Of frmSMSReciever)()
        WaitFor(Function() Read(main, "txtSCAddress") <> "")
        Return main
    End Function

    Public Shared Function Find(Of TControl As Control)(ByVal form As Form, ByVal name As String) As TControl
        Return CType(form.Controls.Find(name, True)(0), TControl)
    End Function

    Public Shared Function Read(ByVal form As Form, ByVal name As String) As String
        Return CStr(form.Invoke(Function() Find(Of Control)(form, name).Text))
    End Function

    Public Shared Sub Enter(ByVal form As Form, ByVal name As String, ByVal text As String)
        form.Invoke(Sub() Find(Of Control)(form, name).Text = text)
    End Sub

    Public Shared Function Rows(ByVal form As Form, ByVal list As String) As Integer
        Return CInt(form.Invoke(Function() Find(Of ListView)(form, list).Items.Count))
    End Function

    Public Shared Sub SelectRow(ByVal form As Form, ByVal list As String, ByVal index As Integer)
        form.Invoke(Sub() Find(Of ListView)(form, list).Items(index).Selected = True)
    End Sub

    ''' <summary>
    ''' Clicks without waiting, since the click may open a modal message box.
    ''' </summary>
    Public Shared Sub Click(ByVal form As Form, ByVal name As String)
        form.BeginInvoke(Sub() Find(Of Button)(form, name).PerformClick())
    End Sub

    Private ReadOnly Answered As New List(Of Form)

    ''' <summary>
    ''' Waits for a message box, clicks its button and gives back its text, which Mono's message box
    ''' keeps in its field msgbox_text.
    ''' </summary>
    Public Function Answer(ByVal button As String) As String
        Return WaitFor(Function()
                           Dim box As Form = Application.OpenForms.Cast(Of Form)().First(Function(f) f.GetType().Name = "MessageBoxForm" AndAlso f.InvokeRequired AndAlso Not Answered.Contains(f))
                           Return CStr(box.Invoke(Function()
                                                      Dim choice As Button = box.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text = button)
                                                      If choice Is Nothing Then Return Nothing
                                                      Answered.Add(box)
                                                      choice.PerformClick()
                                                      Return box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box)
                                                  End Function))
                       End Function)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Closes the top window until the program ends, since a close that comes while a modal loop
        ' ends is lost.
        WaitFor(Function()
                    Dim top As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Visible)
                    If top IsNot Nothing Then top.BeginInvoke(Sub() top.Close())
                    Return Main.Join(500)
                End Function)
        WaitFor(Function() Application.OpenForms.Count = 0)
    End Sub
End Class
