Imports System.Reflection
Imports Pixel_Detector

' WinForms under Mono wants one UI thread at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class Form1Tests
    ''' <summary>
    ''' Reflection flags for the private instance members the tests read from Form1, the message
    ''' box, the audio object and Control.
    ''' </summary>
    Const Hidden As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    ' Hands the first modal window that opens while action runs to handler, which must close it.
    Private Shared Sub WithModal(ByVal action As Action, ByVal handler As Action(Of Form))
        ' A WinForms timer ticks on the UI thread only while messages are pumped, so it fires
        ' inside the modal loop that action starts, checking every 100 ms.
        Dim Watch As New Timer With {.Interval = 100}
        AddHandler Watch.Tick, Sub()
                                   For Each f As Form In Application.OpenForms
                                       If f.Modal Then
                                           ' Stopped before handler runs, so the handler is called
                                           ' at most once even if a later modal window opens.
                                           Watch.Stop()
                                           handler(f)
                                           Exit For
                                       End If
                                   Next
                               End Sub
        Watch.Start()
        Try
            action()
        Finally
            ' Disposed in Finally, so a timer still waiting because no modal window opened cannot
            ' fire during a later test.
            Watch.Dispose()
        End Try
    End Sub

    ' The text of the message box that action shows, closed as soon as it opens.
    Private Shared Function MessageOf(ByVal action As Action) As String
        ' Stays Nothing when no modal window opens during action, which lets a test assert that no
        ' message was shown.
        Dim Text As String = Nothing
        WithModal(action, Sub(box)
                              ' Builds "caption: message" from the window's Text and its private
                              ' msgbox_text field, so an empty caption gives a result starting
                              ' with ": ".
                              Text = box.Text + ": " + CStr(box.GetType().GetField("msgbox_text", Hidden).GetValue(box))
                              box.Close()
                          End Sub)
        Return Text
    End Function

    ' Pumps messages for ms milliseconds, so that Timer1 ticks as it does in the program.
    Private Shared Sub Pump(ByVal ms As Integer)
        Dim Watch = Diagnostics.Stopwatch.StartNew()
        ' Sleeping 20 ms between DoEvents calls keeps the loop from spinning while timer and paint
        ' messages still run.
        Do While Watch.ElapsedMilliseconds < ms
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    ' A borderless lime patch at a known point of the screen, for Form1 to watch.
    Private Shared Function ShowPatch() As Form
        ' At 600,500 with size 40x40, a point 10 pixels in lands at 610,510, well inside the lime
        ' area.
        Dim Patch As New Form With {.FormBorderStyle = FormBorderStyle.None, .StartPosition = FormStartPosition.Manual,
                                    .Bounds = New Rectangle(600, 500, 40, 40), .BackColor = Color.Lime, .ShowInTaskbar = False}
        Patch.Show()
        ' Gives the patch time to paint before any screen copy is taken, so the sampled pixel is
        ' lime.
        Pump(300)
        Return Patch
    End Function

    ' Select Pixel, then a click on the snapshot at the patch.
    Private Shared Function SelectPixelAt(ByVal patch As Form) As Form1
        Dim Main As New Form1
        Main.Show()
        Main.Button1.PerformClick()
        ' The screen copy shown after Select Pixel is reached through Form1's private ScreenCopy
        ' property.
        Dim Snapshot = CType(GetType(Form1).GetProperty("ScreenCopy", Hidden).GetValue(Main), Control)
        Assert.Same(Snapshot, Main.Controls(0))
        Assert.Equal("Reselect Pixel", Main.Button1.Text)
        ' OnMouseClick is protected, so it is invoked by reflection at the patch origin plus 10,
        ' which is 610,510 for the patch from ShowPatch.
        GetType(Control).GetMethod("OnMouseClick", Hidden).Invoke(Snapshot, New Object() {New MouseEventArgs(MouseButtons.Left, 1, patch.Left + 10, patch.Top + 10, 0)})
        ' Picking a point must dispose the snapshot.
        Assert.True(Snapshot.IsDisposed)
        Return Main
    End Function

    ' The sound that My.Computer.Audio last played.
    Private Shared Function AlertPlayed() As IO.Stream
        ' Reads the private m_Player field of the program's own My.Computer.Audio; Nothing means
        ' no sound has been played yet.
        Dim Player = GetType(Devices.Audio).GetField("m_Player", Hidden).GetValue(Pixel_Detector.My.MyProject.Computer.Audio)
        Return If(Player Is Nothing, Nothing, CType(Player, Media.SoundPlayer).Stream)
    End Function

    <Fact>
    Public Sub StartOpensForm1Topmost()
        Dim Seen As Form1 = Nothing
        Dim WasTopMost As Boolean
        ' App.Run blocks in its message loop until the main form closes, so this timer inspects
        ' and closes Form1 from inside that loop.
        Dim Watch As New Timer With {.Interval = 200}
        AddHandler Watch.Tick, Sub()
                                   Watch.Stop()
                                   Seen = Application.OpenForms.OfType(Of Form1).Single()
                                   WasTopMost = Seen.TopMost
                                   Seen.Close()
                               End Sub
        Watch.Start()
        ' Runs the program's real startup path rather than constructing Form1 directly.
        Dim App As New Pixel_Detector.My.MyApplication
        App.Run(New String() {})
        Assert.Equal("Pixel Change Detector", Seen.Text)
        Assert.True(WasTopMost)
    End Sub

    <Fact>
    Public Sub SoundAlertButtonTogglesItsText()
        Using Main As New Form1
            Main.Show()
            Main.ToolStripButton3.PerformClick()
            Assert.Equal("Sound Alert: Off", Main.ToolStripButton3.Text)
            ' Each click flips the label, so the second click returns it to On.
            Main.ToolStripButton3.PerformClick()
            Assert.Equal("Sound Alert: On", Main.ToolStripButton3.Text)
        End Using
    End Sub

    <Fact>
    Public Sub TopMostButtonTogglesTextAndTopMost()
        Using Main As New Form1
            Main.Show()
            Main.ToolStripButton5.PerformClick()
            Assert.Equal("Top Most Window: No", Main.ToolStripButton5.Text)
            Assert.False(Main.TopMost)
            Main.ToolStripButton5.PerformClick()
            Assert.Equal("Top Most Window: Yes", Main.ToolStripButton5.Text)
            Assert.True(Main.TopMost)
        End Using
    End Sub

    <Fact>
    Public Sub AboutButtonOpensAboutAndOkClosesIt()
        Dim Dialog As About = Nothing
        Dim Title As String = Nothing
        Using Main As New Form1
            Main.Show()
            ' About is expected to open modally, so WithModal hands it to the handler, which reads
            ' the title and presses OK.
            WithModal(AddressOf Main.ToolStripButton2.PerformClick, Sub(f)
                                                                        Dialog = CType(f, About)
                                                                        Title = Dialog.LabelTitle.Text
                                                                        Dialog.OKButton.PerformClick()
                                                                    End Sub)
        End Using
        ' Asserted after Main is disposed, using the title captured while the dialog was still
        ' open.
        Assert.Equal("Pixel Change Detector", Title)
        Assert.Equal(DialogResult.OK, Dialog.DialogResult)
        Assert.False(Dialog.Visible)
    End Sub

    <Fact>
    Public Sub HelpButtonShowsTheHelpText()
        Using Main As New Form1
            Main.Show()
            ' The help window is expected to be the next open form, so its index equals the count
            ' taken before the click.
            Dim Before = Application.OpenForms.Count
            Main.ToolStripButton4.PerformClick()
            Dim Win = Application.OpenForms(Before)
            Assert.Equal(Pixel_Detector.My.Resources.Help, Win.Controls.OfType(Of TextBox).Single().Text)
            Win.Close()
        End Using
    End Sub

    <Fact>
    Public Sub SelectPixelRecordsThePointAndItsSnapshotColour()
        Using Patch = ShowPatch(), Main = SelectPixelAt(Patch)
            Assert.Equal(New Point(610, 510), GetType(Form1).GetField("PixelLocation", Hidden).GetValue(Main))
            ' Compared by ARGB because a Color read from a pixel does not equal the named
            ' Color.Lime.
            Assert.Equal(Color.Lime.ToArgb(), CType(GetType(Form1).GetField("PixelColour", Hidden).GetValue(Main), Color).ToArgb())
            ' Picking a point starts Timer1 polling and shows Button2, the stop button.
            Assert.True(Main.Timer1.Enabled)
            Assert.True(Main.Button2.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub ChangeOfThePixelIsReportedWithOldAndNewColour()
        Using Patch = ShowPatch(), Main = SelectPixelAt(Patch)
            ' With the patch unchanged, 1.5 s of ticking must show no message and leave the timer
            ' running.
            Assert.Null(MessageOf(Sub() Pump(1500)))
            Assert.True(Main.Timer1.Enabled)
            Dim Message = MessageOf(Sub()
                                        ' Turning the patch red while pumping lets Timer1 see the
                                        ' change and show the message box that MessageOf closes.
                                        Patch.BackColor = Color.Red
                                        Pump(1500)
                                    End Sub)
            ' Old lime and new red appear in Color.ToString form, split over two lines.
            Assert.Equal("Pixel Color Change Detected: Old Color [A=255, R=0, G=255, B=0]" + vbCrLf + "New Color [A=255, R=255, G=0, B=0]", Message)
            Assert.False(Main.Timer1.Enabled)
            Assert.Equal("Select New Pixel", Main.Button1.Text)
            Assert.False(Main.Button2.Visible)
        End Using
        ' Sound alerts start On, as the toggle test shows, so a reported change must have played a
        ' sound.
        Assert.NotNull(AlertPlayed())
    End Sub

    <Fact>
    Public Sub StopDetectingStopsAndResetsTheButtons()
        Using Patch = ShowPatch(), Main = SelectPixelAt(Patch)
            ' The stop message has an empty caption, hence the leading ": " from MessageOf.
            Assert.Equal(": Pixel color change detector stopped.", MessageOf(AddressOf Main.Button2.PerformClick))
            Assert.False(Main.Timer1.Enabled)
            Assert.Equal("Select New Pixel", Main.Button1.Text)
            Assert.False(Main.Button2.Visible)
        End Using
    End Sub
End Class
