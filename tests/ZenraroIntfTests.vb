''' <summary>
''' The rules of zenraro_intf that the window's jobs rest on, with the driver stand-in behind it.
''' </summary>
Public Class ZenraroIntfTests

    Private unit As New zenraro_intf

    <Theory>
    <InlineData(0.0047, "4.70m")>
    <InlineData(0.001, "1.00m")>
    <InlineData(0.5, "500m")>
    <InlineData(50000.0, "50.0k")>
    <InlineData(0.0, "0.00 ")>
    <InlineData(-0.002, "-2.00m")>
    <InlineData(1.0E+30, "                   ")>
    Public Sub eng_gives_digits_and_prefix(ByVal value As Double, ByVal expected As String)
        ' Three significant digits and a prefix letter, or a space where none applies; 1e30 gives
        ' a blank string.
        Assert.Equal(expected, unit.eng(value, 3))
    End Sub

    <Fact>
    Public Sub string_to_IP_shifts_in_each_part_and_skips_empty_ones()
        ' Each dotted part is shifted in as a byte: "1..2" skips the empty part and gives &H102.
        Assert.Equal(&H7F000001UI, unit.string_to_IP("127.0.0.1"))
        Assert.Equal(&H102UI, unit.string_to_IP("1..2"))
        Assert.Equal(0UI, unit.string_to_IP(""))
    End Sub

    <Fact>
    Public Sub interface_initialises_only_a_unit_that_is_not_open()
        unit.scope_close()
        Assert.Equal(zenraro_intf.c_open, unit.zenraro_interface(0, zenraro_intf.if_usb, 0))
        ' A second call on an already open unit returns 0.
        Assert.Equal(0US, unit.zenraro_interface(0, zenraro_intf.if_usb, 0))
    End Sub

    <Fact>
    Public Sub update_values_sets_the_threshold_of_the_trigger_source()
        unit.update_values(0.5, 1, 0.002, 500, 1000, 1, 0.7, zenraro_intf.trig_ext, zenraro_intf.acq_auto, 0)
        ' The trigger level goes to the threshold of whichever source is chosen.
        Assert.Equal(0.7, unit.acquire.ExtTrigThreshold)
        unit.update_values(0.5, 1, 0.002, 500, 1000, 1, 1.5, zenraro_intf.trig_dig, zenraro_intf.acq_auto, 0)
        Assert.Equal(1.5, unit.acquire.DigInputThreshold)
        ' 1 V/div on B gives -4 V, four divisions below zero.
        Assert.Equal(-4.0, unit.acquire.BMinScale)
        Assert.Equal(0.01, unit.acquire.StopTime)
    End Sub

    <Fact>
    Public Sub no_samples_without_a_trigger_and_none_to_read()
        Dim a(CInt(zenraro_intf.max_samples)) As Single, b(CInt(zenraro_intf.max_samples)) As Single
        ' n starts at 1 so the read is seen to set it to 0.
        Dim n As UInteger = 1, dt As Double, t0 As Double
        unit.scope_init()
        unit.update_values(0.5, 0.5, 0.001, 1000, 1000, 1, 1.5, zenraro_intf.trig_chan_a, zenraro_intf.acq_triggered, 0)
        unit.scope_acquire()
        ' In triggered mode with no trigger, no samples become ready.
        Assert.False(unit.check_for_samples())
        unit.scope_read_waveform(a, b, n, dt, t0)
        Assert.Equal(0UI, n)
    End Sub
End Class
