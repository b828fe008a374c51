''' <summary>
''' Lets the user pick a point on the primary screen from a full-screen snapshot, then checks that
''' point once a second and alerts when its live colour differs from the picked one. Button1
''' captures the screen into ScreenBmp, turns the form into a borderless maximized window and covers
''' it with a docked control that paints the snapshot. Clicking that control records the location
''' and colour, removes the overlay, restores the form and starts Timer1. Each tick copies the live
''' pixel into PixelBmp and compares it. On a change, the tick stops the timer, optionally plays a
''' sound and shows the old and new colours. Button2 stops monitoring by hand, and the toolbar
''' buttons toggle sound and topmost and open the about and help windows.
''' </summary>
Public Class Form1
    Dim ScreenBmp As New Bitmap(Screen.PrimaryScreen.Bounds.Width, Screen.PrimaryScreen.Bounds.Height)
    Dim PixelBmp As New Bitmap(1, 1)
    Dim PixelLocation As Point
    Dim PixelColour As Color
    ''' <summary>
    ''' WithEvents lets the Handles clauses on DrawScreen and ScreenCopy_MouseClick attach to each
    ''' new control assigned in Button1_Click.
    ''' </summary>
    Private WithEvents ScreenCopy As Control

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Stopping first keeps ticks from comparing against the old pixel while a new one is being
        ' chosen.
        Timer1.Stop()
        ToolStrip1.Visible = False
        Button1.Text = "Reselect Pixel"
        Dim g = Graphics.FromImage(ScreenBmp)
        g.CopyFromScreen(0, 0, 0, 0, Screen.PrimaryScreen.Bounds.Size)
        g.Dispose()
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        Me.WindowState = FormWindowState.Maximized
        ScreenCopy = New Control
        ScreenCopy.Dock = DockStyle.Fill
        Me.Controls.Add(ScreenCopy)
        ' Bringing the overlay to the front places it above the buttons and toolstrip, so it
        ' receives the selection click.
        ScreenCopy.BringToFront()
    End Sub

    Private Sub DrawScreen(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles ScreenCopy.Paint
        e.Graphics.DrawImage(ScreenBmp, 0, 0)
    End Sub

    Private Sub ScreenCopy_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ScreenCopy.MouseClick
        ' The click is in overlay coordinates, and it is used both as a snapshot index and as a
        ' screen coordinate for later ticks. These line up while the maximized borderless form
        ' covers the primary screen from its top-left corner.
        PixelLocation = e.Location
        PixelColour = ScreenBmp.GetPixel(e.X, e.Y)
        ' Disposing removes the overlay from the form, so each reselection builds a fresh one.
        ScreenCopy.Dispose()
        Me.WindowState = FormWindowState.Normal
        ToolStrip1.Visible = True
        Button1.Size = New Size(182, 50)
        Button2.Visible = True
        FormBorderStyle = Windows.Forms.FormBorderStyle.Fixed3D
        ' At 1000 ms, a change that reverts between two ticks goes unnoticed.
        Timer1.Interval = 1000
        Timer1.Start()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim g = Graphics.FromImage(PixelBmp)
        ' Only the one pixel at PixelLocation is copied into the 1x1 PixelBmp, so GetPixel(0, 0)
        ' reads the live colour at that point.
        g.CopyFromScreen(PixelLocation.X, PixelLocation.Y, 0, 0, New Size(1, 1))
        g.Dispose()
        If PixelBmp.GetPixel(0, 0) <> PixelColour Then
            ' Timer ticks keep firing while the modal message box pumps messages, so the timer
            ' must stop before the box to avoid stacked alerts.
            Timer1.Stop()
            Button1.Size = New Size(282, 50)
            Button2.Visible = False
            If ToolStripButton3.Checked = True Then
                My.Computer.Audio.Play(My.Resources.Alert, AudioPlayMode.Background)
            End If
            Button1.Text = "Select New Pixel"
            Dim Str As String = "Old " + PixelColour.ToString + vbCrLf + "New " + PixelBmp.GetPixel(0, 0).ToString
            MessageBox.Show(Str, "Pixel Color Change Detected", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.ServiceNotification)
            ' The sound plays in the background until the user closes the box, then it is cut off
            ' here.
            My.Computer.Audio.Stop()
        End If
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The button's checked state at startup decides the initial topmost setting.
        If ToolStripButton5.Checked = True Then Me.TopMost = True
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        If ToolStripButton3.Checked = True Then
            ToolStripButton3.Text = "Sound Alert: On"
        Else
            ToolStripButton3.Text = "Sound Alert: Off"
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim g = Graphics.FromImage(PixelBmp)
        g.CopyFromScreen(PixelLocation.X, PixelLocation.Y, 0, 0, New Size(1, 1))
        g.Dispose()
        ' PixelLocation and PixelColour are left as they are; only Button1 starts a new selection.
        Timer1.Stop()
        MessageBox.Show("Pixel color change detector stopped.")
        Button1.Text = "Select New Pixel"
        Button2.Visible = False
        Button1.Size = New Size(282, 50)
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        About.ShowDialog()
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        Dim Win As New Form
        Win.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedToolWindow
        Win.Width = 400
        Win.Height = 600
        Dim HelpBox As New TextBox
        With HelpBox
            .Parent = Win
            .Top = 5
            .Left = 5
            ' Subtracting 10 leaves a 5-pixel margin on each side, matching Left = 5.
            .Width = Win.Width - 10
            .Height = Win.Height - 55
            .Multiline = True
            .ScrollBars = System.Windows.Forms.ScrollBars.Both
            .ReadOnly = True
        End With
        Win.Show()
        HelpBox.Text = My.Resources.Help
    End Sub

    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        If ToolStripButton5.Checked = True Then
            ToolStripButton5.Text = "Top Most Window: Yes"
            Me.TopMost = True
        Else
            ToolStripButton5.Text = "Top Most Window: No"
            Me.TopMost = False
        End If
    End Sub
End Class
