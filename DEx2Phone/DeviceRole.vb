Option Strict Off
Option Explicit On

Imports System

'UPGRADE_NOTE: Role was upgraded to DeviceRole. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4F3F0-0B0A-44C6-8A15-D6EE773A1B98"'
Public Enum DeviceRole
    Console
    Multimedia
    Communications
    ''' <summary>
    ''' Equals 3, the count of roles above, and is not a usable role.
    ''' </summary>
    ERole_enum_count
End Enum
