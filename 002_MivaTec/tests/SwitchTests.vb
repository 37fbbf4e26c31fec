''' <summary>
''' Checks the Switch control: ClickableSwitch exposes the protected OnClick so a click can be made
''' without a mouse, and each click flips Checked and raises SwitchChanged once. A disabled switch
''' must keep its transparent parts, so a pixel of its drawn bitmap shows the white form behind it.
''' </summary>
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

    <Fact>
    Public Sub DisablingKeepsTheTransparentParts()
        Using f As New Form With {.BackColor = Color.White}, sw As New Switch
            f.Controls.Add(sw)
            sw.Enabled = False
            Using shot As New Bitmap(sw.Width, sw.Height)
                sw.DrawToBitmap(shot, New Rectangle(0, 0, sw.Width, sw.Height))
                ' The switch image is transparent all over, so the parent's white shows through.
                Assert.Equal(Color.White.ToArgb, shot.GetPixel(10, 10).ToArgb)
            End Using
        End Using
    End Sub
End Class
