Namespace SimpleScope
''' <summary>
''' The oscilloscope window: one zenraro_intf behind the controls, polled by poll_timer.
''' </summary>
Public Class SimpleForm

    ''' <summary>
    ''' Every handler and the paint code go through this one instance, so the scales and times that
    ''' draw_trace reads from scope.acquire are the ones the last update_values set.
    ''' </summary>
    Private scope As New zenraro_intf
    ''' <summary>
    ''' Indexed directly by the code get_CAU_status returns, so the order must follow those status
    ''' codes; a code past the last entry throws.
    ''' </summary>
    Private status_names() As String = {"runtime closed", "closed", "open", "fault", "fault closed", "open pending"}
    Private started As Boolean ' settings reach the unit only once scope_init has run

    ' The last waveform read from the unit
    Private a_waveform(zenraro_intf.max_samples) As Single, b_waveform(zenraro_intf.max_samples) As Single
    ''' <summary>
    ''' Set by scope_read_waveform; only the first num_samples entries of each array belong to the
    ''' last read, and the arrays hold max_samples + 1 entries.
    ''' </summary>
    Private num_samples As UInteger
    ''' <summary>
    ''' Spacing between samples and time of sample 0, both from the same read; sample i lies at
    ''' t_zero + i * delta_t.
    ''' </summary>
    Private delta_t As Double, t_zero As Double

    ''' <summary>
    ''' Setting SelectedIndex below fires settings_changed, but started is still False, so nothing
    ''' reaches the unit until scope_init has run and started is set.
    ''' </summary>
    Private Sub SimpleForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        For Each v As Double In scope.v_div
            ' eng(0.5, 3) gives "500m", so this entry reads "500mV".
            a_vdiv_combo.Items.Add(scope.eng(v, 3) + "V")
            b_vdiv_combo.Items.Add(scope.eng(v, 3) + "V")
        Next
        For Each t As Double In scope.t_div
            t_div_combo.Items.Add(scope.eng(t, 3) + "s")
        Next
        For Each f As Double In scope.freqs
            freq_combo.Items.Add(scope.eng(f, 3) + "Hz")
        Next
        trig_source_combo.Items.AddRange(New Object() {"Chan A", "Chan B", "External", "Digital"})
        mode_combo.Items.AddRange(New Object() {"Single", "Auto", "Triggered", "Stop"})
        interface_combo.Items.AddRange(New Object() {"USB", "Ethernet find IP", "Ethernet first IP", "Ethernet find serial number"})

        ' the selections scope_init sets
        a_vdiv_combo.SelectedIndex = Array.IndexOf(scope.v_div, 0.5)
        b_vdiv_combo.SelectedIndex = a_vdiv_combo.SelectedIndex
        t_div_combo.SelectedIndex = Array.IndexOf(scope.t_div, 0.001)
        freq_combo.SelectedIndex = Array.IndexOf(scope.freqs, 1000.0)
        ' These constants are used as list positions, so the items added above must stay in the
        ' order of zenraro_intf's trig_, acq_ and if_ values.
        trig_source_combo.SelectedIndex = zenraro_intf.trig_chan_a
        mode_combo.SelectedIndex = zenraro_intf.acq_auto
        interface_combo.SelectedIndex = zenraro_intf.if_usb

        scope.scope_init()
        started = True
        show_status()
    End Sub

    Private Sub show_status()
        status_label.Text = status_names(scope.get_CAU_status())
    End Sub

    Private Sub connect_button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles connect_button.Click
        scope.zenraro_interface(CInt(unit_updown.Value), interface_combo.SelectedIndex, scope.string_to_IP(ip_textbox.Text))
        show_status()
    End Sub

    Private Sub settings_changed(ByVal sender As Object, ByVal e As EventArgs) Handles a_vdiv_combo.SelectedIndexChanged, _
       b_vdiv_combo.SelectedIndexChanged, t_div_combo.SelectedIndexChanged, points_updown.ValueChanged, freq_combo.SelectedIndexChanged, _
       amplitude_updown.ValueChanged, trigger_level_updown.ValueChanged, trig_source_combo.SelectedIndexChanged, _
       mode_combo.SelectedIndexChanged, pattern_updown.ValueChanged
        ' Guards against the SelectedIndex changes made during load, before scope_init.
        If Not started Then Return
        ' Each change sends the whole set of values, not just the one that changed; e.g. 1 V/div
        ' on B makes acquire.BMinScale -4.0, and 2 ms/div makes StopTime 0.01.
        scope.update_values(scope.v_div(a_vdiv_combo.SelectedIndex), scope.v_div(b_vdiv_combo.SelectedIndex), scope.t_div(t_div_combo.SelectedIndex), _
           points_updown.Value, scope.freqs(freq_combo.SelectedIndex), amplitude_updown.Value, trigger_level_updown.Value, _
           trig_source_combo.SelectedIndex, mode_combo.SelectedIndex, pattern_updown.Value)
        ' Called after update_values so the configuration applied includes this change.
        scope.scope_config()
        show_status()
        ' Repaints so the grid label and traces use the new scales.
        display_box.Invalidate()
    End Sub

    Private Sub acquire_button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles acquire_button.Click
        ' Only starts a capture; the waveform is picked up by poll_timer once check_for_samples
        ' reports it ready.
        scope.scope_acquire()
        show_status()
    End Sub

    Private Sub poll_timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles poll_timer.Tick
        ' Refreshing status on every tick is what shows a unit closed from elsewhere.
        show_status()
        If scope.check_for_samples() Then
            ' Fills both arrays and the count, spacing and start time by reference.
            scope.scope_read_waveform(a_waveform, b_waveform, num_samples, delta_t, t_zero)
            ' E.g. 500 samples over a 20 ms window read "500 samples, dt 40.0us".
            samples_label.Text = num_samples & " samples, dt " & scope.eng(delta_t, 3) & "s"
            display_box.Invalidate()
        End If
    End Sub

    Private Sub display_box_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles display_box.Paint
        Dim w As Single = display_box.ClientSize.Width, h As Single = display_box.ClientSize.Height
        ' Runs 0 To t_divisions inclusive, so both edges get a line.
        For i As Integer = 0 To zenraro_intf.t_divisions
            e.Graphics.DrawLine(Pens.DimGray, i * w / zenraro_intf.t_divisions, 0, i * w / zenraro_intf.t_divisions, h)
        Next
        For i As Integer = 0 To zenraro_intf.v_divisions
            e.Graphics.DrawLine(Pens.DimGray, 0, i * h / zenraro_intf.v_divisions, w, i * h / zenraro_intf.v_divisions)
        Next
        draw_trace(e.Graphics, Pens.Yellow, a_waveform, scope.acquire.AMinScale, scope.acquire.AMaxScale)
        ' Each channel is drawn against its own scale; B is drawn after A and covers it where they
        ' meet.
        draw_trace(e.Graphics, Pens.Cyan, b_waveform, scope.acquire.BMinScale, scope.acquire.BMaxScale)
        e.Graphics.DrawString("A " & a_vdiv_combo.Text & "/div  B " & b_vdiv_combo.Text & "/div  " & t_div_combo.Text & "/div", Font, Brushes.White, 2, 2)
    End Sub

    ' Sample i lies at t0 + i*dt across StartTime..StopTime, and its volts across min_scale..max_scale
    Private Sub draw_trace(ByVal g As Graphics, ByVal trace_pen As Pen, ByVal waveform() As Single, ByVal min_scale As Double, ByVal max_scale As Double)
        ' DrawLines needs at least two points; before any read num_samples is 0.
        If num_samples < 2 Then Return
        Dim w As Double = display_box.ClientSize.Width, h As Double = display_box.ClientSize.Height
        ' x runs from 0 at StartTime to w at StopTime.
        Dim span As Double = scope.acquire.StopTime - scope.acquire.StartTime
        Dim points(CInt(num_samples) - 1) As PointF
        For i As Integer = 0 To points.Length - 1
            ' y puts max_scale at the top and min_scale at the bottom: on -2..2 V, 1 V lands at (2
            ' - 1) / 4 * h = h / 4.
            points(i) = New PointF((t_zero + i * delta_t - scope.acquire.StartTime) / span * w, (max_scale - waveform(i)) / (max_scale - min_scale) * h)
        Next
        g.DrawLines(trace_pen, points)
    End Sub

    Private Sub call_button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles call_button.Click
        ' The zero byte marks the end of the text in tx_chars; CopyTo throws if the bytes don't
        ' fit.
        System.Text.Encoding.ASCII.GetBytes(send_textbox.Text & vbNullChar).CopyTo(scope.tx_chars, 0)
        ' With function 7, parameter 2.5 and text "hello", the labels read "Result 2.5" and
        ' "Received hello".
        result_label.Text = "Result " & scope.get_function(CUShort(function_updown.Value), parameter_updown.Value)
        ' The reply is read up to its first zero byte; with none, IndexOf gives -1 and GetString
        ' throws.
        received_label.Text = "Received " & System.Text.Encoding.ASCII.GetString(scope.rx_chars, 0, Array.IndexOf(scope.rx_chars, CByte(0)))
        show_status()
    End Sub

    Private Sub frame_updown_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles frame_updown.ValueChanged
        ' After one acquisition, frame 1 shows "1 frames".
        frames_label.Text = scope.get_function(CInt(frame_updown.Value)) & " frames"
        show_status()
    End Sub

    Private Sub SimpleForm_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' Stopped first so no tick calls the unit after it is closed.
        poll_timer.Stop()
        scope.scope_close()
    End Sub
End Class
End Namespace
