Imports System.Math
Namespace SimpleScope
''' <summary>
''' Holds one ZENRARO_ACQUIRE and the driver's output values as instance state, so every command
''' sends the current settings and receives its results into the same fields.
''' </summary>
Public Class zenraro_intf
    ' A class to declare,interface to and access the Zenraro Control Driver for the "Simple Scope" and "MicroScope" applications

    ' Commands for the Zenraro Control Driver
    Public Const c_init As UShort = 0
    Public Const c_acquire As UShort = 1
    Public Const c_replay As UShort = 2
    Public Const c_check As UShort = 3
    Public Const c_update As UShort = 4
    Public Const c_close As UShort = 5
    Public Const c_idle As UShort = 6
    Public Const c_function As UShort = 7
    Public Const c_get_frame As UShort = 8
    Public Const c_finish As UShort = 9

    ' Acquire modes
    Public Const acq_single As UShort = 0
    Public Const acq_auto As UShort = 1
    Public Const acq_triggered As UShort = 2
    Public Const acq_stop As UShort = 3

    ' Acquire Unit status values
    Public Const c_runtime_closed As UShort = 0
    Public Const c_closed As UShort = 1
    Public Const c_open As UShort = 2
    Public Const c_fault As UShort = 3
    Public Const c_fault_closed As UShort = 4
    Public Const c_open_pending As UShort = 5

    ' Trigger sources
    Public Const trig_chan_a As UShort = 0
    Public Const trig_chan_b As UShort = 1
    Public Const trig_ext As UShort = 2
    Public Const trig_dig As UShort = 3

    ' Interface sources
    Public Const if_usb As UShort = 0
    Public Const if_ethernet_find_ip As UShort = 1
    Public Const if_ethernet_first_ip As UShort = 2
    Public Const if_ethernet_find_sernum As UShort = 3

    ' The voltage or time ranges on each axis of a graph displaying waveforms
    Public v_div() As Double = {0.01, 0.02, 0.05, 0.1, 0.2, 0.5, 1, 2, 5} '(Volts)
    ''' <summary>
    ''' Ordered from slowest to fastest, 1 s down to 10 ns per division, which is the reverse order
    ''' of v_div.
    ''' </summary>
    Public t_div() As Double = {1, 0.5, 0.2, 0.1, 0.05, 0.02, 0.01, 5.0E-03, 0.002, 0.001, 5.0E-04, _
       0.0002, 1.0E-04, 5.0E-05, 0.00002, 1.0E-05, 5.0E-06, 0.000002, 0.000001, _
       5.0E-07, 2.0E-07, 1.0E-07, 5.0E-08, 2.0E-08, 1.0E-08} 'Secs

    Public freqs() As Double = {1, 2, 5, 10, 20, 50, 100, 200, 500, 1000, 2000, 5000, 10000, 20000, 50000, 100000, _
       200000, 500000, 1000000, 2000000, 5000000}

    'At present, the largest number of samples which an acquire can capture is of order 16384. This needs to be checked before using. 
    Public Const max_samples As UInteger = 16384

    ' The maximum number of characters which may be transferred, or (typically) returned by the ZenraroFunction call
    Public Const max_chars As UInteger = 1000

    ' The resolution of the display. This needs to be consistent with ZenraroIni.h
    Public Const t_divisions As UShort = 10
    Public Const v_divisions As UShort = 8

    ' Storage for waveforms returned by the Zenraro Control Driver
    Public a_samples(max_samples) As Single
    Public b_samples(max_samples) As Single
    Public dig_samples(max_samples) As UInt16

    Private scope_err As UInteger
    Private samples_required As Integer ' The waveform size requested
    Private samples_returned As UInteger ' The actual number of samples which have been returned

    Private dt As Double      ' timing offset between A/D samples
    Private t0 As Double      ' time origin. Should be zero, normally. 
    Private frames_returned As UInteger

    Public acquire As ZENRARO_ACQUIRE ' structure for declaring and storing the state of the controlled scope
    Private scope_error As ZENRARO_ERROR
    Private got_samples As Byte
    Private frame_number As Integer
    Private CAU_status As UInt16
    Private acquisition_unit As Integer

    ' Array for sending and receiving text through the ZenraroFunction command
    Public tx_chars(max_chars) As Byte, rx_chars(max_chars) As Byte
    Private function_result As Double ' The return value from the call

    ''' <summary>
    ''' Every command passes the whole acquire structure, samples_required and frame_number. Status,
    ''' timing and samples come back into the fields here, and the return value is CAU_status after
    ''' the call.
    ''' </summary>
    Public Function call_zenraro_control_driver(ByVal command As UShort) As UInt16
        ' call the dll with the specified command
        Zenraro_control.ZenraroControlDriver(acquisition_unit, command, acquire.StartTime, acquire.StopTime, samples_required, frame_number, acquire, _
           got_samples, t0, dt, samples_returned, frames_returned, a_samples, max_samples * 8, b_samples, max_samples * 8, _
           dig_samples, max_samples * 2, CAU_status, scope_error)
        call_zenraro_control_driver = CAU_status
    End Function

    ''' <summary>
    ''' Fill tx_chars before calling, since any text reply arrives in rx_chars. A call with a single
    ''' Integer argument resolves to the other overload, which sends c_function instead.
    ''' </summary>
    Public Function get_function(ByVal cmd_value As UInt16, ByVal cmd_parameter As Double) As Double
        ' Send a command to the Zenraro control driver which results in a value being returned
        Zenraro_control.ZenraroFunction(acquisition_unit, cmd_value, cmd_parameter, tx_chars, max_chars, function_result, rx_chars, max_chars, scope_error)
        get_function = function_result
    End Function

    Public Function scope_init() As UInt16
        ' set up for a single acquisition capturing one division of a sine wave.
        acquire.AcquireMode = acq_auto
        acquire.AcquisitionMode = 1
        acquire.Acquirer = 4    ' a system with 8 MHz samples per second, 2 channels and a samples size of 8K samples
        acquire.TransferChans = 2

        acquire.AMaxScale = 2
        acquire.AMinScale = -2
        acquire.BMaxScale = 2
        acquire.BMinScale = -2
        acquire.AProbe = 0
        acquire.BProbe = 0
        acquire.ACoupling = 1
        acquire.BCoupling = 1
        acquire.ABandwidth = 1 ' width of chan A input circuitry
        acquire.BBandwidth = 1 ' width of chan B input circuitry

        acquire.TriggerSource = trig_chan_a
        acquire.TriggerAmplitude = 0
        acquire.ATriggerAmplitude = 0
        acquire.BTriggerAmplitude = 0
        acquire.TriggerFilter = 0
        acquire.TrigSlope = 0

        acquire.TriggerHoldoff = 0

        acquire.DigPatternRqd = 0  ' no pattern required, so don't care
        acquire.DigPattern = 0
        acquire.ExtTrigThreshold = 0.0E-02
        acquire.DigInputThreshold = 2.0

        'Set up for a one frame sweep between +/5 mS 
        acquire.StartTime = -5.0E-03
        acquire.StopTime = 5.0E-03
        acquire.Port = 0

        acquire.NumDivisions = t_divisions
        acquire.NumSeqFrames = 1
        acquire.NumBuffers = 2

        ' 1 kHz puts one cycle in each 1 ms division.
        acquire.SigGenFreq = 1000
        acquire.SigGenAmp = 1
        acquire.SigGenOffset = 0
        acquire.SigGenWaveform = 0
        acquire.SigGenSweep = 0
        acquire.SigGenFunc = 0

        acquire.SigGenFreq2 = 0
        acquire.SigGenPhase = 0

        ' Trigger2 options
        acquire.Trig2Function = 0
        acquire.MinTriggerPeriod = 1E-07
        acquire.MaxTriggerPeriod = 1
        acquire.TriggerCount = 1

        acquire.Trig2Slope = 0
        acquire.Trig2SourceChan = trig_chan_a
        acquire.Trig2Level = 0

        acquire.DigPattern2Rqd = 0  ' no pattern required, so don't care
        acquire.DigPattern2 = 0
        acquire.Trigger2Source = 0

        acquire.WaveformAverages = 1
        acquire.ValueChanged = 1
        acquire.SamplerResolution = 0

        samples_required = 1000 ' Ask the Acquire Unit for 1 frame of 1000 samples

        acquire.IntfSource = if_usb ' interface through USB
        acquire.TCPPort = 53270 ' define the listening port for data in TCP mode

        acquire.TCPAdr = &HC0A80168UI 'define the CAS111's IP address - Normally specified by the DHCP protocol over the network

        acquire.CAUSerNumHi = 0 'Zero the serial number of the CAU for which this AcquireDefinition is valid
        acquire.CAUSerNumLo = 0
        acquire.UnitsAreLinked = False

        acquire.ExtSampleClock = 0
        acquire.UpdateRate = 0  ' zero means "read"

        acquire.TransferSize = 0  '( NB Updated by several values, including waveform length & number of samples)

        frame_number = 0
        acquisition_unit = 0

        scope_init = call_zenraro_control_driver(c_init)

        ' Cleared after the call, so whatever c_init left in got_samples is discarded.
        got_samples = 0

    End Function

    ''' <summary>
    ''' Probes with c_idle first so an already open unit is not initialised again. In that case it
    ''' returns 0, otherwise the status from c_init. CUInt throws OverflowException if TCP_adr
    ''' exceeds UInt32.MaxValue.
    ''' </summary>
    Public Function zenraro_interface(ByVal unit_index As Integer, ByVal Intf_source As UInt16, ByVal TCP_adr As UInt64) As UInt16
        ' Open an interface to the Zenraro Control Library
        acquire.ValueChanged += 1
        acquire.IntfSource = Intf_source
        acquire.TCPAdr = CUInt(TCP_adr)
        acquisition_unit = unit_index
        CAU_status = call_zenraro_control_driver(c_idle)
        If CAU_status = c_open Then
            zenraro_interface = 0
        Else
            zenraro_interface = call_zenraro_control_driver(c_init)
        End If

    End Function 'zenraro_interface


    ''' <summary>
    ''' The c_close status is discarded, and only the c_finish status is returned.
    ''' </summary>
    Public Function scope_close() As UInt16
        ' Ask the Acquire Unit to safely terminate and tidy up
        call_zenraro_control_driver(c_close)

        Return call_zenraro_control_driver(c_finish)

    End Function 'scope_close

    ''' <summary>
    ''' Only changes fields in acquire, and nothing reaches the driver until the next driver call.
    ''' With v_divisions = 8, a_div = 0.5 gives ±2 V. With t_divisions = 10, time_div = 0.001 gives
    ''' ±5 ms.
    ''' </summary>
    Public Sub update_values(ByVal a_div As Double, ByVal b_div As Double, ByVal time_div As Double, ByVal number_of_points As Integer, _
       ByVal freq As Double, ByVal sigvolts As Double, ByVal trigvolts As Double, ByVal trig_chan As UInt32, ByVal trigger_action As UInt16, ByVal dig_pattern As UInt32)

        acquire.AMaxScale = v_divisions * a_div / 2
        acquire.AMinScale = -acquire.AMaxScale
        acquire.BMaxScale = v_divisions * b_div / 2
        acquire.BMinScale = -acquire.BMaxScale
        acquire.StopTime = (t_divisions * time_div) / 2
        acquire.StartTime = -acquire.StopTime
        acquire.SigGenFreq = freq
        acquire.SigGenAmp = sigvolts
        acquire.TriggerAmplitude = trigvolts
        acquire.TriggerSource = trig_chan
        samples_required = number_of_points
        acquire.AcquireMode = trigger_action
        acquire.ValueChanged += 1

        ' TriggerAmplitude already holds trigvolts for every source, and the external and digital
        ' cases also set their own thresholds.
        Select Case (trig_chan)
            Case trig_chan_a
                acquire.TriggerAmplitude = trigvolts
            Case trig_chan_b
                acquire.TriggerAmplitude = trigvolts
            Case trig_ext
                acquire.ExtTrigThreshold = trigvolts
            Case trig_dig
                acquire.DigInputThreshold = trigvolts
        End Select

        acquire.DigPattern = dig_pattern

    End Sub 'update_values

    Public Function scope_config() As UInt16
        ' Send parameters to the Acquire Unit without requesting an aquisition
        scope_config = call_zenraro_control_driver(c_update)
    End Function

    Public Function scope_acquire() As UInt16
        ' Actuate an acquisition and request that the hardware arms itself
        Return call_zenraro_control_driver(c_acquire)
    End Function

    ''' <summary>
    ''' Both arrays must hold at least samples_returned elements or an IndexOutOfRangeException is
    ''' thrown. Digital samples are not copied. The values reflect whatever the latest driver call
    ''' left, whichever command it was.
    ''' </summary>
    Public Function scope_read_waveform(ByRef a_waveform() As Single, ByRef b_waveform() As Single, ByRef num_samples As UInteger, ByRef delta_t As Double, ByRef t_zero As Double) As UInt16
        ' Copy the samples from the internal waveform array and return the Acquire Unit status
        Dim i As UInteger

        ' With samples_returned = 0 the UInteger expression samples_returned - 1 would throw
        ' OverflowException.
        If (samples_returned > 0) Then
            For i = 0 To samples_returned - 1
                a_waveform(i) = a_samples(i)
                b_waveform(i) = b_samples(i)
            Next
        End If
        delta_t = dt
        t_zero = t0
        num_samples = samples_returned
        Return CAU_status

    End Function

    ''' <summary>
    ''' Only the driver call fills got_samples, and any nonzero flag converts to True.
    ''' </summary>
    Public Function check_for_samples() As Boolean
        ' Poll the Acquire Unit to see if it has captured a waveform. Don't copy the waveform into the internal buffer if not
        ' requires callers to create their own waveforms array
        call_zenraro_control_driver(c_check)
        ' check if samples have been acquired yet 
        If got_samples <> 0 Then
            got_samples = 255
        End If
        Return got_samples
    End Function

    Public Function get_CAU_status() As UInt16
        ' c_idle serves as a status poll, but it still sends the current acquire settings.
        call_zenraro_control_driver(c_idle)
        Return CAU_status
    End Function

    ''' <summary>
    ''' frame_number stays set, so every later driver call also sends this value.
    ''' </summary>
    Public Function get_function(ByVal cmd_value As Integer) As Integer
        ' calls a function in the Acquire Unit which returns number of frames as opposed to actual samples
        frame_number = cmd_value

        call_zenraro_control_driver(c_function)

        Return CInt(frames_returned)

    End Function

    ''' <summary>
    ''' Worked examples with digits = 3: 4700 gives "4.70k", 0.0047 gives "4.70m", and 0 gives "0.00
    ''' " with a blank prefix. Pass digits of at least 3, because values from 100 up lose two
    ''' decimals.
    ''' </summary>
    Public Function eng(ByVal value As Double, ByVal digits As Integer) As String
        ' Return "value" as 'n digits of engineering notation with an SI prefix

        Dim result As String = "                   "
        Dim exp As Integer
        Dim isneg As Boolean = False
        If value < 0 Then
            value = -value
            isneg = True
        End If
        If value <> 0 Then
            ' CInt rounds the logarithm, and the adjustment below moves results of 1000 or more up
            ' one prefix.
            exp = CInt(Math.Log10(value))
            If exp > 0 Then
                exp = ((exp \ 3) * 3)
            Else
                ' Zero and negative exponents go down to a multiple of 3, so -2 becomes -3 and 0
                ' also becomes -3.
                exp = ((-exp + 3) \ 3) * (-3)
            End If

            value *= 10 ^ -(exp)
            If value >= 1000 Then
                value /= 1000
                exp = (exp + 3)
            ElseIf value >= 100 Then
                digits = digits - 2
            ElseIf value >= 10 Then
                digits = digits - 1
            End If

        Else
            exp = 0
            digits = 3
        End If

        ' The prefix index is (exp + 24) / 3, so exp = 0 selects the blank between m and k.
        If (exp >= -24) And (exp <= 24) Then
            result = String.Format("{0:f" + (digits - 1).ToString + "}", value) + "yzafpnum kMGTPEZY".Chars(CInt((exp + 24) / 3))

        End If
        ' In case of a value beyond the prefix range, return a string filled with blanks

        If isneg Then result = "-" + result

        Return result

    End Function

    ''' <summary>
    ''' Each non-empty part is shifted in from the right, so with four parts the first ends in the
    ''' highest byte. Fewer parts are not padded, and empty parts are skipped. A non-numeric part
    ''' throws FormatException.
    ''' </summary>
    Public Function string_to_IP(ByVal ip_string As String) As UInt32
        ' convert a string representing an IPV4 address to a binary 32 bit number.
        ' NB This function differs from inet_pton in that it does not return an error if an octet contains more than 3 characters

        Dim ip_binary As UInt32 = 0
        Dim s As String
        Dim v() As String = ip_string.Split(".")

        For Each s In v
            If Not s = "" Then ip_binary = (ip_binary << 8) + UInt32.Parse(s)
        Next

        Return ip_binary

    End Function
End Class
End Namespace
