''' <summary>
''' Joins the three parts as the full program would: a Butler talks to the box, a PannelloStato shows
''' what it reports and sends the user's commands back, and a Skin colours the window.
''' </summary>
Public Class MainForm
    Inherits Form

    ''' <summary>
    ''' Supplies the window title, icon and colours that the constructor applies.
    ''' </summary>
    Private ReadOnly Brand As New Skin With {.SetSkin = Skin.Skins.Evdenia}
    ''' <summary>
    ''' WithEvents so the Handles clauses below receive the panel's command events.
    ''' </summary>
    Private WithEvents StatusPanel As New PannelloStato With {.Dock = DockStyle.Fill}
    Private ReadOnly EventsPanel As New PannelloEvento With {.Dock = DockStyle.Fill}
    ''' <summary>
    ''' WithEvents so Butler's attach, status, detach and debug events reach the handlers below.
    ''' </summary>
    Private WithEvents Device As New Butler

    Public Sub New()
        Text = Brand.ProductName & " - " & Brand.CompanyName
        Icon = Brand.LogoIco
        BackColor = Brand.BackColor
        ClientSize = New Size(820, 640)
        StatusPanel.TitleBackcolor = Brand.ButtonBackColor
        StatusPanel.TitleForecolor = Brand.TitleForecolor
        EventsPanel.TitleBackcolor = Brand.ButtonBackColor
        EventsPanel.TitleForecolor = Brand.TitleForecolor
        Dim tabs As New TabControl With {.Dock = DockStyle.Fill}
        tabs.TabPages.Add("Status")
        tabs.TabPages.Add("Events")
        tabs.TabPages(0).Controls.Add(StatusPanel)
        tabs.TabPages(1).Controls.Add(EventsPanel)
        Controls.Add(tabs)
        ' Given to Butler here, before Load starts the monitor.
        Device.MainFormDialog = Me
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Started only in Load, once the constructor has built the panels that Butler's events
        ' update.
        Device.StartMonitor()
    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Stopped before the form closes so the loop stops raising events into it.
        Device.StopMonitor()
        ' The loop's last messages must not reach this form once its window is gone.
        Device = Nothing
    End Sub

    ''' <summary>
    ''' One handler serves both attach and each status report, copying every Butler property into
    ''' the panel so it shows the latest report.
    ''' </summary>
    Private Sub Device_Status(sender As Object, e As EventArgs) Handles Device.UsbAttached, Device.StatusReceived
        StatusPanel.Signal(Device.SignalStrength, Device.SignalQuality, Device.SignalRadioMode)
        StatusPanel.Operator = Device.OperatorCode
        StatusPanel.Imei = Device.Imei
        StatusPanel.Imsi = Device.Imsi
        StatusPanel.Smsc = Device.Smsc
        StatusPanel.SimStatus = Device.SimStatus
        StatusPanel.SimCredit = Device.Credit
        StatusPanel.Temperature = Device.Temperature
        StatusPanel.Model = Device.Model
        StatusPanel.Firmware = Device.FirmwareVersion
        StatusPanel.Voltage = Device.Voltage
        StatusPanel.Input = Device.InputStatus
        StatusPanel.Output = Device.RelayStatus
        StatusPanel.AutomaticThresold = Device.ThermostatThresold
    End Sub

    Private Sub Device_UsbDetached(sender As Object, e As EventArgs) Handles Device.UsbDetached
        ' Once the box is gone the panel goes back to its default display.
        StatusPanel.DefautSettings()
    End Sub

    Private Sub Device_DebugReceived(sender As Object, e As Butler.ClassDebug) Handles Device.DebugReceived
        ' Only the box's own log text; the per-command trace is Detailed.
        If e.DebugErrorMode = Butler.ClassDebug.ErrorLevel.Normal Then StatusPanel.WriteDebug(e.DebugString)
    End Sub

    Private Sub Status_ReleToggleClick(sender As Object, e As EventArgs) Handles StatusPanel.ReleToggleClick
        ' The new relay state shows up in a later status report, through Device_Status.
        Device.RelayToggle()
    End Sub

    Private Async Sub Status_ThermostatChanged(sender As Object, e As PannelloStato.ThermostatChangedEventArgs) Handles StatusPanel.ThermostatChanged
        ' Awaited so the UI thread is not blocked while Butler sends the threshold to the box.
        Await Device.SetAutomaticThreshold(e.ThresholdValue)
    End Sub

    Private Async Sub Status_SensorCalibrated(sender As Object, e As PannelloStato.SensorCalibratedEventArgs) Handles StatusPanel.SensorCalibrated
        ' The correction is in tenths of a degree, as DialogCalibration computes it.
        Await Device.SetTemperatureCalibration(e.CalibrateValue)
    End Sub
End Class

Module Program
    ''' <summary>
    ''' Windows Forms dialogs need the UI thread in a single-threaded apartment.
    ''' </summary>
    <STAThread>
    Sub Main()
        Application.EnableVisualStyles()
        Application.Run(New MainForm)
    End Sub
End Module
