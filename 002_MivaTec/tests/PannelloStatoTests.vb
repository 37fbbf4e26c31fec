''' <summary>
''' Drives PannelloStato and the dialogs it opens with no device: each setter is checked through the
''' text or state of a named child control, which Ctl finds at any depth. Signal 20, 2, 2 shows as
''' 20/31, -70.5 dBm, Q:7/9, UMTS, and SimStatus 3 enables the command buttons. ShowDialog blocks
''' the caller, so OnDialog starts a 50 ms timer beforehand; its ticks still run inside the dialog's
''' message loop, and the first one that finds the form acts on it. The calibration test expects
''' (20.7 - 21.5) * 10 = -8.
''' </summary>
Public Class PannelloStatoTests
    Friend Shared Function Ctl(parent As Control, name As String) As Control
        Return parent.Controls.Find(name, True)(0)
    End Function

    ''' <summary>
    ''' Once a dialog of type T is open, hands it to act; ShowDialog keeps the timer ticking.
    ''' </summary>
    Friend Shared Sub OnDialog(Of T As Form)(act As Action(Of T))
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   Dim dialog As T = Application.OpenForms.OfType(Of T).FirstOrDefault
                                   If dialog Is Nothing Then Return
                                   timer.Stop()
                                   act(dialog)
                               End Sub
        timer.Start()
    End Sub

    <Fact>
    Public Sub SignalShowsLevelQualityAndMode()
        Using p As New PannelloStato
            p.Signal(20, 2, 2)
            Assert.Equal("20/31 -70.5 dBm, Q:7/9, UMTS", Ctl(p, "Label1SignalValue").Text)
        End Using
    End Sub

    <Fact>
    Public Sub FirmwareReadsTheSameUnderACommaCulture()
        Dim before As Globalization.CultureInfo = Globalization.CultureInfo.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            Using p As New PannelloStato
                p.Firmware = "1.2"
                Assert.Equal("1.2", Ctl(p, "Label11FirmwareValue").Text)
            End Using
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = before
        End Try
    End Sub

    <Fact>
    Public Sub OperatorNamesComeFromTheTable()
        Using p As New PannelloStato
            p.Operator = 22201
            Assert.Equal("TIM", Ctl(p, "Label2OperatorValue").Text)
            p.Operator = 310260
            Assert.Equal("T-Mobile", Ctl(p, "Label2OperatorValue").Text)
            p.Operator = 99999
            Assert.Equal("Unknown", Ctl(p, "Label2OperatorValue").Text)
        End Using
    End Sub

    <Fact>
    Public Sub SimReadyEnablesTheButtons()
        Using p As New PannelloStato
            p.SimStatus = 2
            Assert.False(p.Button2.Enabled)
            p.SimStatus = 3
            Assert.True(p.Button2.Enabled AndAlso p.Button3.Enabled AndAlso p.Button4.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub ClearLogEmptiesTheLog()
        Using p As New PannelloStato
            p.WriteDebug("first" & vbCrLf & "line")
            p.WriteDebug("second")
            Dim log As DataGridView = CType(Ctl(p, "DataGridView1"), DataGridView)
            Assert.Equal("second", log.Rows(0).Cells(1).Value)
            Assert.Equal("first line", log.Rows(1).Cells(1).Value)
            log.ContextMenuStrip.Items("ToolStripMenuItem2").PerformClick()
            Assert.Equal(0, log.Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub EveryTableLoadsInTheFiveLanguages()
        Dim titles As New HashSet(Of String)
        Using p As New PannelloStato, events As New PannelloEvento, dialog As New DialogThermostat
            For Each language As PannelloStato.Languages In [Enum].GetValues(GetType(PannelloStato.Languages))
                p.Localization = language
                events.Localization = language
                dialog.Localization = language
                titles.Add(Ctl(p, "LabelTitle1").Text & Ctl(events, "LabelTitle1").Text & dialog.ButtonCancel.Text)
            Next
        End Using
        Assert.Equal(5, titles.Count)
    End Sub

    <Fact>
    Public Sub ThermostatDialogSetsTheThreshold()
        Using f As New Form, p As New PannelloStato
            f.Controls.Add(p)
            f.Show()
            p.SimStatus = 3
            Dim chosen As Integer = -1
            AddHandler p.ThermostatChanged, Sub(s, e) chosen = e.ThresholdValue
            OnDialog(Of DialogThermostat)(Sub(d)
                                              d.TrackBar1.Value = 25
                                              d.ButtonOk.PerformClick()
                                          End Sub)
            p.Button3.PerformClick()
            Assert.Equal(25, chosen)
            Assert.Equal(25, p.AutomaticThresold)
        End Using
    End Sub

    <Fact>
    Public Sub CalibrationDialogGivesTheCorrection()
        Using f As New Form, p As New PannelloStato
            f.Controls.Add(p)
            f.Show()
            p.SimStatus = 3
            p.Temperature = 21.5F
            Dim correction As Integer = 0
            AddHandler p.SensorCalibrated, Sub(s, e) correction = e.CalibrateValue
            OnDialog(Of DialogCalibration)(Sub(d)
                                               d.NumericUpDown1.Value = 20.7D
                                               d.ButtonOk.PerformClick()
                                           End Sub)
            p.Button4.PerformClick()
            Assert.Equal(-8, correction)
        End Using
    End Sub
End Class
