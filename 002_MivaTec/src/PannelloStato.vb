' A Windows Forms user control that shows the state of a cellular device: signal, operator, SIM,
' temperature, supply voltage, one input and one output, plus a newest-first debug log. The host
' pushes readings in through write-only properties, and each setter formats its value into a label
' or icon at once. The control keeps only the thermostat threshold and the last temperature, which
' the thermostat and calibration dialogs need. User actions go back to the host as events rather
' than changing the shown state, so the host is expected to write Output or AutomaticThresold
' again after handling them.
Imports System.Globalization

Public Class PannelloStato

    Public Class ThermostatChangedEventArgs
        Inherits EventArgs
        ''' <summary>
        ''' Set once by the constructor; the class exposes it read-only, so the value a handler sees
        ''' cannot change.
        ''' </summary>
        Private _ThresholdValue As Byte

        Public Sub New(Value As Byte)
            _ThresholdValue = Value
        End Sub

        Public ReadOnly Property ThresholdValue As Byte
            Get
                Return _ThresholdValue
            End Get
        End Property
    End Class

    Public Class SensorCalibratedEventArgs
        Inherits EventArgs
        ''' <summary>
        ''' A signed 16-bit value taken from the calibration dialog on OK and carried unchanged to
        ''' SensorCalibrated handlers.
        ''' </summary>
        Private _CalibrateValue As Short

        Public Sub New(Value As Short)
            _CalibrateValue = Value
        End Sub

        Public ReadOnly Property CalibrateValue As Short
            Get
                Return _CalibrateValue
            End Get
        End Property
    End Class
    Public Event ReleToggleClick(sender As Object, e As EventArgs)
    Public Event ThermostatChanged(sender As Object, e As ThermostatChangedEventArgs)
    Public Event SensorCalibrated(sender As Object, e As SensorCalibratedEventArgs)

    ''' <summary>
    ''' A value above zero means the thermostat is enabled. Output reads this field when it builds
    ''' its label.
    ''' </summary>
    Private _AutomaticThresold As Integer

    ''' <summary>
    ''' Localize converts these values to LocalizationXml.LocaleLanguages, and the dialogs convert
    ''' them to their own Languages enums, by numeric value, so the member order must match those
    ''' enums.
    ''' </summary>
    Public Enum Languages
        English
        German
        Italian
        French
        Spanish
    End Enum
    ''' <summary>
    ''' Filled by Localize and used later as the dialog captions, so a language change also affects
    ''' dialogs opened afterwards.
    ''' </summary>
    Private DialogThermostatTitle As String = ""
    Private DialogCalibrationTitle As String = ""

    ''' <summary>
    ''' Stores the last value written to Temperature so that the calibration dialog can show it. It
    ''' stays 0 until Temperature is first set.
    ''' </summary>
    Private CurrentTemperatureValue As Single

    Private LocStrings() As String
    ''' <summary>
    ''' Looks up each caption by a fixed index in the "PannelloStatoLocalization" string set, and
    ''' adds a trailing colon to the field captions. Suspending layout while the texts change lets
    ''' the control lay out only once, on ResumeLayout.
    ''' </summary>
    Private Sub Localize(lng As Languages)

        LocStrings = LocalizationXml.GetLocalizationStrings("PannelloStatoLocalization", CType(lng, LocalizationXml.LocaleLanguages))
        SuspendLayout()
        LabelTitle1.Text = LocStrings(14)
        LabelTitle2.Text = LocStrings(15)
        Label1Signal.Text = LocStrings(0) & ":"
        Label2Operator.Text = LocStrings(1) & ":"
        Label6SimStatus.Text = LocStrings(2) & ":"
        Label7SimCredit.Text = LocStrings(3) & ":"
        Label8Temperature.Text = LocStrings(4) & ":"
        Label9Model.Text = LocStrings(5) & ":"
        Label14Power.Text = LocStrings(9) & ":"
        Label15Input.Text = LocStrings(10) & ":"
        Label16Output.Text = LocStrings(11) & ":"
        DataGridView1.Columns(0).HeaderText = LocStrings(12)
        DataGridView1.Columns(1).HeaderText = LocStrings(13)
        ToolStripMenuItem1.Text = LocStrings(16)
        ToolStripMenuItem2.Text = LocStrings(17)
        Me.ToolTip1.SetToolTip(Me.Button2, "ON/OFF")
        Me.ToolTip1.SetToolTip(Me.Button3, LocStrings(19))
        Me.ToolTip1.SetToolTip(Me.Button4, LocStrings(18))
        DialogCalibrationTitle = LocStrings(18)
        DialogThermostatTitle = LocStrings(19)
        ResumeLayout()
        Me.Refresh()

    End Sub


    Private _Localization As Languages
    Public Property PinAttempts As Integer
    Public Property Localization As Languages
        Get
            Return _Localization
        End Get
        Set(value As Languages)
            _Localization = value
            Localize(value)
        End Set
    End Property
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' Must follow InitializeComponent because the setter runs Localize, which writes to the
        ' designer-created controls.
        Localization = Languages.English
        ' Add any initialization after the InitializeComponent() call.
        DefautSettings()

    End Sub



    Public WriteOnly Property TitleBackcolor As Color
        Set(value As Color)
            TableLayoutPanel2.BackColor = value
            TableLayoutPanel3.BackColor = value
        End Set
    End Property
    Public WriteOnly Property TitleForecolor As Color
        Set(value As Color)
            LabelTitle1.ForeColor = value
            LabelTitle2.ForeColor = value
        End Set
    End Property

    ''' <summary>
    ''' Puts every value label back to the "....." placeholder and disables all four buttons. Only
    ''' SimStatus = 3 enables the buttons again.
    ''' </summary>
    Public Sub DefautSettings()
        Label1SignalValue.Text = "....."
        Label2OperatorValue.Text = "....."
        Label3ImeiValue.Text = "....."
        Label4ImsiValue.Text = "....."
        Label5SmscValue.Text = "....."
        Label6SimStatusVal.Text = "....."
        Label7SimCreditValue.Text = "....."
        Label8TemperatureValue.Text = "....."
        Label9ModelValue.Text = "....."
        Label11FirmwareValue.Text = "....."
        Label14PowerValue.Text = "....."
        Label15InputValue.Text = "....."
        Label16OutputValue.Text = "....."
        LabelThermostat.Text = "....."

        PictureBox1_Signal.Image = My.Resources.icons8_connessione_0_30
        PictureBox6_Sim.Image = My.Resources.icons8_sim_card_normal_30

        Button1.Enabled = False
        Button2.Enabled = False
        Button3.Enabled = False
        Button4.Enabled = False

    End Sub
    ''' <summary>
    ''' Splits the decimal digits into a three-digit prefix and the remaining digits, then scans the
    ''' comma-separated resource table for a line whose fields 3 and 4 match them, and returns field
    ''' 5. For example, 22210 gives "222" and "10". If no line matches, the result is "Unknown".
    ''' </summary>
    Private Function FindMccMnc(Code As Integer) As String
        Dim strcode As String = CStr(Code)
        If strcode < 5 Then
            Return "Searching"
        End If
        Dim MCC As String = strcode.Substring(0, 3)
        Dim MNC As String = strcode.Substring(3, strcode.Length - 3)

        Dim ArrayLines() As String = Split(My.Resources.mcc_mnc, vbCrLf)
        For Each line As String In ArrayLines
            Dim LineArray() As String = Split(line, ",")
            If LineArray(3) = MCC And LineArray(4) = MNC Then
                Return LineArray(5)
            End If
        Next
        Return "Unknown"
    End Function


    ''' <summary>
    ''' Display the Cellular signal strength
    ''' </summary>
    ''' <param name="csq"></param>
    ''' <param name="ber"></param>
    ''' <param name="urat"></param>
    Public Sub Signal(csq As Integer, ber As Integer, urat As Integer)
        ' Builds the label as value/31 with an approximate dBm, then a quality score, then the
        ' access technology. For example, csq=25, ber=2, urat=3 gives "25/31 -60.5 dBm, Q:7/9,
        ' LTE", and the 4-bar icon is shown.
        Dim SignalV As String = ""
        Dim SignalQ As String = ""
        Dim SignalT As String = ""

        SignalV = CStr(csq) & "/" & "31"
        If csq = 31 Then
            SignalV &= " ≥-50 dBm"
            PictureBox1_Signal.Image = My.Resources.icons8_connessione_5_30
        ElseIf csq = 30 Then
            SignalV &= " -50.5 dBm"
            PictureBox1_Signal.Image = My.Resources.icons8_connessione_5_30
        ElseIf csq >= 27 And csq < 30 Then
            PictureBox1_Signal.Image = My.Resources.icons8_connessione_5_30
            SignalV &= " -55.5 dBm"
        ElseIf csq >= 24 And csq < 27 Then
            PictureBox1_Signal.Image = My.Resources.icons8_connessione_4_30
            SignalV &= " -60.5 dBm"
        ElseIf csq >= 22 And csq < 24 Then
            PictureBox1_Signal.Image = My.Resources.icons8_connessione_4_30
            SignalV &= " -65.5 dBm"
        ElseIf csq >= 19 And csq < 22 Then
            PictureBox1_Signal.Image = My.Resources.icons8_connessione_3_30
            SignalV &= " -70.5 dBm"
        ElseIf csq >= 17 And csq < 19 Then
            PictureBox1_Signal.Image = My.Resources.icons8_connessione_3_30
            SignalV &= " -75.5 dBm"
        ElseIf csq >= 14 And csq < 17 Then
            PictureBox1_Signal.Image = My.Resources.icons8_connessione_2_30
            SignalV &= " -80.5 dBm"
        ElseIf csq >= 12 And csq < 14 Then
            PictureBox1_Signal.Image = My.Resources.icons8_connessione_2_30
            SignalV &= " -85.5 dBm"
        ElseIf csq >= 10 And csq < 12 Then
            PictureBox1_Signal.Image = My.Resources.icons8_connessione_1_30
            SignalV &= " -90.5 dBm"
        ElseIf csq >= 7 And csq < 10 Then
            PictureBox1_Signal.Image = My.Resources.icons8_connessione_1_30
            SignalV &= " -95.5 dBm"
        ElseIf csq >= 4 And csq < 7 Then
            PictureBox1_Signal.Image = My.Resources.icons8_connessione_0_30
            SignalV &= " -100.5 dBm"
        ElseIf csq >= 2 And csq < 4 Then
            PictureBox1_Signal.Image = My.Resources.icons8_connessione_0_30
            SignalV &= " -105.5 dBm"
        ElseIf csq >= 0 And csq < 2 Then
            PictureBox1_Signal.Image = My.Resources.icons8_connessione_0_30
            SignalV &= " ≤-110 dBm"
        End If

        ' Inverts the error rate so that higher is better: ber=0 gives 9/9. Values outside 0–9
        ' omit the quality part and keep only the separator.
        If ber >= 0 And ber <= 9 Then
            SignalQ = ", Q:" & CStr(9 - ber) & "/9, "
        Else
            SignalQ = ", "
        End If


        Select Case urat
            Case 2
                SignalT = "UMTS"
            Case 3
                SignalT = "LTE"
            Case 4
                SignalT = "GSM/UMTS/LTE (tri-mode)"
            Case 5
                SignalT = "GSM/LTE(dual mode)"
            Case 6
                SignalT = "UMTS/LTE(dual mode)"
            Case 7
                SignalT = "LTE CAT-M1"
            Case 8
                SignalT = "LTE CAT-NB1"
            Case 9
                SignalT = "eGPRS"
            ' Any unlisted code, including 0 and 1, is shown as "Searching".
            Case Else
                SignalT = "Searching"
        End Select
        Label1SignalValue.Text = SignalV & SignalQ & SignalT

    End Sub
    WriteOnly Property [Operator] As Integer
        Set(value As Integer)
            Label2OperatorValue.Text = FindMccMnc(value)
        End Set
    End Property

    WriteOnly Property Imei As String
        Set(value As String)
            Label3ImeiValue.Text = value
        End Set
    End Property


    WriteOnly Property Imsi As String
        Set(value As String)
            Label4ImsiValue.Text = value
        End Set
    End Property

    WriteOnly Property Smsc As String
        Set(value As String)
            Label5SmscValue.Text = value
        End Set
    End Property

    WriteOnly Property SimStatus As Integer
        Set(value As Integer)
            ' Only 1 and 2 change the SIM icon. The other codes keep the last icon, and
            ' DefautSettings restores the normal one.
            Select Case value
                Case 1
                    PictureBox6_Sim.Image = My.Resources.icons8_sim_card_not_inserted_30
                    Label6SimStatusVal.Text = "Not inserted"
                Case 2
                    PictureBox6_Sim.Image = My.Resources.icons8_sim_card_ok_30
                    Label6SimStatusVal.Text = "Inserted - busy"
                Case 3
                    Label6SimStatusVal.Text = "Inserted - ready"
                    ' Reaching the ready state is what enables the buttons. Later states do not
                    ' disable them again; only DefautSettings does.
                    Button1.Enabled = True
                    Button2.Enabled = True
                    Button3.Enabled = True
                    Button4.Enabled = True
                Case 4
                    Label6SimStatusVal.Text = "PIN requested!"
                Case 5
                    Label6SimStatusVal.Text = "PUK requested!"
                Case 6
                    Label6SimStatusVal.Text = "Error! - Slot broken!"
                ' 0 is an empty case, so the label keeps its previous text instead of falling
                ' through to "Unknown!".
                Case 0
                Case Else
                    Label6SimStatusVal.Text = "Unknown!"
            End Select

        End Set
    End Property

    WriteOnly Property SimCredit As Single
        Set(value As Single)
            ' 255 or more means credit tracking is off. Lower values are formatted as currency in
            ' the user's culture, unlike the other numbers, which use the invariant culture.
            If value >= 255 Then
                Label7SimCreditValue.Text = "disabled"
            Else
                Label7SimCreditValue.Text = value.ToString("C", CultureInfo.CurrentCulture)
            End If
        End Set
    End Property

    WriteOnly Property Temperature As Single
        Set(value As Single)
            CurrentTemperatureValue = value
            ' Invariant culture keeps '.' as the decimal mark, so 23.46 shows as "Ta: 23.5°C".
            Label8TemperatureValue.Text = "Ta: " & value.ToString("F1", CultureInfo.InvariantCulture) & ChrW(&HB0) & "C"
        End Set
    End Property


    WriteOnly Property Model As String
        Set(value As String)
            Label9ModelValue.Text = value
        End Set
    End Property

    WriteOnly Property Firmware As String
        Set(value As String)
            ' The value must be a numeric string with '.' as the decimal mark, whatever the
            ' culture, because Single.Parse throws FormatException otherwise.
            Label11FirmwareValue.Text = Single.Parse(value, CultureInfo.InvariantCulture).ToString("F1", CultureInfo.InvariantCulture)
        End Set
    End Property

    WriteOnly Property Voltage As Single
        Set(value As Single)
            ' One decimal with a "V" suffix; for example, 12.04 shows as "12.0V".
            Label14PowerValue.Text = value.ToString("F1", CultureInfo.InvariantCulture) & "V"
        End Set
    End Property

    WriteOnly Property Input As Integer
        Set(value As Integer)
            ' Zero counts as CLOSED and any other value as OPEN, with matching sensor icons.
            If value = 0 Then
                Label15InputValue.Text = "CLOSED"
                PictureBox16_Input.Image = My.Resources.icons8_sensore_porta_allarmato_30
            Else
                Label15InputValue.Text = "OPEN"
                PictureBox16_Input.Image = My.Resources.icons8_sensore_porta_30
            End If


        End Set
    End Property

    WriteOnly Property Output As Integer
        Set(value As Integer)
            If (value = 0) Then
                Label16OutputValue.Text = "OFF"
                Button2.Image = My.Resources.icons8_luce_spenta_30
            Else
                Label16OutputValue.Text = "ON"
                Button2.Image = My.Resources.icons8_luce_accesa_30
            End If
            ' The "(auto)" suffix reflects the threshold at the time Output is set. Changing
            ' AutomaticThresold afterwards does not update this label, so set the threshold first.
            If _AutomaticThresold > 0 Then
                Label16OutputValue.Text &= " (auto)"
            End If
        End Set
    End Property
    Property AutomaticThresold() As Integer
        Get
            Return _AutomaticThresold
        End Get
        Set(value As Integer)
            _AutomaticThresold = value
            If value > 0 Then
                ' A positive value enables the thermostat; zero or negative shows "Disabled".
                LabelThermostat.Text = "Enabled, Th: " & CStr(value) & ChrW(&HB0) & "C"
            Else
                LabelThermostat.Text = "Disabled"
            End If
        End Set
    End Property

    Public Sub WriteDebug(text As String)
        ' CRLF is replaced first so that a pair becomes one space rather than two; each entry must
        ' stay on one unwrapped 18-pixel row.
        text = text.Replace(vbCrLf, " ")
        text = text.Replace(vbCr, " ")
        text = text.Replace(vbLf, " ")
        ' Inserting at index 0 keeps the newest entry on top. The timestamp uses the current
        ' culture's general date/time format.
        Me.DataGridView1.Rows.Insert(0, Now.ToString("G"), text)
    End Sub


    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Moves focus off the clicked button to the label before the host is notified.
        Me.Label1.Focus()
        ' The control does not change Output itself; the new state appears only when the host
        ' writes Output.
        RaiseEvent ReleToggleClick(sender, e)
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Me.Label1.Focus()

        Using dlg = New DialogThermostat
            dlg.Localization = CType(Me.Localization, DialogThermostat.Languages)
            dlg.Text = DialogThermostatTitle
            ' CByte throws OverflowException if the stored threshold is outside 0–255.
            dlg.ThermostatValue = CByte(AutomaticThresold)

            If dlg.ShowDialog = DialogResult.OK Then
                ' The event is raised before the property is updated, so handlers reading
                ' AutomaticThresold still see the old threshold. The new one is in the event args.
                RaiseEvent ThermostatChanged(sender, New ThermostatChangedEventArgs(dlg.ThermostatValue))
                AutomaticThresold = dlg.ThermostatValue
            End If

        End Using
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Me.Label1.Focus()

        ' Using disposes the dialog after ShowDialog returns, whatever the result.
        Using dlg = New DialogCalibration
            dlg.Localization = CType(Me.Localization, DialogCalibration.Languages)
            dlg.Text = DialogCalibrationTitle
            ' The dialog gets the last reported temperature, or 0 if Temperature was never set.
            dlg.CurrentTemperature = Me.CurrentTemperatureValue
            If dlg.ShowDialog = DialogResult.OK Then
                ' The calibration value is only passed on to the host; the control does not store
                ' or apply it.
                RaiseEvent SensorCalibrated(sender, New SensorCalibratedEventArgs(dlg.CalibrationValue))
            End If

        End Using
    End Sub

    Private Sub ToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem2.Click
        ' Clears the whole debug log; there is no other size limit on it.
        Me.DataGridView1.Rows.Clear()
    End Sub
End Class
