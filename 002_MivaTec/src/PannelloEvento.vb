''' <summary>
''' A user control that shows one or two event editors, Evento1 and Evento2, under localized titles,
''' and moves their settings to and from 64-byte pages. Setting EventType configures both editors,
''' shows the second editor and title only for Temperature, and then relocalizes. Setting
''' Localization reloads the title strings and passes the language to both editors.
''' GetEventsSettings and SetEventsSettings use the same six-page order: header, high text and low
''' text for Evento1, then the same three for Evento2.
''' </summary>
Public Class PannelloEvento
    ' Enumerazione per la lingua
    Public Enum Languages
        English
        German
        Italian
        French
        Spanish
    End Enum

    ' Enumerazione per il tipo di evento
    Public Enum EventTypes
        Temperature
        Voltage
        Input
    End Enum

    Private _Localization As Languages
    Public Property Localization As Languages
        Get
            Return _Localization
        End Get
        Set(value As Languages)
            _Localization = value
            Me.Localize(value)
        End Set
    End Property
    ' Procedura per localizzare il controllo
    Private Sub Localize(lng As Languages)
        ' Carica il testo tradotto per le etichette
        Dim s() As String = LocalizationXml.GetLocalizationStrings("PannelloEventoLocalization", lng)

        ' Titles are picked by event type: s(0) for temperature, s(1) for voltage, s(2) for input.
        ' For temperature the second title replaces every "1" with "2", so "Sensor 1" becomes
        ' "Sensor 2".
        Select Case Me.EventType
            Case EventTypes.Temperature
                LabelTitle1.Text = s(0)
                LabelTitle2.Text = s(0).Replace("1", "2")
            Case EventTypes.Voltage
                LabelTitle1.Text = s(1)
                LabelTitle2.Text = s(1)
            Case EventTypes.Input
                LabelTitle1.Text = s(2)
                LabelTitle2.Text = s(2)
        End Select
        Evento1.Localization = lng
        Evento2.Localization = lng

    End Sub

    Property EventType As EventTypes
        Get
            ' Only Evento1 is read, because the setter always gives both editors the same type.
            Return Evento1.EventType
        End Get
        Set(value As EventTypes)
            Evento1.EventType = value
            Evento2.EventType = value
            Select Case value
                Case EventTypes.Input
                    LabelTitle2.Visible = False
                    Evento2.Visible = False
                Case EventTypes.Temperature
                    LabelTitle2.Visible = True
                    Evento2.Visible = True
                Case EventTypes.Voltage
                    LabelTitle2.Visible = False
                    Evento2.Visible = False
            End Select
            ' The titles depend on the type, so they are reloaded. Localize reads EventType, which
            ' already returns the new value because Evento1 was set above.
            Localize(Me.Localization)
        End Set
    End Property

    Dim i As Integer = 0
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' The integer is assigned to the enum, cycling through values 0 to 4, one for each of the
        ' five Languages members, and then wrapping back to 0.
        Me.Localization = i
        i += 1
        If i = 5 Then
            i = 0
        End If
    End Sub
    Private Function BoolToByte(b As Boolean) As Byte
        If b = True Then Return 1
        Return 0
    End Function
    Private Function ByteToBool(b As Byte) As Boolean
        If b = 1 Then Return True
        Return False
    End Function
    Function GetEventsSettings() As List(Of Byte())
        Dim ret As New List(Of Byte())
        ' Each page is a zero-filled 64-byte array. The header page holds model, enabled (1 or 0),
        ' threshold, high hysteresis and low hysteresis in bytes 0 to 4.
        Dim ret0(63) As Byte
        Dim ret1(63) As Byte
        Dim ret2(63) As Byte

        ret0(0) = Evento1.EventModel
        ret0(1) = BoolToByte(Evento1.EventEnabled)
        ret0(2) = Evento1.EventThreshold
        ret0(3) = Evento1.EventHighHysteresis
        ret0(4) = Evento1.EventLowHysteresis
        ' Text shorter than 64 bytes leaves trailing zeros. Text longer than the page makes
        ' BlockCopy throw an ArgumentException.
        Buffer.BlockCopy(Evento1.EventHighAllarmText, 0, ret1, 0, Evento1.EventHighAllarmText.Length)
        Buffer.BlockCopy(Evento1.EventLowAllarmText, 0, ret2, 0, Evento1.EventLowAllarmText.Length)

        Dim ret3(63) As Byte
        Dim ret4(63) As Byte
        Dim ret5(63) As Byte

        ret3(0) = Evento2.EventModel
        ret3(1) = BoolToByte(Evento2.EventEnabled)
        ret3(2) = Evento2.EventThreshold
        ret3(3) = Evento2.EventHighHysteresis
        ret3(4) = Evento2.EventLowHysteresis
        Buffer.BlockCopy(Evento2.EventHighAllarmText, 0, ret4, 0, Evento2.EventHighAllarmText.Length)
        Buffer.BlockCopy(Evento2.EventLowAllarmText, 0, ret5, 0, Evento2.EventLowAllarmText.Length)
        ret.AddRange(New Byte()() {ret0, ret1, ret2, ret3, ret4, ret5})
        Return ret
    End Function
    Sub SetEventsSettings(pageA() As Byte, pageB() As Byte, pageC() As Byte, pageD() As Byte, pageE() As Byte, pageF() As Byte)
        ' Only header bytes 1 to 4 are applied, so byte 0 (the model) is not read back. The
        ' enabled byte converts implicitly, so any nonzero value becomes True.
        Evento1.EventEnabled = pageA(1)
        Evento1.EventThreshold = pageA(2)
        Evento1.EventHighHysteresis = pageA(3)
        Evento1.EventLowHysteresis = pageA(4)
        ' The text pages are assigned as given, without copying them into 64-byte arrays here.
        Evento1.EventHighAllarmText = pageB
        Evento1.EventLowAllarmText = pageC

        Evento2.EventEnabled = pageD(1)
        Evento2.EventThreshold = pageD(2)
        Evento2.EventHighHysteresis = pageD(3)
        Evento2.EventLowHysteresis = pageD(4)
        Evento2.EventHighAllarmText = pageE
        Evento2.EventLowAllarmText = pageF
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
End Class
