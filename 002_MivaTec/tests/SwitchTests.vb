Public Class SwitchTests
    Private Class ClickableSwitch
        Inherits Switch

        Public Sub PerformClick()
            OnClick(EventArgs.Empty)
        End Sub
    End Class

    <Fact>
    Public Sub ClickTogglesChecked()
        Using sw As New ClickableSwitch
            Dim raised As Integer = 0
            AddHandler sw.SwitchChanged, Sub(s As Object, ByRef e As EventArgs) raised += 1
            sw.PerformClick()
            Assert.True(sw.Checked)
            sw.PerformClick()
            Assert.False(sw.Checked)
            Assert.Equal(2, raised)
        End Using
    End Sub
End Class
