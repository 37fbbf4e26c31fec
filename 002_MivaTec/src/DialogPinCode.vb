''' <summary>
''' Asks for the SIM's PIN code. Butler opens it when the box reports that the SIM waits for it.
''' </summary>
Public Class DialogPinCode

    ''' <summary>
    ''' The attempts left, shown to the user.
    ''' </summary>
    Public Property PinAttempts As Integer

    ''' <summary>
    ''' What the user typed, set when OK closes the dialog.
    ''' </summary>
    Public Property PinCode As String = ""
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
        ' Index 0 is Cancel, 1 OK, 2 the title, 3 the attempts and 4 the PIN code.
        Dim loc = LocalizationXml.GetLocalizationStrings("DialogsLocalization", lng)
        Me.ButtonCancel.Text = loc(0)
        Me.ButtonOk.Text = loc(1)
        Me.Text = loc(2)
        Me.Label1.Text = loc(3) & ":"
        Me.Label2.Text = loc(4) & ":"
    End Sub

    Private Sub DialogPinCode_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LabelAttempts.Text = CStr(PinAttempts)
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click
        PinCode = TextBoxPin.Text
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
