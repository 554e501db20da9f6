Option Strict Off
Option Explicit On

Imports System

''' <summary>
''' Single-bit values, so one mask can hold several capabilities. Test each one with And.
''' </summary>
<Flags()> Public Enum EndPointHardwareSupportFlags
    SupportsVolume = 1 'AudioEndpointSupports_Volume = 0x00000001
    SupportsMute = 2 'AudioEndpointSupports_Mute = 0x00000002
    SupportsMeter = 4 ' AudioEndpointSupports_Meter = 0x00000004
End Enum
