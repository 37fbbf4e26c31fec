Imports System.Globalization

''' <summary>
''' Butler as a caller uses it, on the simulated box from stubs/. All run one after another, since
''' they share the one box that the device list shows.
''' </summary>
Public Class ButlerTests
    Implements IDisposable

    ''' <summary>
    ''' Upper bound on every wait in these tests, so a box that never answers fails the wait's
    ''' assertion instead of hanging the run.
    ''' </summary>
    Private Shared ReadOnly Patience As TimeSpan = TimeSpan.FromSeconds(60)
    ''' <summary>
    ''' xUnit builds a new instance of this class for each test, so every test starts with a fresh
    ''' box and a fresh Butler.
    ''' </summary>
    Private ReadOnly Box As New SimulatedBox
    Private ReadOnly B As New Butler

    Public Sub New()
        ' Set before any Butler call, because the device list reads SimulatedBox.Current at each
        ' lookup and so finds only this test's box.
        SimulatedBox.Current = Box
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Stops Butler's monitor loop so it does not keep running into the next test, which puts
        ' its own box into SimulatedBox.Current.
        B.StopMonitor()
    End Sub

    Private Sub Attach()
        ' StartMonitor must have found the box by the time it returns, since IsConnected is
        ' checked at once with no wait.
        B.StartMonitor()
        Assert.True(B.IsConnected)
    End Sub

    ''' <summary>
    ''' Waits for a status report after which condition holds.
    ''' </summary>
    Private Sub WaitForStatus(condition As Func(Of Boolean))
        Dim seen As New ManualResetEventSlim
        ' The condition reads Butler's properties, so it relies on them being updated from a
        ' report before StatusReceived is raised; reports that do not yet show the change are
        ' skipped.
        Dim handler As Butler.StatusReceivedEventHandler = Sub(s, e)
                                                               If condition() Then seen.Set()
                                                           End Sub
        AddHandler B.StatusReceived, handler
        Assert.True(seen.Wait(Patience))
        ' Removing the handler keeps a later wait from also being signalled by this one.
        RemoveHandler B.StatusReceived, handler
    End Sub

    <Fact>
    Public Sub AttachGivesTheDeviceDetails()
        Dim seen As String = Nothing
        ' Added before Attach so the UsbAttached raised while the monitor starts is caught; the
        ' expected text is model, manufacturer, firmware and hardware version joined by spaces.
        AddHandler B.UsbAttached, Sub(s, e) seen = B.Model & " " & B.Manufacturer & " " & B.FirmwareVersion & " " & B.HardwareVersion
        Attach()
        Assert.Equal("SMSB-M21T-3G Simulated box 1.2 2", seen)
    End Sub

    <Fact>
    Public Sub StatusFillsEveryProperty()
        ' Set before Attach so the very first status report already carries these values.
        Box.Relay = 1 : Box.Input = 0 : Box.Temperature = -3.7F : Box.Voltage = 11.8F : Box.SimStatus = 2
        Box.Signal = 17 : Box.Quality = 3 : Box.RadioMode = 3 : Box.OperatorCode = 310260
        Box.Threshold = 24 : Box.Credit = 5.25F : Box.PinAttempts = 2
        Attach()
        ' Function() True accepts the first report, whatever it holds.
        WaitForStatus(Function() True)
        Assert.Equal({1, 0, 2, 17, 3, 3, 310260, 24, 2}, {B.RelayStatus, B.InputStatus, B.SimStatus, B.SignalStrength,
                     B.SignalQuality, B.SignalRadioMode, B.OperatorCode, B.ThermostatThresold, B.PinPukAttemps})
        Assert.Equal({-3.7F, 11.8F, 5.25F}, {B.Temperature, B.Voltage, B.Credit})
        ' None of these three is set above, so they are the box's own default identity strings.
        Assert.Equal({"356938035643809", "222017654321098", "+393359609600"}, {B.Imei, B.Imsi, B.Smsc})
    End Sub

    <Fact>
    Public Sub StatusReadsTheSameUnderACommaCulture()
        ' Kept so the Finally restores it even when an assertion fails; otherwise later tests
        ' would run under the last culture tried.
        Dim before As CultureInfo = CultureInfo.DefaultThreadCurrentCulture
        Try
            ' de-DE has a decimal comma, en-US a thousands comma.
            For Each name As String In {"de-DE", "en-US"}
                ' DefaultThreadCurrentCulture reaches threads that have not set their own culture,
                ' including any thread Butler's monitor starts afterwards, so it must be set
                ' before Attach.
                CultureInfo.DefaultThreadCurrentCulture = New CultureInfo(name)
                Attach()
                WaitForStatus(Function() True)
                ' Under both cultures the box's default readings must come out as 21.5, 12.3 and
                ' 12.5.
                Assert.Equal({21.5F, 12.3F, 12.5F}, {B.Temperature, B.Voltage, B.Credit})
            Next
        Finally
            CultureInfo.DefaultThreadCurrentCulture = before
        End Try
    End Sub

    ''' <summary>
    ''' Reads the box's whole memory and returns what SettingsLoaded brings.
    ''' </summary>
    Private Function ReadAll() As Butler.ClassReadData
        Dim loaded As Butler.ClassReadData = Nothing
        Dim done As New ManualResetEventSlim
        ' Added before Attach and ReadEeprom so the SettingsLoaded that ends the read is not
        ' missed; the handler keeps the ClassReadData it brings.
        AddHandler B.SettingsLoaded, Sub(s, e)
                                         loaded = e
                                         done.Set()
                                     End Sub
        Attach()
        ' The read's result comes only through SettingsLoaded, so the wait below is what waits for
        ' it to end.
        B.ReadEeprom()
        Assert.True(done.Wait(Patience))
        Return loaded
    End Function

    <Fact>
    Public Sub ReadEepromLoadsEveryPage()
        ' Since 253 is not a multiple of the 64-byte page, consecutive pages hold different bytes
        ' and a page stored in the wrong place fails the comparison.
        For i As Integer = 0 To Box.Memory.Length - 1
            Box.Memory(i) = CByte(i Mod 253)
        Next
        Dim last As Integer = -1
        ' The last progress value expected is 511, the index of the last of the 512 pages.
        AddHandler B.ProgressChanged, Sub(s, e) last = e.ProgressValue
        Dim loaded As Butler.ClassReadData = ReadAll()
        Assert.True(loaded.Success)
        Assert.Equal(511, last)
        Assert.Equal(Box.Memory, loaded.ToByteArray)
    End Sub

    <Fact>
    Public Sub UnpluggingDuringAReadFailsIt()
        AddHandler B.ProgressChanged, Sub(s, e)
                                          ' Unplugs from inside the progress handler once progress
                                          ' reaches 100, so the box goes away mid-read;
                                          ' SettingsLoaded must still come, with Success False.
                                          If e.ProgressValue = 100 Then Box.Unplug()
                                      End Sub
        Assert.False(ReadAll().Success)
    End Sub

    Private Function WriteFull(admin As Boolean) As Byte()
        ' Each byte is 1 + i Mod 250, never zero, so a page the write skips stays zero on the box
        ' and cannot be mistaken for written data.
        Dim data(32767) As Byte
        For i As Integer = 0 To data.Length - 1
            data(i) = CByte(1 + i Mod 250)
        Next
        Dim done As New ManualResetEventSlim
        AddHandler B.SettingsWrited, Sub(s, e) done.Set()
        Attach()
        B.WriteFullEeprom(data, admin)
        Assert.True(done.Wait(Patience))
        ' Waits until every stream Butler opened is closed, so the memory checks below run after
        ' the write has fully ended.
        Assert.True(SpinWait.SpinUntil(Function() Box.OpenStreams = 0, Patience))
        ' Pages 1 to 322 (bytes 64 up to 64 + 322 * 64) must hold the data; page 0 depends on
        ' admin and is checked by each caller.
        Assert.Equal(data.Skip(64).Take(322 * 64), Box.Memory.Skip(64).Take(322 * 64))
        ' From page 323 on the memory stays zero, so the write reaches no further.
        Assert.All(Box.Memory.Skip(323 * 64), Sub(v) Assert.Equal(0, v))
        Return data
    End Function

    <Fact>
    Public Sub WriteFullEepromKeepsPage0()
        WriteFull(False)
        ' Without admin, page 0 is left as it was, all zero.
        Assert.All(Box.Memory.Take(64), Sub(v) Assert.Equal(0, v))
    End Sub

    <Fact>
    Public Sub WriteFullEepromAsAdminWritesPage0()
        Dim data As Byte() = WriteFull(True)
        ' With admin, page 0 gets the first 64 bytes of the data.
        Assert.Equal(data.Take(64), Box.Memory.Take(64))
    End Sub

    <Fact>
    Public Sub RelayToggleFlipsTheRelay()
        Attach()
        B.RelayToggle()
        ' Waits for a report showing the relay on, then checks the box itself and that no stream
        ' was left open.
        WaitForStatus(Function() B.RelayStatus = 1)
        Assert.Equal(1, Box.Relay)
        Assert.True(SpinWait.SpinUntil(Function() Box.OpenStreams = 0, Patience))
    End Sub

    <Fact>
    Public Sub SetAutomaticThresholdReachesTheBox()
        Attach()
        ' Result blocks until the task ends; True means the box took the threshold, which the next
        ' report then shows.
        Assert.True(B.SetAutomaticThreshold(25).Result)
        WaitForStatus(Function() B.ThermostatThresold = 25)
        Box.Unplug()
        ' Once unplugged, the same call ends with False.
        Assert.False(B.SetAutomaticThreshold(30).Result)
    End Sub

    <Fact>
    Public Sub SetTemperatureCalibrationCorrectsTheTemperature()
        Attach()
        Assert.True(B.SetTemperatureCalibration(-12).Result)
        ' The correction reaches the box as a Short in tenths of a degree.
        Assert.Equal(-12S, Box.Calibration)
        ' The box's default reading of 21.5 with -12 tenths applied gives 20.3.
        WaitForStatus(Function() B.Temperature = 20.3F)
    End Sub

    <Fact>
    Public Sub SetPinCodeReportsWhatTheSimSays()
        Box.SimStatus = 2
        Attach()
        B.SetPinCode("1234")
        ' GetPinCodeRequestStatus turns True after the right PIN and the box's SimStatus becomes
        ' 3; the wrong PIN that follows turns it False and leaves the box's PinAttempts at 2.
        Assert.True(SpinWait.SpinUntil(Function() B.GetPinCodeRequestStatus(), Patience))
        Assert.Equal(3, Box.SimStatus)
        B.SetPinCode("0000")
        Assert.True(SpinWait.SpinUntil(Function() Not B.GetPinCodeRequestStatus(), Patience))
        Assert.Equal(2, Box.PinAttempts)
    End Sub

    <Fact>
    Public Sub PinRequestAsksForThePinAndSendsIt()
        Box.SimStatus = 4
        Attach()
        Dim dialog As MivaTec.DialogPinCode = Nothing
        ' Butler opens the dialog by itself, so it is found by polling Application.OpenForms.
        Assert.True(SpinWait.SpinUntil(Function()
                                           dialog = Application.OpenForms.OfType(Of MivaTec.DialogPinCode).FirstOrDefault
                                           Return dialog IsNot Nothing
                                       End Function, Patience))
        ' Invoke runs the block on the dialog's UI thread, where its controls may be touched; the
        ' attempts label must show 3.
        dialog.Invoke(Sub()
                          Assert.Equal("3", dialog.Controls("LabelAttempts").Text)
                          dialog.Controls("TextBoxPin").Text = "1234"
                          dialog.AcceptButton.PerformClick()
                      End Sub)
        ' First the box must have the PIN, then Butler must report the request as accepted.
        Assert.True(SpinWait.SpinUntil(Function() Box.SimStatus = 3, Patience))
        Assert.True(SpinWait.SpinUntil(Function() B.GetPinCodeRequestStatus(), Patience))
    End Sub

    <Fact>
    Public Sub DebugTextReachesDebugReceived()
        ' Puts 15 ASCII bytes at page 501 (offset 501 * 64 = 32064); only a Normal-level
        ' DebugReceived with exactly that text counts.
        Encoding.ASCII.GetBytes("Relay on by SMS", 0, 15, Box.Memory, 501 * 64)
        Dim seen As New ManualResetEventSlim
        AddHandler B.DebugReceived, Sub(s, e)
                                        If e.DebugString = "Relay on by SMS" AndAlso e.DebugErrorMode = Butler.ClassDebug.ErrorLevel.Normal Then seen.Set()
                                    End Sub
        Attach()
        Assert.True(seen.Wait(Patience))
    End Sub

    <Fact>
    Public Sub ResetPinCodeClearsPage500()
        ' Fills pages 500 and 501 (bytes 32000 to 32127) with 7; only page 500 may be cleared,
        ' which byte 32064, the first of page 501, shows.
        For i As Integer = 32000 To 32127
            Box.Memory(i) = 7
        Next
        Attach()
        Assert.True(B.ResetPinCode())
        Assert.All(Box.Memory.Skip(32000).Take(64), Sub(v) Assert.Equal(0, v))
        Assert.Equal(7, Box.Memory(32064))
        Box.Unplug()
        ' With the box gone, ResetPinCode returns False.
        Assert.False(B.ResetPinCode())
    End Sub

    <Fact>
    Public Sub BootloaderModeLeadsToBootMode()
        Dim boot As New ManualResetEventSlim
        AddHandler B.BootMode, Sub(s, e) boot.Set()
        Attach()
        Assert.True(B.BootloaderMode().Result)
        Assert.True(boot.Wait(Patience))
        ' After switching to boot mode Butler counts itself as disconnected.
        Assert.False(B.IsConnected)
    End Sub

    <Fact>
    Public Sub UnpluggingRaisesUsbDetached()
        Dim detached As New ManualResetEventSlim
        Attach()
        ' Added after Attach, so only the detach that Unplug causes is counted.
        AddHandler B.UsbDetached, Sub(s, e) detached.Set()
        Box.Unplug()
        Assert.True(detached.Wait(Patience))
        Assert.False(B.IsConnected)
    End Sub

    <Fact>
    Public Sub StopMonitorEndsTheLoop()
        Dim ended As New ManualResetEventSlim
        AddHandler B.DebugReceived, Sub(s, e)
                                        ' The end of the monitor loop shows up as a debug message
                                        ' with this text.
                                        If e.DebugString = "MainLoop Thread Aborted" Then ended.Set()
                                    End Sub
        Attach()
        ' Dispose calls StopMonitor once more after this test.
        B.StopMonitor()
        Assert.True(ended.Wait(Patience))
    End Sub
End Class
