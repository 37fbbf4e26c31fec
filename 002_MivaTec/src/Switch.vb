''' <summary>
''' Owner-drawn on/off toggle with a fixed size of 50×25 that paints one of several bitmaps. A click
''' flips Checked and then raises SwitchChanged, while setting Checked in code only swaps the image
''' and repaints. Mouse hover, move and leave record whether the pointer is over the control and
''' start Timer1. Its next tick picks the highlighted or normal image for the current state and
''' stops the timer. Disabling shows a grayscale copy of the current image, and enabling restores
''' the normal one through Checked.
''' </summary>
<System.ComponentModel.DefaultEvent("SwitchChanged")> _
Public Class Switch
    Inherits System.Windows.Forms.Control

    Dim ImageOn As Image = My.Resources.icons8_switch_on_40
    Dim ImageOff As Image = My.Resources.icons8_switch_off_40

    Dim ImageOnHigh As Image = My.Resources.icons8_switch_on_high_40
    Dim ImageOffHigh As Image = My.Resources.icons8_switch_off_high_40

    ''' <summary>
    ''' The image OnPaint draws; each state change replaces it and then repaints.
    ''' </summary>
    Dim currentImage As Image = ImageOff

    ''' <summary>
    ''' The grey copy made on the last disable, disposed when the next one replaces it.
    ''' </summary>
    Dim disabledImage As Image

    Dim Swstat As Boolean

    Public Event SwitchChanged(ByVal sender As System.Object,
                                ByRef e As EventArgs)

    Dim mouseIsOver As Boolean

    Sub New()

        MyBase.New()

        'This call is required by the designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        Me.Size = New System.Drawing.Size(50, 25)
        Me.MaximumSize = New System.Drawing.Size(50, 25)
        Me.MinimumSize = New System.Drawing.Size(50, 25)

    End Sub

    Public Property Checked() As Boolean
        Get
            Return Swstat
        End Get
        Set(value As Boolean)
            ' Refresh repaints at once; no SwitchChanged is raised here, so code that sets Checked
            ' does not notify listeners.
            Swstat = value
            If value Then
                currentImage = ImageOn
            Else
                currentImage = ImageOff
            End If
            Refresh()
        End Set
    End Property

    Protected Overrides Sub OnPaint(e As PaintEventArgs)

        MyBase.OnPaint(e)

        e.Graphics.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

        e.Graphics.DrawImage(currentImage, 0, 0)

        ' Copied from the parent on every paint so the parts of the control the image does not
        ' cover match the container.
        Me.BackColor = Parent.BackColor

    End Sub

    Private Sub Switch_Click(sender As Object, e As EventArgs) Handles Me.Click, Me.DoubleClick
        Checked = Not Checked
        RaiseEvent SwitchChanged(Me, New EventArgs)
    End Sub

    Private Sub Switch_MouseHover(sender As Object, e As EventArgs) Handles Me.MouseHover, Me.MouseMove
        mouseIsOver = True
        Timer1.Start()
    End Sub

    Private Sub Switch_MouseLeave(sender As Object, e As EventArgs) Handles Me.MouseLeave
        mouseIsOver = False
        Timer1.Start()
    End Sub

    ''' <summary>
    ''' Any resize is undone, keeping the control at the size of its images.
    ''' </summary>
    Private Sub Switch_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        Me.Size = New System.Drawing.Size(50, 25)
        Me.MaximumSize = New System.Drawing.Size(50, 25)
        Me.MinimumSize = New System.Drawing.Size(50, 25)
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick

        ' Swstat is read at tick time, so the chosen image follows the state even if it changed
        ' after the mouse event started the timer.
        If mouseIsOver = True Then
            If Swstat = False Then
                currentImage = ImageOffHigh
            Else
                currentImage = ImageOnHigh
            End If
            Refresh()
        Else
            If Swstat = False Then
                currentImage = ImageOff
            Else
                currentImage = ImageOn
            End If
            Refresh()
        End If
        Timer1.Stop()

    End Sub

    Private Sub Switch_EnabledChanged(sender As Object, e As EventArgs) Handles Me.EnabledChanged
        If Enabled = False Then
            If disabledImage IsNot Nothing Then disabledImage.Dispose()
            ' Built from currentImage, so a switch disabled while highlighted greys the
            ' highlighted image. The previous grey copy is disposed first, so only one is kept
            ' alive.
            disabledImage = ConvertToGrayscale(CType(currentImage, Bitmap))
            currentImage = disabledImage
            Refresh()
        Else
            ' Re-assigning the stored state reruns the Checked setter, which puts back the normal
            ' colour image and repaints.
            Checked = Swstat
        End If
    End Sub

    Public Function ConvertToGrayscale(ByVal source As Bitmap) As Bitmap

        Dim bmp As Bitmap = New Bitmap(source.Width, source.Height)

        For y = 0 To bmp.Height - 1
            For x = 0 To bmp.Width - 1
                Dim c As Color = source.GetPixel(x, y)
                ' A plain average, so R=200, G=100, B=0 gives 100; the alpha is kept.
                Dim luma As Integer = CInt((Convert.ToInt32(c.R) + Convert.ToInt32(c.G) + Convert.ToInt32(c.B)) / 3)
                bmp.SetPixel(x, y, Color.FromArgb(c.A, luma, luma, luma))
            Next
        Next

        Return bmp

    End Function

End Class
