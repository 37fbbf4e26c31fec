Imports System.Globalization

''' <summary>
''' Calibrates the temperature sensor: the user types the temperature actually measured, and the
''' correction is what the sensor reading lacks.
''' </summary>
Friend Class DialogCalibration

    ''' <summary>
    ''' The temperature the sensor reports now, shown to the user.
    ''' </summary>
    Public Property CurrentTemperature As Single

    ''' <summary>
    ''' The correction in tenths of a degree, (measured - CurrentTemperature) * 10 rounded, set
    ''' when OK closes the dialog: measured 22.0 over a reading of 21.5 gives 5.
    ''' </summary>
    Public Property CalibrationValue As Short
    Public Enum Languages
        English
        German
        Italian
        French
        Spanish
    End Enum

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
        ' Index 0 is Cancel, 1 OK, 5 the sensor reading and 6 the measured temperature.
        Dim loc = LocalizationXml.GetLocalizationStrings("DialogsLocalization", lng)
        Me.ButtonCancel.Text = loc(0)
        Me.ButtonOk.Text = loc(1)
        Me.Label1.Text = loc(5) & ":"
        Me.Label2.Text = loc(6) & ":"
    End Sub

    Private Sub DialogCalibration_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LabelCurrent.Text = CurrentTemperature.ToString("F1", CultureInfo.InvariantCulture) & ChrW(&HB0) & "C"
        Try
            ' A reading outside the box's range throws here and leaves the designer default.
            NumericUpDown1.Value = CDec(Math.Round(CurrentTemperature, 1))
        Catch ex As Exception

        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click
        CalibrationValue = CShort(Math.Round((NumericUpDown1.Value - CDec(CurrentTemperature)) * 10))
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
