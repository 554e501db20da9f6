Option Strict Off
Option Explicit On

Imports System

'UPGRADE_NOTE: DataFlow was upgraded to AudioFlow. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4F3F0-0B0A-44C6-8A15-D6EE773A1B98"'
Public Enum AudioFlow
    RenderAudio
    CaptureAudio
    RenderAndCaptureAudio
    ''' <summary>
    ''' Members count up from 0, so this one equals 3, the number of real directions, and is no
    ''' direction itself.
    ''' </summary>
    EDataFlow_enum_count
End Enum
