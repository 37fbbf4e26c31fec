' Drives a USB HID device. It watches Windows device-change events, tracks whether the device is
' attached and keeps its details, then serves requests on a background loop that sends 65-byte
' reports and reads the replies. Public methods such as ReadEeprom, RelayToggle, SetPinCode and
' WriteFullEeprom mostly set flags. MainLoop, started on the first attach, polls those flags and
' calls the Hid* task helpers, which each look up the device again through CheckHidDevice, open a
' stream, write a command and poll for an input report. Results go out as events through Raise,
' and status replies are unpacked by ParseData1 into the read-only properties. StartMonitor must
' run first, since it creates the watcher and makes the first device check.
Imports System.Management
Imports HidSharp
Imports System.ComponentModel
Imports System.Text
Imports System.Threading
Imports System.Buffer

''' <summary>
''' Caller threads, the watcher's thread and MainLoop share state through plain fields, and only
''' CheckHidDevice takes a lock.
''' </summary>
Public Class Butler
    Implements IDisposable

    ''' <summary>
    ''' These values go in byte 1 of the output report.
    ''' </summary>
    Private Enum UsbCommands As Integer
        ''' <summary>
        ''' The literals mix hex and decimal: REL_TOGGLE 14 is &amp;HE, SETPINCODE 26 is &amp;H1A,
        ''' SETAUTOTH 27 is &amp;H1B and SETCALIB 28 is &amp;H1C.
        ''' </summary>
        BOOT_MODE = &H11
        RESET_DEVICE = &H3
        READ_EEPROM = &H4
        WRITE_EEPROM = &H5
        APPLY = &H7
        SYSTAT1 = &H9
        REL_TOGGLE = 14
        SETPINCODE = 26
        SETAUTOTH = 27
        SETCALIB = 28
    End Enum

    ''' <summary>
    ''' Carries one debug message and its level; RaiseDebug and MainLoop's page dump build these for
    ''' DebugReceived.
    ''' </summary>
    Public Class ClassDebug
        ''' <summary>
        ''' Normal is used for page-read failures and for text read from the device, Verbose for
        ''' exceptions caught in the Hid* helpers, and Detailed for step-by-step trace.
        ''' </summary>
        Public Enum ErrorLevel As Integer
            Normal = 0
            Verbose = 1
            Detailed = 2
        End Enum

        Public Sub New(Level As ErrorLevel, dbstr As String)
            _DebugErrorMode = Level
            _DebugString = dbstr
        End Sub

        Private _DebugErrorMode As ErrorLevel
        Private _DebugString As String

        Public ReadOnly Property DebugErrorMode As ErrorLevel
            Get
                Return _DebugErrorMode
            End Get
        End Property

        Public ReadOnly Property DebugString As String
            Get
                Return _DebugString
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Holds a whole EEPROM image as 512 EepromPage objects, one per 64-byte page, and carries the
    ''' outcome of a full read in Success and ElapsedTime when SettingsLoaded is raised.
    ''' </summary>
    Public Class ClassReadData
        Implements IDisposable

#Region "Eeprom Page Array"
        ''' <summary>
        ''' One 64-byte page. The array belongs to the page and is only overwritten in place, never
        ''' replaced, so PageArray hands out a live reference that callers can change.
        ''' </summary>
        Public Class EepromPage
            ''' <summary>
            ''' A Nothing or wrong-length array leaves the page all zeros.
            ''' </summary>
            Public Sub New(Optional bytearray() As Byte = Nothing)
                FromBytes(bytearray)
            End Sub

            ''' <summary>
            ''' Keeps printable ASCII (32 to 126), turns CR and LF into spaces and drops every other
            ''' byte. length is the last index read, not a count, and is capped at the last index,
            ''' so offset 4 with length 10 reads indices 4 through 10.
            ''' </summary>
            Private Function BytestoString(Array() As Byte, Optional offset As Integer = 0, Optional length As Integer = -1) As String
                Dim tempstring As String = ""

                If Array Is Nothing Then
                    Return tempstring
                End If

                If Array.Length = 0 Then
                    Return tempstring
                End If

                If length = -1 Then
                    length = Array.Length - 1
                Else
                    If length > Array.Length - 1 Then
                        length = Array.Length - 1
                    End If
                End If

                Dim ch As Byte
                For i As Integer = offset To length
                    ch = Array(i)

                    If ch >= 32 And ch <= 126 Then
                        tempstring &= Chr(ch)
                    End If
                    If ch = 13 Or ch = 10 Then
                        tempstring &= " "
                    End If
                Next

                Return tempstring
            End Function

            ''' <summary>
            ''' An upper bound of 63 gives 64 bytes.
            ''' </summary>
            Private _PageArray(63) As Byte
            Public ReadOnly Property PageArray As Byte()
                Get
                    Return _PageArray
                End Get
            End Property

            ''' <summary>
            ''' Any length other than exactly 64 is ignored and the old contents stay. The bytes are
            ''' copied, so the caller may reuse its array afterwards.
            ''' </summary>
            Public Sub FromBytes(bytearray() As Byte)
                If bytearray Is Nothing Then Exit Sub
                If bytearray.Length <> 64 Then Exit Sub
                BlockCopy(bytearray, 0, _PageArray, 0, 64)
            End Sub

            ''' <summary>
            ''' Writes up to the first 64 characters over the page from index 0. A character outside
            ''' 32 to 126 leaves the byte at its position unchanged, as do positions past the
            ''' string's end; Nothing throws on Length.
            ''' </summary>
            Public Sub FromString(datastring As String)
                Dim length As Integer = datastring.Length - 1

                If length > 63 Then
                    length = 63
                End If

                For i As Integer = 0 To length
                    Dim ch As Char = datastring(i)
                    If Asc(ch) >= 32 And Asc(ch) <= 126 Then
                        _PageArray(i) = Asc(ch)
                    End If
                Next
            End Sub
            ''' <summary>
            ''' Gives two hex digits per byte joined by dashes, which is 191 characters for a full
            ''' page.
            ''' </summary>
            Public Function ToHexString() As String
                Return BitConverter.ToString(_PageArray)
            End Function

            Public Function ToAsciiString() As String
                Return BytestoString(_PageArray)
            End Function

            ''' <summary>
            ''' offset and length follow BytestoString, so length is the last index, inclusive.
            ''' </summary>
            Public Function ToAsciiSubString(offset As Integer, Optional length As Integer = -1) As String
                Return BytestoString(_PageArray, offset, length)
            End Function

        End Class
#End Region

        ''' <summary>
        ''' Index equals page number, because the constructor and LoadFile add pages in order 0 to
        ''' 511.
        ''' </summary>
        Private Property myEeprom As List(Of EepromPage) = New List(Of EepromPage)

        ''' <summary>
        ''' Starts with 512 zero pages; one zero array serves them all because each page copies it.
        ''' </summary>
        Public Sub New()
            Dim emptypagedata As Byte() = New Byte(63) {}

            For i As Integer = 0 To 511
                myEeprom.Add(New EepromPage(emptypagedata))
            Next

        End Sub

        ''' <summary>
        ''' index must be 0 to 511 or the list throws ArgumentOutOfRangeException; pagedata that is
        ''' not exactly 64 bytes is ignored.
        ''' </summary>
        Public Sub SetEepromPage(pagedata As Byte(), index As Integer)
            myEeprom.Item(index).FromBytes(pagedata)
        End Sub

        Public Function GetEepromPage(index As Integer) As EepromPage
            Return myEeprom.Item(index)
        End Function

        ''' <summary>
        ''' Returns a new array holding the same page objects, so changing a page changes it here as
        ''' well.
        ''' </summary>
        Public Function Pages() As EepromPage()
            Return myEeprom.ToArray
        End Function

        ''' <summary>
        ''' Lays page i at offset i times 64, so page 3 starts at byte 192; 32768 bytes is exactly
        ''' 512 pages.
        ''' </summary>
        Public Function ToByteArray() As Byte()
            Dim siz As Integer = 32768
            Dim tmpstream(siz - 1) As Byte
            For i As Integer = 0 To myEeprom.Count - 1
                BlockCopy(myEeprom.Item(i).PageArray, 0, tmpstream, i * 64, 64)
            Next
            Return tmpstream
        End Function

        ''' <summary>
        ''' Writes one line per page: the index as three digits, the byte offset as four hex digits,
        ''' the bytes in hex separated by spaces, then the printable text. Page 7 gives 007 and
        ''' 01C0, since 7 times 64 is 448.
        ''' </summary>
        Public Function ArrayMap() As String
            Dim tempstring As New Text.StringBuilder
            Dim counter As Integer = 0
            Dim offset As Integer = 0
            For Each page As EepromPage In myEeprom
                tempstring.AppendLine(counter.ToString("D3").PadRight(6) & offset.ToString("X4").PadRight(6) & page.ToHexString.Replace("-", " ").PadRight(6) & page.ToAsciiString())
                counter += 1
                offset += 64
            Next

            Return tempstring.ToString
        End Function

        ''' <summary>
        ''' Milliseconds the full read took, set by MainLoop.
        ''' </summary>
        Public Property ElapsedTime As Integer

        ''' <summary>
        ''' MainLoop leaves this True only when all 512 pages were read, and sets it False at the
        ''' first page that fails.
        ''' </summary>
        Public Property Success As Boolean

        ''' <summary>
        ''' Accepts only a file of exactly 32768 bytes and replaces all 512 pages from it. Any other
        ''' size, or a missing file, returns False and leaves the pages as they were; an exception
        ''' shows a message box and also returns False.
        ''' </summary>
        Public Function LoadFile(filename As String) As Boolean
            Try
                If My.Computer.FileSystem.FileExists(filename) Then
                    Dim tmpbuf As Byte() = My.Computer.FileSystem.ReadAllBytes(filename)
                    If tmpbuf.Length = 32768 Then
                        ' Rebuilds the list if Dispose has set it to Nothing.
                        If myEeprom Is Nothing Then myEeprom = New List(Of EepromPage)
                        myEeprom.Clear()
                        ' One buffer serves every page, since EepromPage copies it.
                        Dim pagedata As Byte() = New Byte(63) {}

                        For i As Integer = 0 To 511
                            BlockCopy(tmpbuf, i * 64, pagedata, 0, 64)
                            myEeprom.Add(New EepromPage(pagedata))
                        Next
                        Return True
                    End If
                End If
            Catch ex As Exception
                MsgBox(ex.Message, vbCritical, "Error")
            End Try

            Return False
        End Function

        Public Function GetEepromPageToString(index As Integer) As String
            Return myEeprom.Item(index).ToAsciiString
        End Function

#Region " IDisposable Support "
        ' Track whether Dispose has been called.
        Private disposedValue As Boolean

        ''' <summary>
        ''' Afterwards myEeprom is Nothing, so every member except LoadFile throws when it touches
        ''' the list.
        ''' </summary>
        Protected Overridable Sub Dispose(disposing As Boolean)
            If Not Me.disposedValue Then
                If disposing Then
                    ' Free any other managed objects here.
                    myEeprom.Clear()
                    myEeprom = Nothing
                End If
            End If
            Me.disposedValue = True
        End Sub

        ' This code added by Visual Basic to correctly implement the disposable pattern.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
            Dispose(True)
        End Sub
#End Region
    End Class

    ''' <summary>
    ''' A progress snapshot for ProgressChanged. MainLoop reports the page index against 511 while
    ''' reading and against 322 while writing, with the minimum left at 0.
    ''' </summary>
    Public Class ClassProgress
        Public Sub New(Progress As Integer, Maximum As Integer, Optional Minimum As Integer = 0)
            _ProgressValue = Progress
            _MaximumValue = Maximum
            _MinimumValue = Minimum
        End Sub

        Private _ProgressValue As Integer
        Private _MaximumValue As Integer
        Private _MinimumValue As Integer

        Public ReadOnly Property ProgressValue As Integer
            Get
                Return _ProgressValue
            End Get
        End Property

        Public ReadOnly Property MaximumValue As Integer
            Get
                Return _MaximumValue
            End Get
        End Property

        Public ReadOnly Property MinimumValue As Integer
            Get
                Return _MinimumValue
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Result of HidReadData. Status is True when a reply arrived, or for write_only once the
    ''' report was sent; Data then holds the whole 65-byte report buffer containing the reply.
    ''' </summary>
    Private Class HidResult
        Implements IDisposable

        Public Sub New()

        End Sub

        Public Property Status As Boolean
        Public Property Data As Byte()
        Public Property ElapsedTime As Integer

#Region " IDisposable Support "
        ' Track whether Dispose has been called.
        Private disposedValue As Boolean

        ''' <summary>
        ''' Only drops the reference to Data; nothing unmanaged is held.
        ''' </summary>
        Protected Overridable Sub Dispose(disposing As Boolean)
            If Not Me.disposedValue Then
                Data = Nothing
            End If
            Me.disposedValue = True
        End Sub

        ' This code added by Visual Basic to correctly implement the disposable pattern.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
            Dispose(True)
        End Sub
#End Region
    End Class

    ''' <summary>
    ''' Result of HidReadEeprom; on success EepromPageData holds the page's 64 bytes without the
    ''' report ID.
    ''' </summary>
    Public Class ReadEepromResult

        Public Sub New(result As Boolean, Optional data As Byte() = Nothing)
            EepromPageData = data
            Success = result
        End Sub
        Public Property EepromPageData As Byte()

        Public Property Success As Boolean
    End Class

    Public Class Thermo_Settings
        Public Class RingUsersCollection
            Public Sub New()

            End Sub
            Private _RingCollection As List(Of RingUser) = New List(Of RingUser)

            ''' <summary>
            ''' Keeps a name and a number as two fixed 16-byte ASCII fields, which GetBytes packs
            ''' side by side.
            ''' </summary>
            Public Class RingUser
                ''' <summary>
                ''' Copies at most 16 bytes, starting at index 0, and Encoding.ASCII turns non-ASCII
                ''' characters into '?'. Bytes past the new value's length are not cleared, and a
                ''' Nothing value throws on Length.
                ''' </summary>
                Private Sub StringToByte16(srcvalue As String, destarray() As Byte)
                    Dim byte_to_write As Integer = srcvalue.Length
                    If srcvalue.Length > 16 Then
                        byte_to_write = 16
                    End If
                    Buffer.BlockCopy(Encoding.ASCII.GetBytes(srcvalue), 0, destarray, 0, byte_to_write)
                End Sub

                ''' <summary>
                ''' Reads back only the printable bytes, so trailing zeros vanish.
                ''' </summary>
                Public Property Name As String
                    Set(value As String)
                        StringToByte16(value, _namearr)
                    End Set
                    Get
                        Return BytestoString(_namearr)
                    End Get
                End Property

                Public Property Number As String
                    Set(value As String)
                        StringToByte16(value, _numberarr)
                    End Set
                    Get
                        Return BytestoString(_numberarr)
                    End Get
                End Property

                Private _namearr(15) As Byte
                Private _numberarr(15) As Byte

                ''' <summary>
                ''' Unlike EepromPage's version, this drops CR and LF instead of turning them into
                ''' spaces.
                ''' </summary>
                Private Function BytestoString(Array() As Byte, Optional offset As Integer = 0, Optional length As Integer = -1) As String
                    Dim tempstring As String = ""

                    If Array Is Nothing Then
                        Return tempstring
                    End If

                    If Array.Length = 0 Then
                        Return tempstring
                    End If

                    If length = -1 Then
                        length = Array.Length - 1
                    Else
                        If length > Array.Length - 1 Then
                            length = Array.Length - 1
                        End If
                    End If

                    Dim ch As Byte
                    For i As Integer = offset To length
                        ch = Array(i)

                        If ch >= 32 And ch <= 126 Then
                            tempstring &= Chr(ch)
                        End If
                    Next

                    Return tempstring
                End Function

                ''' <summary>
                ''' returnarray(32) has 33 bytes: the name fills 0 to 15, the number 16 to 31, and
                ''' byte 32 stays zero.
                ''' </summary>
                Public Function GetBytes() As Byte()
                    Dim returnarray(32) As Byte
                    Buffer.BlockCopy(_namearr, 0, returnarray, 0, 16)
                    Buffer.BlockCopy(_numberarr, 0, returnarray, 16, 16)
                    Return returnarray
                End Function
            End Class
        End Class
    End Class

    ''' <summary>
    ''' These events are raised from the watcher's thread, the loop's threads or the thread calling
    ''' StartMonitor. Handlers whose target is a form reach it through Raise on the form's own
    ''' thread.
    ''' </summary>
    Public Event UsbAttached(sender As Object, e As EventArgs)
    Public Event UsbDetached(sender As Object, e As EventArgs)
    Public Event ProgressChanged(sender As Object, e As ClassProgress)
    ''' <summary>
    ''' Raised after the write pass and APPLY, whether or not each page was written.
    ''' </summary>
    Public Event SettingsWrited(sender As Object, e As EventArgs)
    Public Event StatusReceived(sender As Object, e As EventArgs)
    ''' <summary>
    ''' Carries the ClassReadData whose Success tells whether all 512 pages arrived.
    ''' </summary>
    Public Event SettingsLoaded(sender As Object, e As ClassReadData)
    Public Event DebugReceived(sender As Object, e As ClassDebug)
    ''' <summary>
    ''' Raised every time CheckBootDevice finds the boot-mode device; no flag guards it, so it can
    ''' repeat.
    ''' </summary>
    Public Event BootMode(sender As Object, e As EventArgs)

    ''' <summary>
    ''' WithEvents lets Watcher_EventArrived handle EventArrived, which the watcher calls on its own
    ''' thread.
    ''' </summary>
    Private WithEvents Watcher As ManagementEventWatcher

    ''' <summary>
    ''' Creates and starts the watcher only once, so a second call just repeats the detach event and
    ''' the device checks.
    ''' </summary>
    Public Sub StartMonitor()
        If Watcher Is Nothing Then
            Watcher = New ManagementEventWatcher
            Dim query As New WqlEventQuery("SELECT * FROM Win32_DeviceChangeEvent")
            Watcher.Query = query
            Watcher.Start()
        End If
        ' Sends a detach first so that listeners begin in the detached state. The check that
        ' follows raises UsbAttached only if HidAttachedFlag was still False.
        Raise(UsbDetachedEvent, New Object() {Me, New EventArgs})
        CheckHidDevice()
        CheckBootDevice()
    End Sub

    ''' <summary>
    ''' Watcher must already exist, so StartMonitor has to have run. MainLoop sees ThreadStop at the
    ''' top of its next pass, after finishing any request in progress.
    ''' </summary>
    Public Sub StopMonitor()
        ThreadStop = True
        Watcher.Stop()
    End Sub

    ''' <summary>
    ''' The read itself happens later on MainLoop and is reported through ProgressChanged and
    ''' SettingsLoaded.
    ''' </summary>
    Public Sub ReadEeprom()
        If ReadEepromFlag = False Then
            ReadEepromFlag = True
        End If
    End Sub

    ''' <summary>
    ''' Only stores the pin. MainLoop sends it if it has at least 4 characters, and otherwise drops
    ''' the request.
    ''' </summary>
    Public Sub SetPinCode(pincode As String)
        _PinCode = pincode
        SendPinCodeFlag = True
    End Sub

    ''' <summary>
    ''' Gives the outcome of the last pin send; it is False until a send succeeds and keeps its
    ''' value until the next send.
    ''' </summary>
    Public Function GetPinCodeRequestStatus() As Boolean
        Return _PinCodeRequest
    End Function

    ''' <summary>
    ''' After the toggle, MainLoop reads status in the same pass, so StatusReceived follows.
    ''' </summary>
    Public Sub RelayToggle()
        If RelayToggleFlag = False Then
            RelayToggleFlag = True
        End If
    End Sub

    ''' <summary>
    ''' Every CheckHidDevice call sets this under DeviceLock.
    ''' </summary>
    Private myHiddevice As HidDevice
    Private ReadOnly DeviceLock As New Object
    Private HidAttachedFlag As Boolean
    Private ReadEepromFlag As Boolean
    Private WriteEepromFlag As Boolean
    ''' <summary>
    ''' The image MainLoop writes from: 32768 bytes, one 64-byte slice per page.
    ''' </summary>
    Private WriteEepromBuffer As Byte() = New Byte(32767) {}
    Private WriteFullEepromFlag As Boolean
    Private LoopThread As Threading.Thread
    Private ThreadStop As Boolean
    Private RelayToggleFlag As Boolean
    Private ReadStatusFlag As Boolean
    ''' <summary>
    ''' An Integer used as a flag. MainLoop sets -1, which VB tests as True, and 0, which tests as
    ''' False.
    ''' </summary>
    Private ReadDebugFlag As Integer
    Private SendPinCodeFlag As Boolean
    Private _PinCode As String
    Private _PinCodeRequest As Boolean
    ''' <summary>
    ''' Taken from status byte 60 in ParseData1.
    ''' </summary>
    Private _ThermostatThresold As Integer

    ''' <summary>
    ''' Copies eeprom into the write buffer only when no write is pending, and otherwise drops it.
    ''' An array longer than 32768 bytes makes BlockCopy throw, and a shorter one leaves the old
    ''' tail of the buffer in place. Admin makes MainLoop start at page 0 and mark the header of
    ''' that page.
    ''' </summary>
    Public Sub WriteFullEeprom(eeprom As Byte(), Optional Admin As Boolean = False)
        WriteFullEepromFlag = False
        If WriteEepromFlag = False Then
            BlockCopy(eeprom, 0, WriteEepromBuffer, 0, eeprom.Length)
            WriteFullEepromFlag = Admin
            WriteEepromFlag = True
        End If
    End Sub


    ''' <summary>
    ''' Calls each handler separately. A handler whose target is an ISynchronizeInvoke that needs a
    ''' thread switch, such as a form, is queued with BeginInvoke and not waited for. Any other
    ''' handler runs at once on the calling thread through DynamicInvoke, so its exception comes
    ''' back to the caller wrapped in TargetInvocationException.
    ''' </summary>
    Private Sub Raise(ByVal [event] As [Delegate], ByVal data() As Object)
        ' Nothing means no handler is attached.
        If [event] IsNot Nothing Then
            For Each handler As [Delegate] In [event].GetInvocationList
                Dim syncInvoke As ISynchronizeInvoke = TryCast(handler.Target, ISynchronizeInvoke)
                If (syncInvoke IsNot Nothing) AndAlso syncInvoke.InvokeRequired Then
                    syncInvoke.BeginInvoke(handler, data)
                Else
                    handler.DynamicInvoke(data)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Copies fromIndex to toIndex inclusive. Either index outside the array throws
    ''' IndexOutOfRangeException, and a Nothing array, or fromIndex above toIndex, gives an empty
    ''' array.
    ''' </summary>
    Private Function SubArray(Of T)(ByVal sourceArray() As T, ByVal fromIndex As Integer, ByVal toIndex As Integer) As T()
        Dim returnList As New List(Of T)

        If Not sourceArray Is Nothing Then

            If fromIndex < sourceArray.GetLowerBound(0) Or _
                fromIndex > sourceArray.GetUpperBound(0) Or _
                toIndex < sourceArray.GetLowerBound(0) Or _
                toIndex > sourceArray.GetUpperBound(0) Then
                Throw New IndexOutOfRangeException
            End If

            For i As Integer = fromIndex To toIndex
                returnList.Add(sourceArray(i))
            Next

        End If

        Return returnList.ToArray

    End Function

    Private Sub Watcher_EventArrived(ByVal sender As Object, ByVal e As System.Management.EventArrivedEventArgs) Handles Watcher.EventArrived
        ' Walks the event's properties looking for EventType and ignores all the others.
        Dim props As PropertyDataCollection.PropertyDataEnumerator = e.NewEvent.Properties.GetEnumerator
        Do While props.MoveNext

            Dim prop As System.Management.PropertyData = props.Current
            If prop.Name = "EventType" Then

                ' Only arrival (2) and removal (3) trigger checks; configuration changes and
                ' docking do nothing here.
                Select Case prop.Value
                    Case 1 ' config changed
                    Case 2 ' device arrival
                        CheckHidDevice()
                        CheckBootDevice()
                    Case 3 ' device removal
                        CheckHidDevice()
                    Case 4 ' docking
                End Select
            End If
        Loop
    End Sub

    ''' <summary>
    ''' Turns CRLF into a space so that each message stays on one line.
    ''' </summary>
    Private Sub RaiseDebug(mode As ClassDebug.ErrorLevel, text As String)
        Dim msg As New ClassDebug(mode, text.Replace(vbCrLf, " "))
        Raise(DebugReceivedEvent, New Object() {Me, msg})
    End Sub

    ''' <summary>
    ''' Finds the first device with these vendor and product IDs. On Error Resume Next skips any
    ''' error, leaving myHiddevice as found or Nothing. Attach and detach events fire only when
    ''' HidAttachedFlag changes, so repeated calls raise nothing.
    ''' </summary>
    Private Function CheckHidDevice() As HidSharp.HidDevice
        On Error Resume Next
        ' The watcher's thread and the loop's tasks both call this, so one caller at a time reads
        ' and sets the device and the attach flag. Monitor is used, not SyncLock, so that On Error
        ' Resume Next still goes on line by line and always reaches Exit.
        Threading.Monitor.Enter(DeviceLock)
        ' FirstOrDefault picks one device when several match, and gives Nothing when none does,
        ' which leads into the detach branch.
        myHiddevice = DeviceList.Local.GetHidDevices(vendorID:=&H4D8, productID:=&HF079).FirstOrDefault

        If myHiddevice IsNot Nothing Then
            ' Only the change from detached to attached runs the setup below.
            If HidAttachedFlag = False Then

                ' The loop thread is created once. LoopThread is never cleared, so after
                ' StopMonitor a later attach does not start a new loop.
                If LoopThread Is Nothing Then
                    LoopThread = New Threading.Thread(AddressOf MainLoop)
                    LoopThread.IsBackground = True
                    LoopThread.Name = "MainLoop"
                    LoopThread.Priority = Threading.ThreadPriority.Highest
                    ThreadStop = False
                    LoopThread.Start()
                End If

                _Model = "SMSB-M21T-3G"

                _Manufacturer = myHiddevice.GetManufacturer
                ' Minor divided by 10 is a Double, so a minor of 12 gives 1.2. ToString follows
                ' the current culture, so a comma is replaced to show 1.2 and not 1,2.
                _FirmwareVersion = (myHiddevice.ReleaseNumber.Minor / 10).ToString.Replace(",", ".")
                ' The Major number converts implicitly to a string.
                _HardwareVersion = myHiddevice.ReleaseNumber.Major

                ' Raised once the device's details are set, so that listeners can read them.
                Raise(UsbAttachedEvent, New Object() {Me, New EventArgs})

                ' Handlers that Raise calls directly still read IsConnected as False, since the
                ' flag is set after the event.
                HidAttachedFlag = True
            End If
        Else
            ' Detach fires once per removal because the flag is cleared before the event.
            If HidAttachedFlag = True Then
                HidAttachedFlag = False
                Raise(UsbDetachedEvent, New Object() {Me, New EventArgs})
            End If
        End If

        Threading.Monitor.Exit(DeviceLock)
        Return myHiddevice
    End Function

    ''' <summary>
    ''' Looks for the same vendor ID with a different product ID, with no lock or flag, so each call
    ''' that finds the device raises BootMode. On Error Resume Next turns a failed lookup into
    ''' False.
    ''' </summary>
    Private Function CheckBootDevice() As Boolean
        On Error Resume Next
        Dim myDeviceBoot As HidSharp.HidDevice = DeviceList.Local.GetHidDevices(vendorID:=&H4D8, productID:=&H3C).FirstOrDefault
        If myDeviceBoot IsNot Nothing Then
            Raise(BootModeEvent, New Object() {Me, New EventArgs})
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Sends one command report and waits up to timeout for an input report. Returns False when the
    ''' device is missing or cannot be opened, or no reply comes in time; errors are sent out as
    ''' Verbose debug text. The stream is closed in every case.
    ''' </summary>
    Private Function HidSendCommand(command As UsbCommands, Optional parameters As Byte() = Nothing, Optional timeout As Integer = 2) As Task(Of Boolean)
        Return Task.Factory.StartNew(Function()
                                         Dim device As HidDevice = CheckHidDevice()
                                         Dim stream As HidStream = Nothing
                                         Try
                                             Dim report As HidSharp.Reports.ReportDescriptor = device.GetReportDescriptor()
                                             ' buffer(64) gives 65 bytes: report ID 0 at index 0,
                                             ' the command at 1 and parameters from 2.
                                             Dim buffer(64) As Byte
                                             If device.TryOpen(stream) Then
                                                 RaiseDebug(ClassDebug.ErrorLevel.Detailed, "HidDevice is open!")
                                                 buffer(0) = &H0
                                                 buffer(1) = command
                                                 If parameters IsNot Nothing Then
                                                     For i As Integer = 0 To parameters.Length - 1
                                                         ' Stops when i reaches 63, so at most 63 parameter
                                                         ' bytes fit, at indices 2 to 64, and the rest are
                                                         ' dropped.
                                                         If i = buffer.Length - 2 Then
                                                             Exit For
                                                         End If
                                                         buffer(i + 2) = parameters(i)
                                                     Next
                                                 End If
                                                 RaiseDebug(ClassDebug.ErrorLevel.Detailed, "Writing command: " & Hex(command))
                                                 stream.Write(buffer)
                                                 RaiseDebug(ClassDebug.ErrorLevel.Detailed, "OK!")
                                                 ' The receiver starts only after the write, and the
                                                 ' reply is read back into the same buffer.
                                                 Dim recv As HidSharp.Reports.Input.HidDeviceInputReceiver = report.CreateHidDeviceInputReceiver()
                                                 recv.Start(stream)
                                                 Dim data As HidSharp.Reports.Report = Nothing
                                                 Dim sw As New Stopwatch : sw.Start()
                                                 ' Elapsed.Seconds is the seconds part, not a total,
                                                 ' so with the default timeout of 2 this polls
                                                 ' without pause until 3 whole seconds have passed; a
                                                 ' timeout of 10 means about 11 seconds. A reply
                                                 ' whose byte 1 is 1 gives True, and any other reply
                                                 ' gives False at once.
                                                 Do
                                                     If recv.TryRead(buffer, 0, data) Then
                                                         If buffer(1) = 1 Then
                                                             Return True
                                                         Else
                                                             Return False
                                                         End If
                                                     End If
                                                 Loop Until sw.Elapsed.Seconds > timeout
                                                 sw.Stop()
                                             End If
                                             report = Nothing
                                             buffer = Nothing
                                         Catch ex As Exception
                                             RaiseDebug(ClassDebug.ErrorLevel.Verbose, "Error HidSendCommand : " & ex.Message)
                                         Finally
                                             ' Closing the stream also ends the receiver started on it.
                                             If stream IsNot Nothing Then stream.Close()
                                         End Try
                                         stream = Nothing
                                         Return False
                                     End Function)

    End Function

    ''' <summary>
    ''' Sends command with a 16-bit address, which ByteConversion splits into bytes 2 and 3, then
    ''' waits about 3 seconds for one input report. write_only skips the wait and reports success
    ''' once the write returns. MainLoop uses this for status reads with SYSTAT1.
    ''' </summary>
    Private Function HidReadData(command As UsbCommands, Optional address As Integer = 0, Optional write_only As Boolean = False) As Task(Of HidResult)
        Return Task.Factory.StartNew(Function()
                                         Dim returndata As New HidResult
                                         Dim device As HidDevice = CheckHidDevice()
                                         Try

                                             Dim report As HidSharp.Reports.ReportDescriptor = device.GetReportDescriptor()
                                             Dim stream As HidStream = Nothing
                                             Dim buffer(64) As Byte
                                             ' If the device cannot be opened, the result keeps
                                             ' Status False and Data Nothing; a missing device
                                             ' throws inside Try and ends the same way.
                                             If device.TryOpen(stream) Then
                                                 RaiseDebug(ClassDebug.ErrorLevel.Detailed, "HidDevice is open!")
                                                 buffer(0) = &H0
                                                 buffer(1) = command
                                                 buffer(2) = ByteConversion.HighByte(address)
                                                 buffer(3) = ByteConversion.LowByte(address)
                                                 RaiseDebug(ClassDebug.ErrorLevel.Detailed, "Writing command: " & Hex(command))
                                                 stream.Write(buffer)
                                                 RaiseDebug(ClassDebug.ErrorLevel.Detailed, "OK!")
                                                 ' The stream is closed here because the early return
                                                 ' skips the cleanup below.
                                                 If write_only Then
                                                     stream.Close()
                                                     returndata.Status = True
                                                     Return returndata
                                                 End If
                                                 Dim recv As HidSharp.Reports.Input.HidDeviceInputReceiver = report.CreateHidDeviceInputReceiver()
                                                 recv.Start(stream)
                                                 Dim sw As New Stopwatch : sw.Start()
                                                 RaiseDebug(ClassDebug.ErrorLevel.Detailed, "Reading...")
                                                 Dim data As HidSharp.Reports.Report = Nothing
                                                 Do
                                                     If recv.TryRead(buffer, 0, data) Then
                                                         RaiseDebug(ClassDebug.ErrorLevel.Detailed, "OK!")
                                                         ' Data is the buffer itself, 65 bytes, which is the
                                                         ' length ParseData1 requires.
                                                         returndata.Data = buffer
                                                         returndata.Status = True
                                                         Exit Do
                                                     End If
                                                 Loop Until sw.Elapsed.Seconds > 2
                                                 sw.Stop()
                                                 ' Closes the stream the receiver was started on,
                                                 ' whether or not a reply came.
                                                 recv.Stream.Close()
                                                 recv.Stream.Dispose()

                                                 data = Nothing
                                                 sw = Nothing
                                             End If
                                             report = Nothing
                                             stream = Nothing
                                             buffer = Nothing
                                         Catch ex As Exception
                                             RaiseDebug(ClassDebug.ErrorLevel.Verbose, "Error HidReadData : " & ex.Message)

                                         End Try

                                         device = Nothing
                                         Return returndata
                                     End Function)
    End Function

    ''' <summary>
    ''' Reads one 64-byte page. The byte offset is page times 64, so page 500 asks for offset 32000
    ''' (&amp;H7D00); ByteConversion splits it into bytes 2 and 3. The reply is waited for in the
    ''' same way as in HidReadData.
    ''' </summary>
    Private Function HidReadEeprom(page As Integer) As Task(Of ReadEepromResult)
        Return Task.Factory.StartNew(Function()
                                         Dim returndata As New ReadEepromResult(False, Nothing)
                                         Dim device As HidDevice = CheckHidDevice()
                                         Try
                                             Dim report As HidSharp.Reports.ReportDescriptor = device.GetReportDescriptor()
                                             Dim stream As HidStream = Nothing
                                             Dim buffer(64) As Byte
                                             ' Page 511 gives 32704, the last page of the
                                             ' 32768-byte image.
                                             Dim offs As Integer = page * 64
                                             If device.TryOpen(stream) Then
                                                 RaiseDebug(ClassDebug.ErrorLevel.Detailed, "HidDevice is open!")
                                                 buffer(0) = &H0
                                                 buffer(1) = UsbCommands.READ_EEPROM
                                                 buffer(2) = ByteConversion.HighByte(offs)
                                                 buffer(3) = ByteConversion.LowByte(offs)
                                                 stream.Write(buffer)
                                                 Dim recv As HidSharp.Reports.Input.HidDeviceInputReceiver = report.CreateHidDeviceInputReceiver()
                                                 Dim sw As New Stopwatch
                                                 recv.Start(stream)
                                                 sw.Start()
                                                 Dim data As HidSharp.Reports.Report = Nothing
                                                 Do
                                                     If recv.TryRead(buffer, 0, data) Then
                                                         RaiseDebug(ClassDebug.ErrorLevel.Detailed, "OK!")
                                                         Dim temp(63) As Byte
                                                         ' Skips byte 0, the report ID, and takes bytes 1 to
                                                         ' 64 as the page.
                                                         BlockCopy(buffer, 1, temp, 0, 64)
                                                         returndata.EepromPageData = temp
                                                         returndata.Success = True
                                                         Exit Do
                                                     End If
                                                 Loop Until sw.Elapsed.Seconds > 2
                                                 sw.Stop()
                                                 recv.Stream.Close()
                                                 recv.Stream.Dispose()
                                                 data = Nothing
                                                 sw = Nothing
                                             End If
                                             report = Nothing
                                             stream = Nothing
                                             buffer = Nothing
                                         Catch ex As Exception
                                             RaiseDebug(ClassDebug.ErrorLevel.Verbose, "Error HidReadData : " & ex.Message)

                                         End Try

                                         device = Nothing
                                         Return returndata
                                     End Function)

    End Function

    ''' <summary>
    ''' Writes a page as two reports: a header with WRITE_EEPROM and the offset, then datatowrite as
    ''' given. True only means both writes were issued; no reply is read. A missing device or a
    ''' failed write gives False and Verbose debug text, and the stream is closed in every case.
    ''' </summary>
    Private Function HidWriteEeprom(page As Integer, datatowrite As Byte()) As Task(Of Boolean)
        Return Task.Factory.StartNew(Function()
                                         Dim returndata As Boolean
                                         Dim offs As Integer = page * 64
                                         Dim device As HidDevice = CheckHidDevice()
                                         Dim stream As HidStream = Nothing
                                         Try
                                             Dim report As HidSharp.Reports.ReportDescriptor = device.GetReportDescriptor()
                                             Dim buffer(64) As Byte
                                             If device.TryOpen(stream) Then
                                                 RaiseDebug(ClassDebug.ErrorLevel.Detailed, "HidDevice is open!")
                                                 buffer(0) = &H0
                                                 buffer(1) = UsbCommands.WRITE_EEPROM
                                                 buffer(2) = ByteConversion.HighByte(offs)
                                                 buffer(3) = ByteConversion.LowByte(offs)
                                                 ' Byte 4 marks the header of page 0, and only during
                                                 ' a write that WriteFullEeprom requested with Admin
                                                 ' True.
                                                 If offs = 0 Then
                                                     If WriteFullEepromFlag = True Then
                                                         buffer(4) = 1
                                                     End If
                                                 End If
                                                 stream.Write(buffer)
                                                 RaiseDebug(ClassDebug.ErrorLevel.Detailed, "OK!")
                                                 ' datatowrite goes out as a report of its own.
                                                 ' MainLoop passes 65 bytes, with report ID 0 at
                                                 ' index 0 and the page in 1 to 64.
                                                 stream.Write(datatowrite)
                                                 returndata = True
                                             Else
                                                 returndata = False
                                             End If
                                         Catch ex As Exception
                                             RaiseDebug(ClassDebug.ErrorLevel.Verbose, "Error HidWriteEeprom : " & ex.Message)
                                         Finally
                                             If stream IsNot Nothing Then stream.Close()
                                         End Try
                                         Return returndata
                                     End Function)
    End Function

    ''' <summary>
    ''' When set, the pin dialog is centred on this form; otherwise the dialog opens at its default
    ''' place.
    ''' </summary>
    Public Property MainFormDialog As Form

    ''' <summary>
    ''' Unpacks a SYSTAT1 reply of exactly 65 bytes, where index 0 is the report ID. Anything else
    ''' is ignored and the properties keep their last values, as does any number that fails to
    ''' parse.
    ''' </summary>
    Private Sub ParseData1(buf As Byte())
        If buf Is Nothing Then Exit Sub
        If buf.Length <> 65 Then Exit Sub

        '1  ==> REL     R
        '2  ==> IN      R
        '3-5   TEMP     R
        '6  ==> VMAIN   R
        '7  ==> SIM STATUS

        _RelayStatus = buf(1)
        _InputStatus = buf(2)

        Dim tmp As Single = 0
        ' buf(3) is used as a character, while buf(4) and buf(5) are joined as decimal text. For
        ' example, 45, 12 and 5 build "-12.5", read as -12.5 whatever the culture's decimal mark.
        If Single.TryParse(Chr(buf(3)) & buf(4) & "." & buf(5), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, tmp) Then
            _Temperature = tmp
        End If

        ' buf(6) is in tenths: 123 builds "123.0" and gives a Voltage of 12.3.
        Dim tmp2 As Single = 0
        If Single.TryParse(buf(6) & ".0", Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, tmp2) Then
            _Voltage = tmp2 / 10
        End If

        _SimStatus = buf(7)

        'Input Stringa dal buffer       
        Dim tempBytes As Byte() = New Byte(15) {}
        ' IMEI, IMSI and SMSC are 15 bytes each, at 8 to 22, 23 to 37 and 38 to 52. The 16th byte
        ' of tempBytes stays zero and is dropped as non-printable, and each copy overwrites all 15
        ' bytes of the reused buffer.
        BlockCopy(buf, 8, tempBytes, 0, 15)

        _Imei = BytestoString(tempBytes)

        BlockCopy(buf, 23, tempBytes, 0, 15)
        _Imsi = BytestoString(tempBytes)

        BlockCopy(buf, 38, tempBytes, 0, 15)
        _Smsc = BytestoString(tempBytes)

        _SignalStrength = buf(53)
        _SignalQuality = buf(54)
        _SignalRadioMode = buf(55)

        ' The operator code is bytes 56 to 58 with the fourth byte left zero; on a little-endian
        ' machine 1, 2, 0 gives 513.
        Dim TempInt32Bytes(3) As Byte
        TempInt32Bytes(0) = buf(56)
        TempInt32Bytes(1) = buf(57)
        TempInt32Bytes(2) = buf(58)

        _OperatorCode = BitConverter.ToInt32(TempInt32Bytes, 0)

        _ThermostatThresold = buf(60)

        Dim cTmp As Single = 0
        ' buf(61) is the whole part and buf(62) the fraction digits as text: 5 and 50 give "5.50",
        ' so Credit is 5.5.
        If Single.TryParse(buf(61) & "." & buf(62), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, cTmp) Then
            _Credit = cTmp
        End If

        _PinPukAttemps = buf(63)

        ' SIM status 4 shows the pin dialog right here on the loop's thread, and the loop waits
        ' until it closes. OK stores the pin through SetPinCode, so MainLoop sends it further down
        ' the same pass.
        If _SimStatus = 4 Then
            ' Creating the dialog installs a Windows Forms context on this thread and Mono leaves it
            ' there, so the loop's next Await would resume on another thread; it is set back below.
            Dim loopContext As SynchronizationContext = SynchronizationContext.Current
            Using frmPincode = New DialogPinCode
                frmPincode.Localization = DialogPinCode.Languages.English
                frmPincode.PinAttempts = _PinPukAttemps
                If MainFormDialog IsNot Nothing Then
                    frmPincode.StartPosition = FormStartPosition.Manual
                    ' Centres the dialog on the main form: a form at X 100 and 800 wide, with a
                    ' dialog 300 wide, gives x = 100 + 250 = 350.
                    Dim x As Integer = MainFormDialog.Location.X + (MainFormDialog.Width - frmPincode.Width) / 2
                    Dim y As Integer = MainFormDialog.Location.Y + (MainFormDialog.Height - frmPincode.Height) / 2
                    frmPincode.Location = New Point(x, y)
                End If
                If frmPincode.ShowDialog() = DialogResult.OK Then
                    SetPinCode(frmPincode.PinCode)
                End If
            End Using
            SynchronizationContext.SetSynchronizationContext(loopContext)
        End If
    End Sub

    ''' <summary>
    ''' The same filter as RingUser's: printable ASCII only, with length as the last index,
    ''' inclusive.
    ''' </summary>
    Private Function BytestoString(Array() As Byte, Optional offset As Integer = 0, Optional length As Integer = -1) As String
        Dim tempstring As String = ""

        If Array Is Nothing Then
            Return tempstring
        End If

        If Array.Length = 0 Then
            Return tempstring
        End If

        If length = -1 Then
            length = Array.Length - 1
        Else
            If length > Array.Length - 1 Then
                length = Array.Length - 1
            End If
        End If

        Dim ch As Byte
        For i As Integer = offset To length
            ch = Array(i)

            If ch >= 32 And ch <= 126 Then
                tempstring &= Chr(ch)
            End If
        Next

        Return tempstring
    End Function

    ''' <summary>
    ''' Writes 64 zero bytes to page 500 and blocks the caller until the task ends; True only says
    ''' both reports were sent.
    ''' </summary>
    Public Function ResetPinCode() As Boolean
        Dim buf(63) As Byte
        Return HidWriteEeprom(500, buf).Result
    End Function

    ''' <summary>
    ''' Set on attach in CheckHidDevice.
    ''' </summary>
    Private _Model As String = ""
    Public ReadOnly Property Model As String
        Get
            Return _Model
        End Get
    End Property

    ''' <summary>
    ''' Set on attach from the release number, for example 1.2.
    ''' </summary>
    Private _FirmwareVersion As String = ""
    Public ReadOnly Property FirmwareVersion As String
        Get
            Return _FirmwareVersion
        End Get
    End Property

    ''' <summary>
    ''' Status byte 1, as sent.
    ''' </summary>
    Private _RelayStatus As Integer = 0
    Public ReadOnly Property RelayStatus As Integer
        Get
            Return _RelayStatus
        End Get
    End Property

    Private _InputStatus As Integer = 0
    Public ReadOnly Property InputStatus As Integer
        Get
            Return _InputStatus
        End Get
    End Property

    ''' <summary>
    ''' Built in ParseData1 from status bytes 3 to 5.
    ''' </summary>
    Private _Temperature As Single = 0
    Public ReadOnly Property Temperature As Single
        Get
            Return _Temperature
        End Get
    End Property

    Private _Voltage As Single = 0
    Public ReadOnly Property Voltage As Single
        Get
            Return _Voltage
        End Get
    End Property

    ''' <summary>
    ''' A value of 4 makes ParseData1 ask for the pin.
    ''' </summary>
    Private _SimStatus As Integer = 0
    Public ReadOnly Property SimStatus As Integer
        Get
            Return _SimStatus
        End Get
    End Property

    Private _Manufacturer As String = ""
    Public ReadOnly Property Manufacturer As String
        Get
            Return _Manufacturer
        End Get
    End Property

    ''' <summary>
    ''' The release number's Major, set on attach.
    ''' </summary>
    Private _HardwareVersion As String = ""
    Public ReadOnly Property HardwareVersion As String
        Get
            Return _HardwareVersion
        End Get
    End Property

    Private _Imei As String = ""
    Public ReadOnly Property Imei As String
        Get
            Return _Imei
        End Get
    End Property

    Private _Imsi As String = ""
    Public ReadOnly Property Imsi As String
        Get
            Return _Imsi
        End Get
    End Property

    Private _Smsc As String = ""
    Public ReadOnly Property Smsc As String
        Get
            Return _Smsc
        End Get
    End Property

    Private _SignalStrength As Integer = 0
    Public ReadOnly Property SignalStrength As Integer
        Get
            Return _SignalStrength
        End Get
    End Property

    Private _SignalQuality As Integer = 0
    Public ReadOnly Property SignalQuality As Integer
        Get
            Return _SignalQuality
        End Get
    End Property

    Private _SignalRadioMode As Integer = 0
    Public ReadOnly Property SignalRadioMode As Integer
        Get
            Return _SignalRadioMode
        End Get
    End Property

    ''' <summary>
    ''' Built from status bytes 56 to 58.
    ''' </summary>
    Private _OperatorCode As Integer
    Public ReadOnly Property OperatorCode As Integer
        Get
            Return _OperatorCode
        End Get
    End Property

    Private _Credit As Single = 0
    Public ReadOnly Property Credit As Single
        Get
            Return _Credit
        End Get
    End Property

    ''' <summary>
    ''' Follows HidAttachedFlag, which only CheckHidDevice changes.
    ''' </summary>
    Public ReadOnly Property IsConnected As Boolean
        Get
            Return HidAttachedFlag
        End Get
    End Property

    Public ReadOnly Property ThermostatThresold As Integer
        Get
            Return _ThermostatThresold
        End Get
    End Property

    ''' <summary>
    ''' Status byte 63, which is also shown in the pin dialog.
    ''' </summary>
    Private _PinPukAttemps As Integer = 0

    Public ReadOnly Property PinPukAttemps As Integer
        Get
            Return _PinPukAttemps
        End Get
    End Property

    ''' <summary>
    ''' Reads page 0 and shows its bytes in hex in a message box. As an Async Sub it cannot be
    ''' awaited, and a failed read shows nothing.
    ''' </summary>
    Public Async Sub LeggiImeiPin()
        Dim result As ReadEepromResult = Await HidReadEeprom(0)
        If result.Success Then
            MsgBox(BitConverter.ToString(result.EepromPageData))
        End If
    End Sub

    ''' <summary>
    ''' Sends nothing and returns False when no device is attached; otherwise the device's reply
    ''' byte decides the result.
    ''' </summary>
    Public Async Function BootloaderMode() As Task(Of Boolean)
        Dim tmpflag As Boolean = False
        If IsConnected Then
            tmpflag = Await HidSendCommand(UsbCommands.BOOT_MODE)
        End If

        Return tmpflag
    End Function

    ''' <summary>
    ''' Does the same write as ResetPinCode, but the caller cannot await it and gets no result.
    ''' </summary>
    Public Async Sub CancellaImeiPin()
        Dim tmpbuf(63) As Byte
        Await HidWriteEeprom(500, tmpbuf)
    End Sub

    ''' <summary>
    ''' The threshold goes into report byte 2, the first parameter; the zero bytes after it are cut
    ''' to 63 by HidSendCommand.
    ''' </summary>
    Public Async Function SetAutomaticThreshold(thresold As Byte) As Task(Of Boolean)
        Dim tmpbuf(63) As Byte
        tmpbuf(0) = thresold
        Return Await HidSendCommand(UsbCommands.SETAUTOTH, tmpbuf)
    End Function

    ''' <summary>
    ''' The high and low bytes, as ByteConversion splits them, go into report bytes 2 and 3.
    ''' </summary>
    Public Async Function SetTemperatureCalibration(calibration_value As Int16) As Task(Of Boolean)
        Dim tmpbuf(63) As Byte
        tmpbuf(0) = ByteConversion.HighByte(calibration_value)
        tmpbuf(1) = ByteConversion.LowByte(calibration_value)
        Return Await HidSendCommand(UsbCommands.SETCALIB, tmpbuf)
    End Function

    ''' <summary>
    ''' Runs as an Async Sub on the thread started in CheckHidDevice. That thread has no
    ''' synchronization context, so after the first Await the loop continues on thread-pool threads,
    ''' and the name and priority set on the thread no longer apply. Public methods only set flags,
    ''' and this loop serves them only while HidAttachedFlag is True. A flag set while detached
    ''' stays pending until the device is seen again.
    ''' </summary>
    Private Async Sub MainLoop()
        RaiseDebug(ClassDebug.ErrorLevel.Detailed, "MainLoop Thread Started!")

        ' These checks run before the loop so that the flag and BootMode reflect the device at
        ' start.
        CheckHidDevice()
        Dim counter As Integer = 0
        Dim dbcounter As Integer = 0
        CheckHidDevice()
        CheckBootDevice()
        Do Until ThreadStop
            ' Each pass serves requests in a fixed order: relay, status, full read, write, debug
            ' pages, pin.
            If HidAttachedFlag Then

                If RelayToggleFlag Then
                    Await HidSendCommand(UsbCommands.REL_TOGGLE)
                    ' Asks for a status read in this same pass so that the new relay state is
                    ' reported.
                    ReadStatusFlag = True
                    RelayToggleFlag = False
                End If

                If ReadStatusFlag Then
                    Dim t As Task(Of HidResult) = HidReadData(UsbCommands.SYSTAT1)
                    Dim tmpR As HidResult = Await t
                    ' The task has finished, so it can be disposed. tmpR is disposed only after
                    ' ParseData1 has copied what it needs.
                    t.Dispose()
                    If tmpR.Status Then
                        ParseData1(tmpR.Data)
                        Raise(StatusReceivedEvent, New Object() {Me, New EventArgs})
                        tmpR.Dispose()
                        t.Dispose()
                    End If
                    ' Cleared even when the read failed; the periodic counter asks again later.
                    ReadStatusFlag = False
                End If

                If ReadEepromFlag Then
                    Dim tmpR As ReadEepromResult = Nothing
                    Dim result As New ClassReadData
                    Dim sw As New Stopwatch : sw.Start()
                    Dim timeout As Integer
                    Dim i As Integer = 0
                    While i < 512
                        ' Each page gets up to three attempts: timeout counts failures and the Do
                        ' ends once it passes 2. A page that never answers costs about nine
                        ' seconds, at about three seconds per attempt.
                        timeout = 0
                        Do
                            If HidAttachedFlag = False Then
                                result.Success = False
                                ' The last page read must not stand for this one.
                                tmpR = New ReadEepromResult(False)
                                Exit Do
                            End If
                            tmpR = Await HidReadEeprom(i)
                            If tmpR.Success = False Then
                                timeout += 1
                            Else
                                Exit Do
                            End If
                        Loop Until timeout > 2
                        If tmpR.Success Then
                            result.SetEepromPage(tmpR.EepromPageData, i)
                            ' Reports index i against 511, so the last page gives 511 of 511.
                            Raise(ProgressChangedEvent, New Object() {Me, New ClassProgress(i, 511)})
                            result.Success = True
                        Else
                            result.Success = False
                            RaiseDebug(ClassDebug.ErrorLevel.Normal, "Error reading data on page " & i)
                            ' One failed page stops the read. The pages after it stay zero, and
                            ' SettingsLoaded still fires, with Success False.
                            Exit While
                        End If
                        i += 1
                    End While
                    sw.Stop()
                    result.ElapsedTime = sw.ElapsedMilliseconds
                    sw = Nothing
                    Raise(SettingsLoadedEvent, New Object() {Me, result})
                    ' Cleared after the event, so a ReadEeprom call made during the read has no
                    ' further effect.
                    ReadEepromFlag = False

                End If

                If WriteEepromFlag Then
                    ' Waits 250 ms before starting and 5 ms before each page; Thread.Sleep blocks
                    ' whichever pool thread the loop is running on.
                    Thread.Sleep(250)
                    ' Page 0 is written only in an Admin write. Pages run up to 322 inclusive, so
                    ' buffer slices past page 322 are not sent.
                    Dim startingpoint As Integer = 1
                    If WriteFullEepromFlag = True Then startingpoint = 0
                    Dim buffer(64) As Byte

                    Dim sw As New Stopwatch : sw.Start()
                    For i As Integer = startingpoint To 322
                        If HidAttachedFlag = False Then Exit For
                        Thread.Sleep(5)
                        ' Page i's 64 bytes go to indices 1 to 64, and index 0 stays 0 as the
                        ' report ID.
                        BlockCopy(WriteEepromBuffer, i * 64, buffer, 1, 64)
                        ' A failed page is only logged, and the loop goes on.
                        If Not Await HidWriteEeprom(i, buffer) Then
                            RaiseDebug(ClassDebug.ErrorLevel.Detailed, "ERROR EEPROM WRITING!!! index: " & i)
                        End If
                        Raise(ProgressChangedEvent, New Object() {Me, New ClassProgress(i, 322)})
                    Next
                    sw.Stop()
                    ' APPLY is sent even after failed pages or a detach partway through.
                    Await HidSendCommand(UsbCommands.APPLY)
                    Raise(SettingsWritedEvent, New Object() {Me, New EventArgs})
                    WriteEepromFlag = False
                End If

                If ReadDebugFlag Then
                    Dim tmpR As ReadEepromResult = Nothing
                    Dim result As New ClassReadData
                    Dim sw As New Stopwatch : sw.Start()
                    Dim timeout As Integer
                    ' Reads pages 501 to 510, ten pages with up to three attempts each. Any page
                    ' holding printable text goes out as Normal debug text, and failures are
                    ' silent.
                    Dim i As Integer = 501
                    While i < 511
                        timeout = 0
                        Do
                            If HidAttachedFlag = False Then
                                result.Success = False
                                ' The last page read must not stand for this one.
                                tmpR = New ReadEepromResult(False)
                                Exit Do
                            End If
                            tmpR = Await HidReadEeprom(i)
                            If tmpR.Success = False Then
                                timeout += 1
                            Else
                                Exit Do
                            End If
                        Loop Until timeout > 2
                        If tmpR.Success Then
                            Dim EepromLine As New ClassReadData.EepromPage(tmpR.EepromPageData)
                            If EepromLine.ToAsciiString <> "" Then
                                Raise(DebugReceivedEvent, New Object() {Me, New ClassDebug(ClassDebug.ErrorLevel.Normal, EepromLine.ToAsciiString)})
                            End If
                        End If
                        i += 1
                    End While
                    sw.Stop()
                    result.ElapsedTime = sw.ElapsedMilliseconds
                    sw = Nothing

                    ' Set back to 0, which tests as False.
                    ReadDebugFlag = 0
                End If

                If SendPinCodeFlag Then
                    ' A pin shorter than 4 characters is not sent, but the request is still
                    ' cleared below.
                    If _PinCode IsNot Nothing AndAlso _PinCode.Length >= 4 Then
                        ' Sleeps 2 s before the send and 10 s after it, and the send's own wait
                        ' may last about 11 s with timeout 10, so the loop serves nothing else for
                        ' up to about 23 seconds.
                        Thread.Sleep(2000)
                        ' Encoding.ASCII gives one byte per character, and HidSendCommand takes at
                        ' most 63 of them.
                        Dim t As Boolean = Await HidSendCommand(UsbCommands.SETPINCODE, Encoding.ASCII.GetBytes(_PinCode), 10)
                        Thread.Sleep(10000)
                        If t Then
                            _PinCodeRequest = True
                        Else
                            _PinCodeRequest = False
                        End If
                    End If
                    SendPinCodeFlag = False
                End If
            End If
            ' These counters advance on every pass, attached or not. counter reaches 51 after 51
            ' passes and resets on the 52nd, so a status read is requested every 52 passes, at
            ' least 520 ms given the 10 ms sleep. dbcounter does the same every 177 passes, 1.77 s
            ' or more, for the debug pages.
            If counter > 50 Then
                counter = 0
                ReadStatusFlag = True
            Else
                counter += 1
            End If
            If dbcounter > 175 Then
                dbcounter = 0
                ReadDebugFlag = -1
            Else
                dbcounter += 1
            End If
            ' Each pass ends with 10 ms of sleep, so an idle loop checks the flags at most about
            ' 100 times a second.
            Thread.Sleep(10)
        Loop
        ' Reached only once ThreadStop is set.
        RaiseDebug(ClassDebug.ErrorLevel.Detailed, "MainLoop Thread Aborted")

    End Sub

#Region " IDisposable Support "
    ' Track whether Dispose has been called.
    Private disposedValue As Boolean

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            ' Ends the loop and the device-change watcher, as StopMonitor does.
            ThreadStop = True
            If Watcher IsNot Nothing Then Watcher.Stop()
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        ' No finalizer is declared in this class; this stops one that a derived class might add
        ' from running after Dispose.
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
