' A settings panel for one monitoring event (temperature, voltage or digital input) that shows a
' threshold, a high and a low hysteresis choice, an enable switch and two ASCII alarm texts. The
' EventType setter refills the three combo boxes for the chosen kind and picks default selections.
' The Localization setter loads the label strings and keeps them in LocStrings, which the Input
' case reads. Callers read and write settings as bytes, mostly as combo indexes, through the
' Friend properties.
Imports System.ComponentModel

Friend Class Evento
    Public Enum EventTypes
        Temperature
        Voltage
        Input
    End Enum

    Private _EventType As EventTypes
    Dim LocStrings() As String
    Private _Localization As LocalizationXml.LocaleLanguages
    Private Const Tmax As Integer = 80
    Private Const Tmin As Integer = -20


#Region "Constructor"
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Localization = LocalizationXml.LocaleLanguages.English
        EventType = EventTypes.Temperature
    End Sub
#End Region

#Region "Localization"
    ''' <summary>
    ''' Input events use different label strings (5, 10–13) from temperature and voltage (0–4).
    ''' Changing EventType afterwards does not relabel, so Localization has to be set again.
    ''' </summary>
    Private Sub Localize(ByVal lng As LocalizationXml.LocaleLanguages)
        Dim loc = LocalizationXml.GetLocalizationStrings("EventoLocalization", lng)
        LocStrings = loc

        If EventType = EventTypes.Input Then

            Label1.Text = loc(5)
            Label2.Text = loc(12)
            Label3.Text = loc(13)
            Label4.Text = loc(10)
            Label5.Text = loc(11)

        Else

            Label1.Text = loc(0)
            Label2.Text = loc(1)
            Label3.Text = loc(2)
            Label4.Text = loc(3)
            Label5.Text = loc(4)

        End If

        Label8.Text = loc(14)

        ' Input items are only relabelled when the four Input entries are present, so a language
        ' change keeps the user's selection.
        If EventType = EventTypes.Input AndAlso ComboBox1.Items.Count = 4 Then
            ComboBox1.Items(0) = loc(6)
            ComboBox1.Items(1) = loc(7)
            ComboBox1.Items(2) = loc(8)
            ComboBox1.Items(3) = loc(9)

        End If
    End Sub
#End Region

#Region "Combo resize"
    Private Sub ComboBox1_Paint(sender As Object, e As PaintEventArgs) Handles ComboBox1.Paint
    End Sub

    Private Sub Evento_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
    End Sub

    ''' <summary>
    ''' Measures the longest combo item with the given Graphics and gives all three combos that
    ''' width plus 40 pixels. Any error, including an empty list where Max throws, is swallowed and
    ''' leaves the widths unchanged.
    ''' </summary>
    Private Sub MeasureStringMin(e As System.Windows.Forms.PaintEventArgs)
        Try
            Dim lengths(ComboBox1.Items.Count - 1) As Integer

            For i = 0 To ComboBox1.Items.Count - 1
                lengths(i) = ComboBox1.Items(i).ToString.Length

            Next
            Dim maxLen = lengths.Max

            For Each itm As String In ComboBox1.Items
                If itm.Length = maxLen Then
                    Dim size As SizeF = e.Graphics.MeasureString(itm, Me.Font)
                    ComboBox1.Width = CInt(size.Width + 40)
                    ComboBox2.Width = ComboBox1.Width
                    ComboBox3.Width = ComboBox1.Width
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "TextBoxes"
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        Label6.Text = TextBox1.TextLength & "/64"
    End Sub

    Private Sub TextBox2_TextChanged(sender As Object, e As EventArgs) Handles TextBox2.TextChanged
        Label7.Text = TextBox2.TextLength & "/64"
    End Sub

    Private Sub TextBox12_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox1.KeyPress, TextBox2.KeyPress
        ' Only printable ASCII (space to '~') and backspace can be typed. This matches the ASCII
        ' encoding used by the alarm text properties.
        If (AscW(e.KeyChar) >= 32 AndAlso AscW(e.KeyChar) <= AscW("~")) Or e.KeyChar = vbBack Then
            e.Handled = False
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Pasted text can bypass KeyPress, so non-printable characters are removed again when the box
    ''' is validated.
    ''' </summary>
    Private Sub TextBox1_Validated(sender As Object, e As EventArgs) Handles TextBox1.Validated, TextBox2.Validated
        Dim txt As String = sender.Text
        For Each c As Char In txt
            If Not (AscW(c) >= 32 And AscW(c) <= 126) Then
                txt = txt.Replace(c, "")
            End If
        Next
        sender.Text = txt
    End Sub

#End Region

#Region "Properties"
    Friend Property Localization() As LocalizationXml.LocaleLanguages
        Get
            Return _Localization
        End Get
        Set(ByVal value As LocalizationXml.LocaleLanguages)
            _Localization = value
            Localize(value)
        End Set
    End Property

    Public Property EventType() As EventTypes
        Get
            Return _EventType
        End Get
        Set(ByVal value As EventTypes)
            ' All three lists are rebuilt from scratch, so earlier selections are lost.
            ComboBox1.Items.Clear()
            ComboBox2.Items.Clear()
            ComboBox3.Items.Clear()

            Select Case value
                Case EventTypes.Temperature

                    ' This gives 201 steps of 0.5 from 80.0 down to -20.0. Index 110 is 80 - 110 ×
                    ' 0.5 = 25.0°C.
                    Dim t As Single = Tmax
                    Do
                        ComboBox1.Items.Add(t.ToString("0.0°C"))
                        t -= 0.5F
                    Loop While t >= Tmin

                    ComboBox1.SelectedIndex = 110

                    ' The high list is +2.0, +1.5, +1.0, +0.5, so index 2 gives +1.0°C. The low
                    ' list counts up from -0.5, so index 1 gives -1.0°C.
                    Dim h As Single = 2
                    Do
                        ComboBox2.Items.Add(h.ToString("+0.0°C"))
                        h -= 0.5F
                    Loop While h >= 0.5F

                    ComboBox2.SelectedIndex = 2

                    Dim h1 As Single = 0.5
                    Do
                        ComboBox3.Items.Add(h1.ToString("-0.0°C"))
                        h1 += 0.5F
                    Loop While h1 <= 2

                    ComboBox3.SelectedIndex = 1

                Case EventTypes.Voltage

                    ' The voltage lists step by 0.1 from 13.0 downward. Index 15 is 13.0 - 1.5 =
                    ' 11.5V. The high list starts at +1.0, so index 5 is +0.5V. The low list
                    ' starts at -0.1, so index 4 is -0.5V.
                    Dim v As Single = 13
                    Do
                        ComboBox1.Items.Add(v.ToString("0.0V"))
                        v -= 0.1F
                    Loop While v >= 4.9F

                    ComboBox1.SelectedIndex = 15

                    Dim h As Single = 1
                    Do
                        ComboBox2.Items.Add(h.ToString("+0.0V"))
                        h -= 0.1F
                    Loop While h >= 0

                    ComboBox2.SelectedIndex = 5

                    Dim h1 As Single = 0.1F
                    Do
                        ComboBox3.Items.Add(h1.ToString("-0.0V"))
                        h1 += 0.1F
                    Loop While h1 <= 1.1F

                    ComboBox3.SelectedIndex = 4

                Case EventTypes.Input
                    ComboBox1.Items.Add(LocStrings(6))
                    ComboBox1.Items.Add(LocStrings(7))
                    ComboBox1.Items.Add(LocStrings(8))
                    ComboBox1.Items.Add(LocStrings(9))

                    ComboBox1.SelectedIndex = 0 '(as default)

                    Dim hysTimes As New ArrayList        'this list will be the hysteresis combo datasource
                    Dim h As Integer = 0
                    ' Produces 256 entries (0 to 255 seconds), so any byte index is valid. Index 5
                    ' shows five seconds in the current culture's long time format.
                    Do
                        Dim dt As New DateTime(0)
                        hysTimes.Add(dt.AddSeconds(h).ToLongTimeString)
                        h += 1
                    Loop While h <= &HFF

                    ComboBox2.Items.AddRange(hysTimes.ToArray)
                    ComboBox2.SelectedIndex = 5

                    ComboBox3.Items.AddRange(hysTimes.ToArray)
                    ComboBox3.SelectedIndex = 5
                    hysTimes = Nothing

            End Select

            _EventType = value
        End Set
    End Property

    ''' <summary>
    ''' Reports the enum's ordinal: Temperature 0, Voltage 1, Input 2.
    ''' </summary>
    Friend ReadOnly Property EventModel As Byte
        Get
            Return CByte(EventType)
        End Get
    End Property

    Friend Property EventEnabled As Boolean
        Get
            Return Switch1.Checked
        End Get
        Set(value As Boolean)
            Switch1.Checked = value
        End Set
    End Property

    ''' <summary>
    ''' The threshold and both hysteresis values are stored as list positions, not as physical
    ''' values. Their meaning depends on the lists that EventType built.
    ''' </summary>
    Friend Property EventThreshold As Byte
        Get
            Return CByte(ComboBox1.SelectedIndex)
        End Get
        Set(value As Byte)
            ' Out-of-range indexes are ignored and leave the current selection in place.
            If value < ComboBox1.Items.Count Then ComboBox1.SelectedIndex = value
        End Set
    End Property

    Friend Property EventHighHysteresis As Byte
        Get
            Return CByte(ComboBox2.SelectedIndex)
        End Get
        Set(value As Byte)
            If value < ComboBox2.Items.Count Then ComboBox2.SelectedIndex = value
        End Set
    End Property

    Friend Property EventLowHysteresis As Byte
        Get
            Return CByte(ComboBox3.SelectedIndex)
        End Get
        Set(value As Byte)
            If value < ComboBox3.Items.Count Then ComboBox3.SelectedIndex = value
        End Set
    End Property

    Friend Property EventHighAllarmText As Byte()
        Get
            ' ASCII encoding turns each character into one byte. Input is limited to printable
            ' ASCII, and the counters show up to 64 characters.
            Return System.Text.Encoding.ASCII.GetBytes(TextBox1.Text)
        End Get
        Set(value As Byte())
            TextBox1.Text = Utilities.BytesToString(value)
        End Set
    End Property

    Friend Property EventLowAllarmText As Byte()
        Get
            Return System.Text.Encoding.ASCII.GetBytes(TextBox2.Text)
        End Get
        Set(value As Byte())
            TextBox2.Text = Utilities.BytesToString(value)
        End Set
    End Property
#End Region
End Class
