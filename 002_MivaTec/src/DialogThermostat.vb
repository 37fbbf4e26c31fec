''' <summary>
''' Modal dialog for picking a thermostat setting on a track bar. The caller sets ThermostatValue
''' before showing it. Load copies that value onto the track bar, and OK writes the position back
''' and closes with DialogResult.OK. Cancel closes without touching ThermostatValue. Position 0
''' means off: the label reads OFF and the On/Off button, which jumps to 0, is disabled.
''' </summary>
Friend Class DialogThermostat

    Public Property ThermostatValue As Byte
    Public Enum Languages
        English
        German
        Italian
        French
        Spanish
    End Enum
    Private LocStrings As String()

    Public Property Localization As Languages
        Get
            Return _Localization
        End Get
        Set(value As Languages)
            _Localization = value
            Localize(value)

        End Set
    End Property

    Private _Localization As Languages

    Private Sub Localize(lng As Languages)
        ' Captions are taken by position, so each language must list the Cancel text first and the
        ' OK text second.
        Dim loc = LocalizationXml.GetLocalizationStrings("DialogsLocalization", lng)
        LocStrings = loc
        Me.ButtonCancel.Text = loc(0)
        Me.ButtonOk.Text = loc(1)

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click
        ThermostatValue = TrackBar1.Value
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub TrackBar1_Scroll(sender As Object, e As EventArgs) Handles TrackBar1.Scroll
        If TrackBar1.Value = 0 Then
            ButtonOnOff.Enabled = False
            Label1.Text = "OFF"
        Else
            ButtonOnOff.Enabled = True
            ' F1 applied to the whole-number position always shows one decimal, so position 21
            ' reads "Th: 21.0°C".
            Label1.Text = "Th: " & TrackBar1.Value.ToString("F1") & "°C"
        End If
    End Sub

    Private Sub DialogThermostat_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            TrackBar1.Value = ThermostatValue
            ' Setting Value in code does not raise Scroll, so the handler is called by hand to
            ' bring the label and On/Off button in line.
            TrackBar1_Scroll(sender, e)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ButtonOnOff_Click(sender As Object, e As EventArgs) Handles ButtonOnOff.Click
        TrackBar1.Value = 0
        TrackBar1_Scroll(sender, e)
    End Sub
End Class
