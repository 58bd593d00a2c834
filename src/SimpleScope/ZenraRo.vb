Option Explicit On 

Imports System
Imports System.Runtime.InteropServices

Namespace SimpleScope

    ''' <summary>
    ''' Pack:=1 puts every field directly after the previous one with no alignment padding. The byte
    ''' layout is therefore fixed only by field order and type widths. Reordering, retyping or
    ''' inserting a field moves every later offset, and the record no longer matches the
    ''' instrument's driver.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)> _
    Public Structure ZENRARO_ACQUIRE
        Public AcquireMode As UShort            ' <* Input mode, normal/avg/env/pk/ps [UShort]*>
        Public AcquisitionMode As UShort        ' <* Single buffer or multi-buffer acquisition? >
        Public Acquirer As UShort               ' <* Current source that triggered acquisition [UShort] >
        Public TransferChans As UShort          ' <* Which channels will be transfered (i.e. "ChA" or "Both") [UShort] >
        ''' <summary>
        ''' The four UShort fields above take 2 bytes each, so AMaxScale starts at byte offset 8.
        ''' </summary>
        Public AMaxScale As Double              ' <* [Double] >
        Public AMinScale As Double              ' <* [Double] >
        Public BMaxScale As Double              ' <* [Double] >
        Public BMinScale As Double              ' <* [Double] >
        Public AProbe As UShort                 ' <* Probe type [UShort] >
        Public BProbe As UShort                 ' <* Probe type [UShort] >
        Public ACoupling As UShort              ' <* Probe or input [UShort] >
        Public BCoupling As UShort              ' <* Probe or input [UShort] >
        Public ABandwidth As UShort             ' <* bandwidth of channel A [UShort] >
        Public BBandwidth As UShort             ' <* bandwidth of channel B [UShort] >
        ''' <summary>
        ''' TriggerSource is 4 bytes wide while Trigger2Source is 2. Keep each width as declared,
        ''' because swapping one type for the other shifts everything that follows.
        ''' </summary>
        Public TriggerSource As UInteger        ' <* source name for Trigger Source (0 = ChA, 1 = ChB, 2 = TTL or External ...) [EnumTrigger Source] >
        Public TriggerAmplitude As Double       ' <* (rename to level){unit of Vertical) >
        Public ATriggerAmplitude As Double
        Public BTriggerAmplitude As Double
        Public TriggerFilter As UShort            ' <* Added 5-8-00 >
        Public TrigSlope As Byte             ' <* [UChar] >
        ''' <summary>
        ''' Under Pack:=1 this Double follows the one-byte TrigSlope directly, so it sits at an
        ''' unaligned offset.
        ''' </summary>
        Public TriggerHoldoff As Double            ' <* value in seconds [Double] >
        ''' <summary>
        ''' This is a Byte rather than a Boolean so it stays one byte in the record. A Boolean in a
        ''' sequential structure marshals as 4 bytes by default. Test it as zero versus nonzero, not
        ''' against 1.
        ''' </summary>
        Public DigPatternRqd As Byte    ' <* digital pattern required; 0 = DigPattern is ignored, any other value means DigPattern must be satisfied [Bool] 5-23-01 >
        Public DigPattern As UInteger             ' <* digital pattern to be triggered on [UInteger] >
        Public ExtTrigThreshold As Double          ' <* threshold level for external trigger [Double] 1-11-01 >
        Public DigInputThreshold As Double            ' <* input level threshold for logical ones [Double] 3/27/01 >
        Public StartTime As Double             ' <* First sample time (usually 0.0) [Double] (rename to XStart) >
        Public StopTime As Double              ' <* The last sample time for the shortest buffer acquired [Double] (rename to XStop) >
        Public SampleInterval As Double        ' <* Sample interval (secs/sample) [Double] (rename to XDelta) >
        Public Port As UShort            ' <* Serial port number [UShort] >
        Public NumDivisions As Short        ' <* Number of (major) divisions on the detector being used [Short] >
        Public NumSeqFrames As Short        ' <* Number of seq mode buffer frames [Short] >
        Public NumBuffers As Int32         ' <* number of buffers per waveform [Int32] >
        Public SigGenFreq As Double      ' <* frequency of the signal generator output in Hz [Double] >
        Public SigGenAmp As Double        ' <* amplitude of the sig gen [Double] >
        Public SigGenOffset As Double    ' <* offset on the sig gen [Double] >
        Public SigGenWaveform As UShort  ' <* type of waveform for the sig gen [UShort] Sept 10, 1999 >
        Public SigGenSweep As UShort        ' <* sweep or no sweep [UShort] Sept 10, 1999 >
        Public SigGenFunc As UShort         ' <* waveform of the sweep [UShort] Sept 10, 1999 >
        Public SigGenFreq2 As Double     ' <* (sig gen freqLimit) upper end of frequency [Double] Sept 10, 2000 >
        Public SigGenPhase As Double        ' <* phase between ChA and B of Sig Gen (in degrees; 0 to 359 degrees) [Double] (needs change in variable name) >
        Public Trig2Function As UShort  ' <* function performed between Trig1 and Trig2 Source (OR, AND, XOR, NOR, NAND, NXOR) [UShort] >
        Public MinTriggerPeriod As Double  ' <* trigger event in Cms only if period of signal is >= than this value [Double] >
        Public MaxTriggerPeriod As Double  ' <* trigger event in Cms only if period of signal is <= than this value [Double] >
        Public TriggerCount As UInteger       ' <* Number of Cms before checking ADC values [UInteger] 8/23/02 >
        Public Trig2Slope As Byte     ' <* Slope of second trig src [UChar] >
        Public Trig2SourceChan As UInteger       ' <* Source channel for second trig (ie TrigChanA, TrigChanB ...) 1-10-01 >
        Public Trig2Level As Double  ' <* Level for second trig [Double] 1-11-01 >
        Public DigPattern2Rqd As Byte ' <* digital pattern required for second trig; 0 = DigPattern ignored, anything else = pattern is checked [Bool] 5-23-01 >
        Public DigPattern2 As UInteger      ' <* digital pattern to be triggered on by second trig [UInteger] >
        Public Trigger2Source As UShort    ' <* src of second trigger [UShort] >
        Public WaveformAverages As Int32 ' <* for average peak @ peak hold modes, the # of samples to average [Int32] >
        Public ValueChanged As Int32 ' <* (was "settingsChanged) value has been changed? (added 9/9/02) [Int32] >
        Public FreqSpan As Double   ' <* frequency range 8-8-02 [DOuble] >
        Public FreqRes As Double ' <* frequency resolution 8-8-02 [Double] >
        ''' <summary>
        ''' Duration, Resolution and UnitsAreLinked still occupy 17 bytes (8 + 8 + 1). Removing them
        ''' would shift every field after them.
        ''' </summary>
        Public Duration As Double       ' <* 10-4-02 Depricated. Now use StartTime and StopTime. Duration of sample from begin to end >
        Public Resolution As Double     ' <* 10-4-02 Depricated. Now use SampleInterval. Resolution for each Sample (secs/sample) >
        Public UnitsAreLinked As Byte  ' <* 10-4-02 Depricated. Boolean Flag. Are X values linked ? >
        Public ExtSampleClock As Byte      ' <* Is an External Sample Clock being used? If so what type? >
        ''' <summary>
        ''' Together with ExtSampleClock, these fill bytes form a 4-byte group before
        ''' SamplerResolution. Dropping any of them shifts the remaining fields.
        ''' </summary>
        Public FSpare2 As Byte             ' <* FillByte [UChar] (was "rudiment") >
        Public FSpare3 As Byte             ' <* FillByte [UChar] (was "rudiment") >
        Public FSpare4 As Byte             ' <* FillByte [UChar] ( was "rudiment") >
        Public SamplerResolution As UShort  ' <* Resolution of sample... ie 12 bit version, etc >
        Public IntfSource As UShort    ' <* which signal generator to use [UShort] >
        Public UpdateRate As UShort   ' <* how fast the screen is updated; corresponds by index to an enumeration [UShort] >
        Public TransferSize As UShort  ' <* size of packets in Tcp [UShort] >
        Public SigGenFreqStep As Double ' <* SigGen frequency step in sawtooth and triangle waveform [Double] >
        Public TCPAdr As UInteger ' <* 4-18-02. Variable for storing who attached >
        Public TCPPort As UInteger        ' <* 4-18-02. Port number used by this socket >
        Public CAUSerNumHi As UInteger         ' <* 4/18/02. unique id (serial number) for this unit DBL >
        Public CAUSerNumLo As UInteger         ' <* more serial number, splitting number into two parts. >
        Public FunctionNumber As Double    ' <* The current function number. This would depend on the particular unit type and how many channels of I/O are present >
        Public FunctionParameter As Double ' <* The current function parameter that will be passed to the HW for the HW to respond to. >
        Public FunctionResult As Double    ' <* The result of the function calculated by the HW >
        Public LinkStart As UInteger         ' <* <start number > Do Bits to see whether or not you are linked to the 1st, 2nd, 3rd, or 4th item. You can add a Do bit if you want to add more link items. >
        Public LinkTimebase As UInteger
        Public LinkTimer As UInteger
        Public LinkSetup As UInteger
        ''' <summary>
        ''' The four Spare Doubles reserve 32 bytes at the end of the record. A new field put in
        ''' their place keeps the total size only if it uses exactly the bytes it replaces.
        ''' </summary>
        Public Spare1 As Double         ' <* Empty space for growth in this structure. >
        Public Spare2 As Double
        Public Spare3 As Double
        Public Spare4 As Double
    End Structure

    ''' <summary>
    ''' Packed to 1, this record is 9 bytes: 1 for status plus 4 each for code and source. Default
    ''' packing would pad status out to 4 bytes and make the record 12 bytes.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)> _
    Public Structure ZENRARO_ERROR
        Public status As Byte
        Public code As Int32
        Public source As Int32
    End Structure

End Namespace
