Namespace SimpleScope
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SimpleForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.display_box = New System.Windows.Forms.PictureBox()
        Me.samples_label = New System.Windows.Forms.Label()
        Me.status_label = New System.Windows.Forms.Label()
        Me.a_vdiv_label = New System.Windows.Forms.Label()
        Me.a_vdiv_combo = New System.Windows.Forms.ComboBox()
        Me.b_vdiv_label = New System.Windows.Forms.Label()
        Me.b_vdiv_combo = New System.Windows.Forms.ComboBox()
        Me.t_div_label = New System.Windows.Forms.Label()
        Me.t_div_combo = New System.Windows.Forms.ComboBox()
        Me.points_label = New System.Windows.Forms.Label()
        Me.points_updown = New System.Windows.Forms.NumericUpDown()
        Me.freq_label = New System.Windows.Forms.Label()
        Me.freq_combo = New System.Windows.Forms.ComboBox()
        Me.amplitude_label = New System.Windows.Forms.Label()
        Me.amplitude_updown = New System.Windows.Forms.NumericUpDown()
        Me.trigger_level_label = New System.Windows.Forms.Label()
        Me.trigger_level_updown = New System.Windows.Forms.NumericUpDown()
        Me.trig_source_label = New System.Windows.Forms.Label()
        Me.trig_source_combo = New System.Windows.Forms.ComboBox()
        Me.mode_label = New System.Windows.Forms.Label()
        Me.mode_combo = New System.Windows.Forms.ComboBox()
        Me.pattern_label = New System.Windows.Forms.Label()
        Me.pattern_updown = New System.Windows.Forms.NumericUpDown()
        Me.acquire_button = New System.Windows.Forms.Button()
        Me.unit_label = New System.Windows.Forms.Label()
        Me.unit_updown = New System.Windows.Forms.NumericUpDown()
        Me.interface_label = New System.Windows.Forms.Label()
        Me.interface_combo = New System.Windows.Forms.ComboBox()
        Me.ip_label = New System.Windows.Forms.Label()
        Me.ip_textbox = New System.Windows.Forms.TextBox()
        Me.connect_button = New System.Windows.Forms.Button()
        Me.function_label = New System.Windows.Forms.Label()
        Me.function_updown = New System.Windows.Forms.NumericUpDown()
        Me.parameter_label = New System.Windows.Forms.Label()
        Me.parameter_updown = New System.Windows.Forms.NumericUpDown()
        Me.send_label = New System.Windows.Forms.Label()
        Me.send_textbox = New System.Windows.Forms.TextBox()
        Me.call_button = New System.Windows.Forms.Button()
        Me.result_label = New System.Windows.Forms.Label()
        Me.received_label = New System.Windows.Forms.Label()
        Me.frame_label = New System.Windows.Forms.Label()
        Me.frame_updown = New System.Windows.Forms.NumericUpDown()
        Me.frames_label = New System.Windows.Forms.Label()
        Me.poll_timer = New System.Windows.Forms.Timer(Me.components)
        CType(Me.display_box, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.points_updown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.amplitude_updown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trigger_level_updown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pattern_updown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.unit_updown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.function_updown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.parameter_updown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.frame_updown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'display_box
        '
        Me.display_box.BackColor = System.Drawing.Color.Black
        Me.display_box.Location = New System.Drawing.Point(12, 12)
        Me.display_box.Name = "display_box"
        Me.display_box.Size = New System.Drawing.Size(500, 400)
        '
        'samples_label
        '
        Me.samples_label.AutoSize = True
        Me.samples_label.Location = New System.Drawing.Point(12, 420)
        Me.samples_label.Name = "samples_label"
        Me.samples_label.Text = "0 samples"
        '
        'status_label
        '
        Me.status_label.AutoSize = True
        Me.status_label.Location = New System.Drawing.Point(12, 445)
        Me.status_label.Name = "status_label"
        Me.status_label.Text = "runtime closed"
        '
        'a_vdiv_label
        '
        Me.a_vdiv_label.AutoSize = True
        Me.a_vdiv_label.Location = New System.Drawing.Point(530, 15)
        Me.a_vdiv_label.Name = "a_vdiv_label"
        Me.a_vdiv_label.Text = "A V/div"
        '
        'a_vdiv_combo
        '
        Me.a_vdiv_combo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.a_vdiv_combo.Location = New System.Drawing.Point(640, 12)
        Me.a_vdiv_combo.Name = "a_vdiv_combo"
        Me.a_vdiv_combo.Size = New System.Drawing.Size(110, 21)
        '
        'b_vdiv_label
        '
        Me.b_vdiv_label.AutoSize = True
        Me.b_vdiv_label.Location = New System.Drawing.Point(530, 42)
        Me.b_vdiv_label.Name = "b_vdiv_label"
        Me.b_vdiv_label.Text = "B V/div"
        '
        'b_vdiv_combo
        '
        Me.b_vdiv_combo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.b_vdiv_combo.Location = New System.Drawing.Point(640, 39)
        Me.b_vdiv_combo.Name = "b_vdiv_combo"
        Me.b_vdiv_combo.Size = New System.Drawing.Size(110, 21)
        '
        't_div_label
        '
        Me.t_div_label.AutoSize = True
        Me.t_div_label.Location = New System.Drawing.Point(530, 69)
        Me.t_div_label.Name = "t_div_label"
        Me.t_div_label.Text = "Time/div"
        '
        't_div_combo
        '
        Me.t_div_combo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.t_div_combo.Location = New System.Drawing.Point(640, 66)
        Me.t_div_combo.Name = "t_div_combo"
        Me.t_div_combo.Size = New System.Drawing.Size(110, 21)
        '
        'points_label
        '
        Me.points_label.AutoSize = True
        Me.points_label.Location = New System.Drawing.Point(530, 96)
        Me.points_label.Name = "points_label"
        Me.points_label.Text = "Points"
        '
        'points_updown
        '
        Me.points_updown.Location = New System.Drawing.Point(640, 93)
        Me.points_updown.Maximum = New Decimal(New Integer() {16384, 0, 0, 0})
        Me.points_updown.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.points_updown.Name = "points_updown"
        Me.points_updown.Size = New System.Drawing.Size(110, 20)
        Me.points_updown.Value = New Decimal(New Integer() {1000, 0, 0, 0})
        '
        'freq_label
        '
        Me.freq_label.AutoSize = True
        Me.freq_label.Location = New System.Drawing.Point(530, 123)
        Me.freq_label.Name = "freq_label"
        Me.freq_label.Text = "Frequency"
        '
        'freq_combo
        '
        Me.freq_combo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.freq_combo.Location = New System.Drawing.Point(640, 120)
        Me.freq_combo.Name = "freq_combo"
        Me.freq_combo.Size = New System.Drawing.Size(110, 21)
        '
        'amplitude_label
        '
        Me.amplitude_label.AutoSize = True
        Me.amplitude_label.Location = New System.Drawing.Point(530, 150)
        Me.amplitude_label.Name = "amplitude_label"
        Me.amplitude_label.Text = "Amplitude (V)"
        '
        'amplitude_updown
        '
        Me.amplitude_updown.DecimalPlaces = 2
        Me.amplitude_updown.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.amplitude_updown.Location = New System.Drawing.Point(640, 147)
        Me.amplitude_updown.Name = "amplitude_updown"
        Me.amplitude_updown.Size = New System.Drawing.Size(110, 20)
        Me.amplitude_updown.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'trigger_level_label
        '
        Me.trigger_level_label.AutoSize = True
        Me.trigger_level_label.Location = New System.Drawing.Point(530, 177)
        Me.trigger_level_label.Name = "trigger_level_label"
        Me.trigger_level_label.Text = "Trigger (V)"
        '
        'trigger_level_updown
        '
        Me.trigger_level_updown.DecimalPlaces = 2
        Me.trigger_level_updown.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.trigger_level_updown.Location = New System.Drawing.Point(640, 174)
        Me.trigger_level_updown.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.trigger_level_updown.Name = "trigger_level_updown"
        Me.trigger_level_updown.Size = New System.Drawing.Size(110, 20)
        '
        'trig_source_label
        '
        Me.trig_source_label.AutoSize = True
        Me.trig_source_label.Location = New System.Drawing.Point(530, 204)
        Me.trig_source_label.Name = "trig_source_label"
        Me.trig_source_label.Text = "Trigger source"
        '
        'trig_source_combo
        '
        Me.trig_source_combo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.trig_source_combo.Location = New System.Drawing.Point(640, 201)
        Me.trig_source_combo.Name = "trig_source_combo"
        Me.trig_source_combo.Size = New System.Drawing.Size(110, 21)
        '
        'mode_label
        '
        Me.mode_label.AutoSize = True
        Me.mode_label.Location = New System.Drawing.Point(530, 231)
        Me.mode_label.Name = "mode_label"
        Me.mode_label.Text = "Mode"
        '
        'mode_combo
        '
        Me.mode_combo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.mode_combo.Location = New System.Drawing.Point(640, 228)
        Me.mode_combo.Name = "mode_combo"
        Me.mode_combo.Size = New System.Drawing.Size(110, 21)
        '
        'pattern_label
        '
        Me.pattern_label.AutoSize = True
        Me.pattern_label.Location = New System.Drawing.Point(530, 258)
        Me.pattern_label.Name = "pattern_label"
        Me.pattern_label.Text = "Pattern"
        '
        'pattern_updown
        '
        Me.pattern_updown.Location = New System.Drawing.Point(640, 255)
        Me.pattern_updown.Maximum = New Decimal(New Integer() {-1, 0, 0, 0})
        Me.pattern_updown.Name = "pattern_updown"
        Me.pattern_updown.Size = New System.Drawing.Size(110, 20)
        '
        'acquire_button
        '
        Me.acquire_button.Location = New System.Drawing.Point(640, 282)
        Me.acquire_button.Name = "acquire_button"
        Me.acquire_button.Size = New System.Drawing.Size(110, 23)
        Me.acquire_button.Text = "Acquire"
        '
        'unit_label
        '
        Me.unit_label.AutoSize = True
        Me.unit_label.Location = New System.Drawing.Point(530, 320)
        Me.unit_label.Name = "unit_label"
        Me.unit_label.Text = "Unit"
        '
        'unit_updown
        '
        Me.unit_updown.Location = New System.Drawing.Point(640, 317)
        Me.unit_updown.Name = "unit_updown"
        Me.unit_updown.Size = New System.Drawing.Size(110, 20)
        '
        'interface_label
        '
        Me.interface_label.AutoSize = True
        Me.interface_label.Location = New System.Drawing.Point(530, 347)
        Me.interface_label.Name = "interface_label"
        Me.interface_label.Text = "Interface"
        '
        'interface_combo
        '
        Me.interface_combo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.interface_combo.Location = New System.Drawing.Point(640, 344)
        Me.interface_combo.Name = "interface_combo"
        Me.interface_combo.Size = New System.Drawing.Size(110, 21)
        '
        'ip_label
        '
        Me.ip_label.AutoSize = True
        Me.ip_label.Location = New System.Drawing.Point(530, 374)
        Me.ip_label.Name = "ip_label"
        Me.ip_label.Text = "IP address"
        '
        'ip_textbox
        '
        Me.ip_textbox.Location = New System.Drawing.Point(640, 371)
        Me.ip_textbox.Name = "ip_textbox"
        Me.ip_textbox.Size = New System.Drawing.Size(110, 20)
        '
        'connect_button
        '
        Me.connect_button.Location = New System.Drawing.Point(640, 398)
        Me.connect_button.Name = "connect_button"
        Me.connect_button.Size = New System.Drawing.Size(110, 23)
        Me.connect_button.Text = "Connect"
        '
        'function_label
        '
        Me.function_label.AutoSize = True
        Me.function_label.Location = New System.Drawing.Point(530, 436)
        Me.function_label.Name = "function_label"
        Me.function_label.Text = "Function"
        '
        'function_updown
        '
        Me.function_updown.Location = New System.Drawing.Point(640, 433)
        Me.function_updown.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.function_updown.Name = "function_updown"
        Me.function_updown.Size = New System.Drawing.Size(110, 20)
        '
        'parameter_label
        '
        Me.parameter_label.AutoSize = True
        Me.parameter_label.Location = New System.Drawing.Point(530, 463)
        Me.parameter_label.Name = "parameter_label"
        Me.parameter_label.Text = "Parameter"
        '
        'parameter_updown
        '
        Me.parameter_updown.DecimalPlaces = 3
        Me.parameter_updown.Location = New System.Drawing.Point(640, 460)
        Me.parameter_updown.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.parameter_updown.Minimum = New Decimal(New Integer() {1000000, 0, 0, -2147483648})
        Me.parameter_updown.Name = "parameter_updown"
        Me.parameter_updown.Size = New System.Drawing.Size(110, 20)
        '
        'send_label
        '
        Me.send_label.AutoSize = True
        Me.send_label.Location = New System.Drawing.Point(530, 490)
        Me.send_label.Name = "send_label"
        Me.send_label.Text = "Text to send"
        '
        'send_textbox
        '
        Me.send_textbox.Location = New System.Drawing.Point(640, 487)
        Me.send_textbox.MaxLength = 1000
        Me.send_textbox.Name = "send_textbox"
        Me.send_textbox.Size = New System.Drawing.Size(110, 20)
        '
        'call_button
        '
        Me.call_button.Location = New System.Drawing.Point(640, 514)
        Me.call_button.Name = "call_button"
        Me.call_button.Size = New System.Drawing.Size(110, 23)
        Me.call_button.Text = "Call"
        '
        'result_label
        '
        Me.result_label.AutoSize = True
        Me.result_label.Location = New System.Drawing.Point(530, 541)
        Me.result_label.Name = "result_label"
        Me.result_label.Text = "Result"
        '
        'received_label
        '
        Me.received_label.AutoSize = True
        Me.received_label.Location = New System.Drawing.Point(530, 561)
        Me.received_label.Name = "received_label"
        Me.received_label.Text = "Received"
        '
        'frame_label
        '
        Me.frame_label.AutoSize = True
        Me.frame_label.Location = New System.Drawing.Point(530, 589)
        Me.frame_label.Name = "frame_label"
        Me.frame_label.Text = "Frame"
        '
        'frame_updown
        '
        Me.frame_updown.Location = New System.Drawing.Point(640, 586)
        Me.frame_updown.Name = "frame_updown"
        Me.frame_updown.Size = New System.Drawing.Size(110, 20)
        '
        'frames_label
        '
        Me.frames_label.AutoSize = True
        Me.frames_label.Location = New System.Drawing.Point(530, 613)
        Me.frames_label.Name = "frames_label"
        Me.frames_label.Text = "0 frames"
        '
        'poll_timer
        '
        Me.poll_timer.Enabled = True
        '
        'SimpleForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(764, 643)
        Me.Controls.Add(Me.frames_label)
        Me.Controls.Add(Me.frame_updown)
        Me.Controls.Add(Me.frame_label)
        Me.Controls.Add(Me.received_label)
        Me.Controls.Add(Me.result_label)
        Me.Controls.Add(Me.call_button)
        Me.Controls.Add(Me.send_textbox)
        Me.Controls.Add(Me.send_label)
        Me.Controls.Add(Me.parameter_updown)
        Me.Controls.Add(Me.parameter_label)
        Me.Controls.Add(Me.function_updown)
        Me.Controls.Add(Me.function_label)
        Me.Controls.Add(Me.connect_button)
        Me.Controls.Add(Me.ip_textbox)
        Me.Controls.Add(Me.ip_label)
        Me.Controls.Add(Me.interface_combo)
        Me.Controls.Add(Me.interface_label)
        Me.Controls.Add(Me.unit_updown)
        Me.Controls.Add(Me.unit_label)
        Me.Controls.Add(Me.acquire_button)
        Me.Controls.Add(Me.pattern_updown)
        Me.Controls.Add(Me.pattern_label)
        Me.Controls.Add(Me.mode_combo)
        Me.Controls.Add(Me.mode_label)
        Me.Controls.Add(Me.trig_source_combo)
        Me.Controls.Add(Me.trig_source_label)
        Me.Controls.Add(Me.trigger_level_updown)
        Me.Controls.Add(Me.trigger_level_label)
        Me.Controls.Add(Me.amplitude_updown)
        Me.Controls.Add(Me.amplitude_label)
        Me.Controls.Add(Me.freq_combo)
        Me.Controls.Add(Me.freq_label)
        Me.Controls.Add(Me.points_updown)
        Me.Controls.Add(Me.points_label)
        Me.Controls.Add(Me.t_div_combo)
        Me.Controls.Add(Me.t_div_label)
        Me.Controls.Add(Me.b_vdiv_combo)
        Me.Controls.Add(Me.b_vdiv_label)
        Me.Controls.Add(Me.a_vdiv_combo)
        Me.Controls.Add(Me.a_vdiv_label)
        Me.Controls.Add(Me.status_label)
        Me.Controls.Add(Me.samples_label)
        Me.Controls.Add(Me.display_box)
        Me.Name = "SimpleForm"
        Me.Text = "Simple Scope"
        CType(Me.display_box, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.points_updown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.amplitude_updown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trigger_level_updown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pattern_updown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.unit_updown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.function_updown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.parameter_updown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.frame_updown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents display_box As System.Windows.Forms.PictureBox
    Friend WithEvents samples_label As System.Windows.Forms.Label
    Friend WithEvents status_label As System.Windows.Forms.Label
    Friend WithEvents a_vdiv_label As System.Windows.Forms.Label
    Friend WithEvents a_vdiv_combo As System.Windows.Forms.ComboBox
    Friend WithEvents b_vdiv_label As System.Windows.Forms.Label
    Friend WithEvents b_vdiv_combo As System.Windows.Forms.ComboBox
    Friend WithEvents t_div_label As System.Windows.Forms.Label
    Friend WithEvents t_div_combo As System.Windows.Forms.ComboBox
    Friend WithEvents points_label As System.Windows.Forms.Label
    Friend WithEvents points_updown As System.Windows.Forms.NumericUpDown
    Friend WithEvents freq_label As System.Windows.Forms.Label
    Friend WithEvents freq_combo As System.Windows.Forms.ComboBox
    Friend WithEvents amplitude_label As System.Windows.Forms.Label
    Friend WithEvents amplitude_updown As System.Windows.Forms.NumericUpDown
    Friend WithEvents trigger_level_label As System.Windows.Forms.Label
    Friend WithEvents trigger_level_updown As System.Windows.Forms.NumericUpDown
    Friend WithEvents trig_source_label As System.Windows.Forms.Label
    Friend WithEvents trig_source_combo As System.Windows.Forms.ComboBox
    Friend WithEvents mode_label As System.Windows.Forms.Label
    Friend WithEvents mode_combo As System.Windows.Forms.ComboBox
    Friend WithEvents pattern_label As System.Windows.Forms.Label
    Friend WithEvents pattern_updown As System.Windows.Forms.NumericUpDown
    Friend WithEvents acquire_button As System.Windows.Forms.Button
    Friend WithEvents unit_label As System.Windows.Forms.Label
    Friend WithEvents unit_updown As System.Windows.Forms.NumericUpDown
    Friend WithEvents interface_label As System.Windows.Forms.Label
    Friend WithEvents interface_combo As System.Windows.Forms.ComboBox
    Friend WithEvents ip_label As System.Windows.Forms.Label
    Friend WithEvents ip_textbox As System.Windows.Forms.TextBox
    Friend WithEvents connect_button As System.Windows.Forms.Button
    Friend WithEvents function_label As System.Windows.Forms.Label
    Friend WithEvents function_updown As System.Windows.Forms.NumericUpDown
    Friend WithEvents parameter_label As System.Windows.Forms.Label
    Friend WithEvents parameter_updown As System.Windows.Forms.NumericUpDown
    Friend WithEvents send_label As System.Windows.Forms.Label
    Friend WithEvents send_textbox As System.Windows.Forms.TextBox
    Friend WithEvents call_button As System.Windows.Forms.Button
    Friend WithEvents result_label As System.Windows.Forms.Label
    Friend WithEvents received_label As System.Windows.Forms.Label
    Friend WithEvents frame_label As System.Windows.Forms.Label
    Friend WithEvents frame_updown As System.Windows.Forms.NumericUpDown
    Friend WithEvents frames_label As System.Windows.Forms.Label
    Friend WithEvents poll_timer As System.Windows.Forms.Timer
End Class
End Namespace
