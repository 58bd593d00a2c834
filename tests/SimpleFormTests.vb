<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each job of the window, run through its controls as a user runs it, with the driver stand-in behind it.
''' </summary>
Public Class SimpleFormTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance per test, so each test gets a fresh window and load.
    ''' </summary>
    Private form As New SimpleForm
    ''' <summary>
    ''' A second instance used to close the unit and read its status independently of the window.
    ''' </summary>
    Private unit As New zenraro_intf ' the same stand-in unit, seen from outside the window

    Public Sub New()
        ' Starts each test from a closed unit; Show then raises Load, which runs scope_init.
        unit.scope_close()
        form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
    End Sub

    Private Function find(Of T As Control)(ByVal name As String) As T
        ' Looks only at the form's direct controls; a missing name gives Nothing.
        Return CType(form.Controls(name), T)
    End Function

    Private Function text_of(ByVal name As String) As String
        Return form.Controls(name).Text
    End Function

    ' Runs the window's message loop, and so its timer, until done() or 5 s
    Private Sub pump_until(ByVal done As Func(Of Boolean))
        Dim limit As DateTime = DateTime.Now.AddSeconds(5)
        While Not done() AndAlso DateTime.Now < limit
            ' The window's timer ticks only while messages are pumped.
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    Private Sub acquire(ByVal samples_text As String)
        find(Of Button)("acquire_button").PerformClick()
        ' Waits for the timer to read the waveform and fill the label.
        pump_until(Function() text_of("samples_label") = samples_text)
        Assert.Equal(samples_text, text_of("samples_label"))
    End Sub

    <Fact>
    Public Sub start_fills_the_lists_at_the_init_settings_and_opens_the_unit()
        Assert.Equal("500mV", text_of("a_vdiv_combo"))
        Assert.Equal("500mV", text_of("b_vdiv_combo"))
        Assert.Equal("1.00ms", text_of("t_div_combo"))
        Assert.Equal("1.00kHz", text_of("freq_combo"))
        Assert.Equal("Chan A", text_of("trig_source_combo"))
        Assert.Equal("Auto", text_of("mode_combo"))
        Assert.Equal("USB", text_of("interface_combo"))
        ' Load's scope_init leaves the unit open.
        Assert.Equal("open", text_of("status_label"))
    End Sub

    <Fact>
    Public Sub timer_shows_the_unit_status()
        ' Only the timer refreshes the label after this, so the test waits for a tick.
        unit.scope_close()
        pump_until(Function() text_of("status_label") <> "open")
        Assert.Equal("runtime closed", text_of("status_label"))
    End Sub

    <Fact>
    Public Sub connect_opens_a_closed_unit()
        unit.scope_close()
        find(Of Button)("connect_button").PerformClick()
        Assert.Equal(zenraro_intf.c_open, unit.get_CAU_status())
        Assert.Equal("open", text_of("status_label"))
    End Sub

    <Fact>
    Public Sub settings_reach_the_unit()
        find(Of ComboBox)("t_div_combo").SelectedIndex = Array.IndexOf(unit.t_div, 0.002)
        find(Of NumericUpDown)("points_updown").Value = 500
        ' 500 samples at 40 µs span 20 ms, ten 2 ms divisions.
        acquire("500 samples, dt 40.0us")
    End Sub

    <Fact>
    Public Sub acquire_draws_each_trace_against_its_own_scale()
        find(Of ComboBox)("b_vdiv_combo").SelectedIndex = Array.IndexOf(unit.v_div, 1.0)
        acquire("1000 samples, dt 10.0us")
        Dim box As PictureBox = find(Of PictureBox)("display_box")
        Dim picture As New Bitmap(box.Width, box.Height)
        box.DrawToBitmap(picture, New Rectangle(0, 0, box.Width, box.Height))
        ' A quarter period after the trigger at the centre both channels peak at 1 V: A on +/-2 V, B on +/-4 V
        Dim x As Integer = CInt(box.ClientSize.Width * 0.525), h As Integer = box.ClientSize.Height
        Dim rows = Enumerable.Range(0, h)
        ' Scans from the top for the first pixel of exactly the trace colour; First throws if none
        ' is found.
        Dim a_row As Integer = rows.First(Function(y) picture.GetPixel(x, y).ToArgb = Color.Yellow.ToArgb)
        Dim b_row As Integer = rows.First(Function(y) picture.GetPixel(x, y).ToArgb = Color.Cyan.ToArgb)
        ' A at 500 mV/div spans +/-2 V, so 1 V sits a quarter down; +/-3 pixels allowed.
        Assert.InRange(a_row, h \ 4 - 3, h \ 4 + 3)
        ' B at 1 V/div spans +/-4 V, so 1 V sits at (4 - 1) / 8 = 3/8 of the height.
        Assert.InRange(b_row, h * 3 \ 8 - 3, h * 3 \ 8 + 3)
    End Sub

    <Fact>
    Public Sub call_sends_the_text_and_shows_the_reply()
        find(Of NumericUpDown)("function_updown").Value = 7
        find(Of NumericUpDown)("parameter_updown").Value = 2.5D
        find(Of TextBox)("send_textbox").Text = "hello"
        find(Of Button)("call_button").PerformClick()
        Assert.Equal("Result 2.5", text_of("result_label"))
        Assert.Equal("Received hello", text_of("received_label"))
    End Sub

    <Fact>
    Public Sub frame_number_shows_the_frames_held()
        acquire("1000 samples, dt 10.0us")
        find(Of NumericUpDown)("frame_updown").Value = 1
        Assert.Equal("1 frames", text_of("frames_label"))
    End Sub

    <Fact>
    Public Sub closing_the_window_closes_the_unit()
        ' Close raises FormClosed, which closes the unit.
        form.Close()
        Assert.Equal(zenraro_intf.c_runtime_closed, unit.get_CAU_status())
    End Sub
End Class
