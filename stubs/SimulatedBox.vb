' Stand-in for the USB relay and thermostat box itself (VID &H4D8, PID &HF079), found through the
' HidSharp stand-in in this folder. It answers each output report from its own state, in the
' layout in which Butler reads the reply, and its plugging and unplugging raise the
' System.Management stand-in's device-change events. Tests and the example set its state and plug
' or unplug it through the public members below.
Imports System.Management
Imports System.Text
Imports System.Threading

Namespace UsbStandIns

    Public Class SimulatedBox
        Public Const VendorID As Integer = &H4D8
        Public Const NormalProductID As Integer = &HF079
        Public Const BootProductID As Integer = &H3C

        ''' <summary>
        ''' The box that DeviceList.Local lists. It starts plugged in; a test may put a new box here.
        ''' </summary>
        Public Shared Property Current As New SimulatedBox

        Public Property Manufacturer As String = "Simulated box"
        ''' <summary>
        ''' Major is the hardware version and Minor the firmware version in tenths: 2.12 is hardware
        ''' 2 with firmware 1.2.
        ''' </summary>
        Public Property ReleaseNumber As New Version(2, 12)
        Public Property Relay As Integer
        Public Property Input As Integer = 1
        ''' <summary>
        ''' What the sensor measures; the box reports it plus Calibration tenths of a degree.
        ''' </summary>
        Public Property Temperature As Single = 21.5F
        Public Property Calibration As Short
        Public Property Voltage As Single = 12.3F
        ''' <summary>
        ''' 1 not inserted, 2 busy, 3 ready, 4 PIN requested, 5 PUK requested, 6 slot broken.
        ''' </summary>
        Public Property SimStatus As Integer = 3
        Public Property Imei As String = "356938035643809"
        Public Property Imsi As String = "222017654321098"
        Public Property Smsc As String = "+393359609600"
        Public Property Signal As Integer = 20
        Public Property Quality As Integer = 0
        Public Property RadioMode As Integer = 2
        Public Property OperatorCode As Integer = 22201
        Public Property Threshold As Byte
        Public Property Credit As Single = 12.5F
        Public Property PinCode As String = "1234"
        Public Property PinAttempts As Integer = 3
        ''' <summary>
        ''' The 32 KB settings memory, 512 pages of 64 bytes; pages 501 to 510 hold debug text.
        ''' </summary>
        Public ReadOnly Property Memory As Byte() = New Byte(32767) {}

        ''' <summary>
        ''' HID streams opened on the box and not yet closed, as the system counts their handles.
        ''' </summary>
        Public ReadOnly Property OpenStreams As Integer
            Get
                Return OpenStreamCount
            End Get
        End Property
        Friend OpenStreamCount As Integer

        Private _IsPlugged As Boolean = True
        Public ReadOnly Property IsPlugged As Boolean
            Get
                Return _IsPlugged
            End Get
        End Property

        Private _IsBootDevice As Boolean
        Public ReadOnly Property ProductID As Integer
            Get
                Return If(_IsBootDevice, BootProductID, NormalProductID)
            End Get
        End Property

        Public Sub Plug()
            _IsPlugged = True
            ManagementEventWatcher.RaiseDeviceChange(2)
        End Sub

        Public Sub Unplug()
            _IsPlugged = False
            ManagementEventWatcher.RaiseDeviceChange(3)
        End Sub

        ''' <summary>
        ''' Takes one output report, report ID at 0 and command at 1, and returns the 65-byte input
        ''' report that answers it, or Nothing when the command gets no answer. writeHeader keeps,
        ''' for the stream that wrote it, a WRITE_EEPROM header until its page comes.
        ''' </summary>
        Friend Function HandleReport(report As Byte(), ByRef writeHeader As Byte()) As Byte()
            Dim buf(64) As Byte
            Array.Copy(report, buf, Math.Min(report.Length, 65))
            Dim reply(64) As Byte
            Dim offset As Integer = (CInt(buf(2)) << 8) Or buf(3)
            SyncLock Me
                If writeHeader IsNot Nothing Then
                    ' The report after the header carries the page in bytes 1 to 64; page 0 is
                    ' written only when byte 4 of the header is 1.
                    offset = (CInt(writeHeader(2)) << 8) Or writeHeader(3)
                    If offset > 0 OrElse writeHeader(4) = 1 Then Array.Copy(buf, 1, Memory, offset, 64)
                    writeHeader = Nothing
                    Return Nothing
                End If
                Select Case buf(1)
                    Case &H9 ' SYSTAT1
                        Return StatusReport()
                    Case 4 ' READ_EEPROM
                        Array.Copy(Memory, offset, reply, 1, 64)
                        Return reply
                    Case 5 ' WRITE_EEPROM
                        writeHeader = buf
                        Return Nothing
                    Case 7 ' APPLY
                    Case 14 ' REL_TOGGLE
                        Relay = If(Relay = 0, 1, 0)
                    Case 27 ' SETAUTOTH
                        Threshold = buf(2)
                    Case 28 ' SETCALIB
                        Calibration += BitConverter.ToInt16(New Byte() {buf(3), buf(2)}, 0)
                    Case 26 ' SETPINCODE
                        Dim length As Integer = Array.IndexOf(buf, CByte(0), 2) - 2
                        If length < 0 Then length = 63
                        If Encoding.ASCII.GetString(buf, 2, length) <> PinCode Then
                            PinAttempts = Math.Max(PinAttempts - 1, 0)
                            Return reply
                        End If
                        SimStatus = 3
                    Case &H11 ' BOOT_MODE: it acknowledges, then leaves and comes back as the boot device.
                        Task.Run(Sub()
                                     Thread.Sleep(100)
                                     Unplug()
                                     _IsBootDevice = True
                                     Plug()
                                 End Sub)
                    Case Else
                        Return reply
                End Select
            End SyncLock
            reply(1) = 1
            Return reply
        End Function

        ''' <summary>
        ''' The SYSTAT1 reply: relay at 1, input at 2, the temperature as sign character, whole
        ''' degrees and tenths at 3 to 5, voltage in tenths at 6, SIM status at 7, IMEI at 8 to 22,
        ''' IMSI at 23 to 37, SMSC at 38 to 52, signal, quality and radio mode at 53 to 55, the
        ''' operator code as three little-endian bytes at 56 to 58, the threshold at 60, the credit
        ''' as whole units and hundredths at 61 and 62 and the PIN attempts at 63.
        ''' </summary>
        Private Function StatusReport() As Byte()
            Dim reply(64) As Byte
            reply(1) = CByte(Relay)
            reply(2) = CByte(Input)
            Dim tenths As Integer = CInt(Math.Round((Temperature + Calibration / 10.0F) * 10))
            reply(3) = CByte(AscW(If(tenths < 0, "-"c, "+"c)))
            reply(4) = CByte(Math.Abs(tenths) \ 10)
            reply(5) = CByte(Math.Abs(tenths) Mod 10)
            reply(6) = CByte(Math.Round(Voltage * 10))
            reply(7) = CByte(SimStatus)
            Encoding.ASCII.GetBytes(Imei, 0, Math.Min(Imei.Length, 15), reply, 8)
            Encoding.ASCII.GetBytes(Imsi, 0, Math.Min(Imsi.Length, 15), reply, 23)
            Encoding.ASCII.GetBytes(Smsc, 0, Math.Min(Smsc.Length, 15), reply, 38)
            reply(53) = CByte(Signal)
            reply(54) = CByte(Quality)
            reply(55) = CByte(RadioMode)
            Array.Copy(BitConverter.GetBytes(OperatorCode), 0, reply, 56, 3)
            reply(60) = Threshold
            Dim cents As Integer = CInt(Math.Round(Credit * 100))
            reply(61) = CByte(cents \ 100)
            reply(62) = CByte(cents Mod 100)
            reply(63) = CByte(PinAttempts)
            Return reply
        End Function
    End Class
End Namespace
