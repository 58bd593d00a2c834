' Declares the native entry points of one driver DLL as shared Declare Auto members, so strings
' are marshalled with the platform's default character set. Settings and results cross the
' boundary through ByRef structures and scalars, and sample data crosses through arrays supplied
' by the caller.
Option Strict On
Imports System.Runtime.InteropServices

Namespace SimpleScope
''' <summary>
''' Raw entry points into the driver DLL; zenraro_intf calls them rather than using them directly.
''' </summary>
Public Class Zenraro_control

    ''' <summary>
    ''' A single entry serves every command code. Each array passed ByVal is followed by its own
    ''' allocated-space argument. Outputs such as the sample count, frame count and unit status come
    ''' back through ByRef parameters.
    ''' </summary>
    Public Declare Auto Sub ZenraroControlDriver Lib "Zenraro Control Driver.dll" (ByVal AcquisitionUnit As Integer, ByVal Command As UShort, _
       ByVal ReplayStartTime As Double, ByVal ReplayStopTime As Double, ByVal SamplesInReplay As Integer, ByVal FrameNumber As Integer, _
       ByRef AcquireDefinition As ZENRARO_ACQUIRE, ByRef GotSamples As Byte, ByRef T0 As Double, ByRef dT As Double, ByRef NumSamples As UInteger, _
       ByRef NumFrames As UInteger, ByVal ChanAData() As Single, ByVal ChanAAllocSpace As UInteger, ByVal ChanBData() As Single, ByVal ChanBAllocSpace As UInteger, _
       ByVal DigitalInputData() As UShort, ByVal DigInpAllocSpace As UInteger, ByRef CAU_status As UShort, ByRef errorOut As ZENRARO_ERROR)

    ''' <summary>
    ''' Sends a byte buffer and a double parameter. The result comes back through FunctionResult and
    ''' a receive byte buffer, and errors are reported in errorOut.
    ''' </summary>
    Public Declare Auto Sub ZenraroFunction Lib "Zenraro Control Driver.dll" (ByVal AcquisitionUnit As Integer, ByVal FunctionCommand As UShort, _
       ByVal ByValParameter As Double, ByVal LinkDataSend() As Byte, ByVal LinkDataSendAllocSpace As UInteger, _
       ByRef FunctionResult As Double, ByVal LinkDataReceived() As Byte, ByVal LinkDataReceivedAllocSpace As UInteger, _
       ByRef errorOut As ZENRARO_ERROR)

    ''' <summary>
    ''' Takes a string buffer together with an explicit length argument.
    ''' </summary>
    Public Declare Auto Function LVDLLStatus Lib "Zenraro Control Driver.dll" (ByVal errStr As String, ByVal errStrLen As Integer, _
      ByVal module_status As Integer) As Integer

End Class
End Namespace
