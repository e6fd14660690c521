' Stand-in for the phone suite's COM libraries SMS3ASuiteLib and STTNGS3A_SLib, which drive an
' attached phone: a plain stand-in for the device, written from the form's calls alone.
' The phone is the folder Phone in the working directory. Phone/Status.txt holds Name=Value lines
' (RFLevel, BatteryLevel, BatteryCharging, SCAddress, Capacity), Phone/Inbox one file a message that
' arrives (its first line the sender, the rest the text), Phone/SIM one file a used slot, named by its
' index, and Phone/Sent.txt a line for each message sent. Without the folder no phone is attached and
' each call fails with an exception, as a COM call does.
Namespace Global.SMS3ASuiteLib

    Public Enum NmpAdapterError
        NAE_CONNECTION_STATUS = 1
        NAE_NOT_CONNECTED = 2
    End Enum

    Public Enum SMS_MEMORY_LOCATION
        SML_SIM = 0
    End Enum

    Public Class ShortMessage
        Public Property UserDataText As String
        Public Property OtherEndAddress As String
        Public Property SCAddress As String
    End Class

    ''' <summary>
    ''' The phone that every adapter talks to, and the last error of any of them.
    ''' </summary>
    Friend NotInheritable Class Phone
        Friend Shared LastError As NmpAdapterError

        Friend Shared ReadOnly Property Location As String
            Get
                Return IO.Path.Combine(IO.Directory.GetCurrentDirectory(), "Phone")
            End Get
        End Property

        Friend Shared Function Folder(Optional ByVal failure As NmpAdapterError = NmpAdapterError.NAE_NOT_CONNECTED) As String
            If Not IO.Directory.Exists(Location) Then
                LastError = failure
                Throw New Runtime.InteropServices.COMException("No phone is attached.")
            End If
            Return Location
        End Function

        Friend Shared Function Status(ByVal name As String) As String
            For Each line As String In IO.File.ReadAllLines(IO.Path.Combine(Phone.Folder(), "Status.txt"))
                If line.StartsWith(name & "=") Then Return line.Substring(name.Length + 1).Trim()
            Next
            Return ""
        End Function

        Friend Shared Function SIM() As IO.DirectoryInfo
            Return IO.Directory.CreateDirectory(IO.Path.Combine(Phone.Folder(), "SIM"))
        End Function
    End Class

    Public Interface SMS_SuiteAdapter
        Event ShortMsgReceived(ByVal SMSMemory As SMS_MEMORY_LOCATION, ByVal index As Integer, ByVal pSMS As ShortMessage)
        Sub StartListeningEvents()
        Function CreateShortMsg() As ShortMessage
        Sub Send(ByVal pSMS As ShortMessage)
        Function GetLastError() As NmpAdapterError
    End Interface

    Public Interface ISMSMemory
        Sub GetSMSMemoryStatus(ByRef MessageClass As Integer, ByRef TotalSameMemorySlots As Integer, ByRef UnreadSameMemoryNum As Integer, _
                               ByRef UsedSameMemorySlots As Integer, ByRef TotalOtherMemorySlots As Integer, ByRef UsedOtherMemorySlots As Integer, _
                               ByRef UnreadOtherMemoryNum As Integer, ByRef DataCodingScheme As Integer)
        Sub Delete(ByRef SMSMemType As SMS_MEMORY_LOCATION, ByRef MemoryIndex As Integer)
        Function GetLastError() As NmpAdapterError
    End Interface

    Public Interface ISMSSettings
        Sub GetSMSParametersSet(ByVal ParameterSetIndex As Integer, ByRef UsedParameters As String, ByRef FirstOctet As Byte, _
                                ByRef ValidityPeriod As Byte, ByRef ProtocolID As Byte, ByRef ServiceCenterAddress As String)
        Function GetLastError() As NmpAdapterError
    End Interface

    Public Class SMS_SuiteAdapterClass
        Implements SMS_SuiteAdapter, ISMSMemory, ISMSSettings

        Public Event ShortMsgReceived(ByVal SMSMemory As SMS_MEMORY_LOCATION, ByVal index As Integer, ByVal pSMS As ShortMessage) Implements SMS_SuiteAdapter.ShortMsgReceived

        ' A Windows Forms timer raises the event on the window's thread, as the COM adapter does.
        Private WithEvents Listener As Windows.Forms.Timer

        Public Sub StartListeningEvents() Implements SMS_SuiteAdapter.StartListeningEvents
            Listener = New Windows.Forms.Timer With {.Interval = 500, .Enabled = True}
        End Sub

        ''' <summary>
        ''' Takes the Inbox files in name order into the lowest free SIM slots; with none free a
        ''' message waits in Inbox.
        ''' </summary>
        Private Sub Listener_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Listener.Tick
            Dim inbox As String = IO.Path.Combine(Phone.Location, "Inbox")
            If Not IO.Directory.Exists(inbox) Then Exit Sub
            Listener.Stop()
            Try
                For Each file As String In IO.Directory.GetFiles(inbox).OrderBy(Function(f) f, StringComparer.Ordinal)
                    Dim sim As IO.DirectoryInfo = Phone.SIM()
                    Dim used As String() = sim.GetFiles().Select(Function(f) f.Name).ToArray()
                    Dim slot As Integer = 1
                    While used.Contains(CStr(slot))
                        slot += 1
                    End While
                    If slot > CInt(Phone.Status("Capacity")) Then Exit For
                    Dim lines As String() = IO.File.ReadAllLines(file)
                    Dim message As New ShortMessage With {.OtherEndAddress = lines(0), _
                        .UserDataText = String.Join(Environment.NewLine, lines.Skip(1))}
                    IO.File.Move(file, IO.Path.Combine(sim.FullName, CStr(slot)))
                    RaiseEvent ShortMsgReceived(SMS_MEMORY_LOCATION.SML_SIM, slot, message)
                Next
            Finally
                Listener.Start()
            End Try
        End Sub

        Public Function CreateShortMsg() As ShortMessage Implements SMS_SuiteAdapter.CreateShortMsg
            Return New ShortMessage()
        End Function

        Public Sub Send(ByVal pSMS As ShortMessage) Implements SMS_SuiteAdapter.Send
            IO.File.AppendAllText(IO.Path.Combine(Phone.Folder(), "Sent.txt"), _
                pSMS.SCAddress & vbTab & pSMS.OtherEndAddress & vbTab & pSMS.UserDataText & Environment.NewLine)
        End Sub

        Public Function GetLastError() As NmpAdapterError Implements SMS_SuiteAdapter.GetLastError, ISMSMemory.GetLastError, ISMSSettings.GetLastError
            Return Phone.LastError
        End Function

        Public Sub GetSMSMemoryStatus(ByRef MessageClass As Integer, ByRef TotalSameMemorySlots As Integer, ByRef UnreadSameMemoryNum As Integer, _
                                      ByRef UsedSameMemorySlots As Integer, ByRef TotalOtherMemorySlots As Integer, ByRef UsedOtherMemorySlots As Integer, _
                                      ByRef UnreadOtherMemoryNum As Integer, ByRef DataCodingScheme As Integer) Implements ISMSMemory.GetSMSMemoryStatus
            TotalSameMemorySlots = CInt(Phone.Status("Capacity"))
            UsedSameMemorySlots = Phone.SIM().GetFiles().Length
        End Sub

        Public Sub Delete(ByRef SMSMemType As SMS_MEMORY_LOCATION, ByRef MemoryIndex As Integer) Implements ISMSMemory.Delete
            IO.File.Delete(IO.Path.Combine(Phone.SIM().FullName, CStr(MemoryIndex)))
        End Sub

        Public Sub GetSMSParametersSet(ByVal ParameterSetIndex As Integer, ByRef UsedParameters As String, ByRef FirstOctet As Byte, _
                                       ByRef ValidityPeriod As Byte, ByRef ProtocolID As Byte, ByRef ServiceCenterAddress As String) Implements ISMSSettings.GetSMSParametersSet
            ServiceCenterAddress = Phone.Status("SCAddress")
        End Sub
    End Class

End Namespace

Namespace Global.STTNGS3A_SLib

    Public Enum DevNotifyOpt
        DNO_UNKNOWN = 0
        DNO_ATTACHED = 1
        DNO_REMOVED = 2
    End Enum

    Public Interface PhoneInfo_Suite3
        Sub get_DeviceStatus(ByRef DeviceStatus As DevNotifyOpt)
        Function GetLastError() As SMS3ASuiteLib.NmpAdapterError
    End Interface

    Public Interface IPhoneStatus
        ReadOnly Property RFLevel As Integer
        ReadOnly Property BatteryLevel As Integer
        ReadOnly Property BatteryCharging As Boolean
        Function GetLastError() As SMS3ASuiteLib.NmpAdapterError
    End Interface

    Public Class PhoneInfo_Suite3Class
        Implements PhoneInfo_Suite3, IPhoneStatus

        Public Sub get_DeviceStatus(ByRef DeviceStatus As DevNotifyOpt) Implements PhoneInfo_Suite3.get_DeviceStatus
            SMS3ASuiteLib.Phone.Folder(SMS3ASuiteLib.NmpAdapterError.NAE_CONNECTION_STATUS)
            DeviceStatus = DevNotifyOpt.DNO_ATTACHED
        End Sub

        Public ReadOnly Property RFLevel As Integer Implements IPhoneStatus.RFLevel
            Get
                Return CInt(SMS3ASuiteLib.Phone.Status("RFLevel"))
            End Get
        End Property

        Public ReadOnly Property BatteryLevel As Integer Implements IPhoneStatus.BatteryLevel
            Get
                Return CInt(SMS3ASuiteLib.Phone.Status("BatteryLevel"))
            End Get
        End Property

        Public ReadOnly Property BatteryCharging As Boolean Implements IPhoneStatus.BatteryCharging
            Get
                Return CBool(SMS3ASuiteLib.Phone.Status("BatteryCharging"))
            End Get
        End Property

        Public Function GetLastError() As SMS3ASuiteLib.NmpAdapterError Implements PhoneInfo_Suite3.GetLastError, IPhoneStatus.GetLastError
            Return SMS3ASuiteLib.Phone.LastError
        End Function
    End Class

    Public Interface PhoneControl_Suite3
    End Interface

    Public Class PhoneControl_Suite3Class
        Implements PhoneControl_Suite3
    End Class

End Namespace
