' Device state bit flags; each value is a distinct bit, so states combine with Or.
Option Strict Off
Option Explicit On

Imports System

<Flags()> Public Enum IMMDeviceStatesFlags
    DEVICE_STATE_ACTIVE = &H1
    DEVICE_STATE_DISABLED = &H2
    DEVICE_STATE_NOTPRESENT = &H4
    DEVICE_STATE_UNPLUGGED = &H8
End Enum
