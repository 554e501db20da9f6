Imports System.Runtime.InteropServices

''' <summary>
''' Volume of a Windows mixer line (winmm): the volume control of the speakers or the
''' microphone, and setting its level. Windows only; nothing here runs on other systems.
''' </summary>
Module ModCtrlVolume

    ''' <summary>
    ''' Component and control types passed to GetVolumeControl. Callers pick speakers or microphone
    ''' with the first two and the volume control with the third.
    ''' </summary>
    Public Const MIXERLINE_COMPONENTTYPE_DST_SPEAKERS As Integer = &H4
    Public Const MIXERLINE_COMPONENTTYPE_SRC_MICROPHONE As Integer = &H1003
    Public Const MIXERCONTROL_CONTROLTYPE_VOLUME As Integer = &H50030001
    ''' <summary>
    ''' Flags for the two lookups: find a line by its dwComponentType, and fetch one control of a
    ''' given type on that line.
    ''' </summary>
    Private Const MIXER_GETLINEINFOF_COMPONENTTYPE As Integer = &H3
    Private Const MIXER_GETLINECONTROLSF_ONEBYTYPE As Integer = &H2

    ''' <summary>
    ''' Field order and the fixed string lengths follow the winmm layout, so Marshal.SizeOf and
    ''' PtrToStructure match the bytes the mixer writes; ANSI matches the A entry points declared
    ''' below.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Ansi)>
    Public Structure MIXERCONTROL
        Public cbStruct As Integer
        Public dwControlID As Integer
        Public dwControlType As Integer
        Public fdwControl As Integer
        Public cMultipleItems As Integer
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=16)> Public szShortName As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=64)> Public szName As String
        ''' <summary>
        ''' lMinimum and lMaximum bound the values that SetVolumeControl should send for this
        ''' control.
        ''' </summary>
        Public lMinimum As Integer
        Public lMaximum As Integer
        ''' <summary>
        ''' Together with lMinimum and lMaximum, these ten ints fill the twelve-int block after the
        ''' names, which keeps the structure at the size the mixer expects.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=10)> Public reserved() As Integer
    End Structure

    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Ansi)>
    Private Structure MIXERLINE
        Public cbStruct As Integer
        Public dwDestination As Integer
        Public dwSource As Integer
        Public dwLineID As Integer
        Public fdwLine As Integer
        ''' <summary>
        ''' IntPtr keeps this field pointer-sized, so the layout holds in both 32-bit and 64-bit
        ''' processes.
        ''' </summary>
        Public dwUser As IntPtr
        Public dwComponentType As Integer
        Public cChannels As Integer
        Public cConnections As Integer
        Public cControls As Integer
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=16)> Public szShortName As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=64)> Public szName As String
        Public dwType As Integer
        Public dwDeviceID As Integer
        Public wMid As Short
        Public wPid As Short
        Public vDriverVersion As Integer
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=32)> Public szPname As String
    End Structure

    <StructLayout(LayoutKind.Sequential)>
    Private Structure MIXERLINECONTROLS
        Public cbStruct As Integer
        Public dwLineID As Integer
        Public dwControlType As Integer
        Public cControls As Integer
        Public cbmxctrl As Integer
        Public pamxctrl As IntPtr
    End Structure

    <StructLayout(LayoutKind.Sequential)>
    Private Structure MIXERCONTROLDETAILS
        Public cbStruct As Integer
        Public dwControlID As Integer
        Public cChannels As Integer
        Public cMultipleItems As Integer
        Public cbDetails As Integer
        Public paDetails As IntPtr
    End Structure

    ''' <summary>
    ''' mixerOpen fills the handle that GetVolumeControl and SetVolumeControl take as hmixer. A
    ''' nonzero return from any of these calls is an error code.
    ''' </summary>
    Public Declare Function mixerOpen Lib "winmm.dll" (ByRef phmx As Integer, ByVal uMxId As Integer, ByVal dwCallback As Integer, ByVal dwInstance As Integer, ByVal fdwOpen As Integer) As Integer
    Private Declare Function mixerGetLineInfo Lib "winmm.dll" Alias "mixerGetLineInfoA" (ByVal hmxobj As Integer, ByRef pmxl As MIXERLINE, ByVal fdwInfo As Integer) As Integer
    Private Declare Function mixerGetLineControls Lib "winmm.dll" Alias "mixerGetLineControlsA" (ByVal hmxobj As Integer, ByRef pmxlc As MIXERLINECONTROLS, ByVal fdwControls As Integer) As Integer
    Private Declare Function mixerSetControlDetails Lib "winmm.dll" (ByVal hmxobj As Integer, ByRef pmxcd As MIXERCONTROLDETAILS, ByVal fdwDetails As Integer) As Integer

    ''' <summary>
    ''' Finds the control of type pControlType on the line of type pComponentType; True when found.
    ''' </summary>
    Public Function GetVolumeControl(ByVal hmixer As Integer, ByVal pComponentType As Integer, ByVal pControlType As Integer, ByRef pControl As MIXERCONTROL) As Boolean
        Dim lLine As New MIXERLINE
        ' cbStruct must hold the structure size before each call, because the mixer checks it
        ' against the size it fills.
        lLine.cbStruct = Marshal.SizeOf(lLine)
        lLine.dwComponentType = pComponentType
        ' This early return comes before any unmanaged memory is taken, so nothing needs freeing.
        If mixerGetLineInfo(hmixer, lLine, MIXER_GETLINEINFOF_COMPONENTTYPE) <> 0 Then Return False
        Dim lControls As New MIXERLINECONTROLS
        lControls.cbStruct = Marshal.SizeOf(lControls)
        lControls.dwLineID = lLine.dwLineID
        lControls.dwControlType = pControlType
        lControls.cControls = 1
        lControls.cbmxctrl = Marshal.SizeOf(GetType(MIXERCONTROL))
        ' One MIXERCONTROL of unmanaged memory receives the control. The Finally frees it on every
        ' path, including the False return from the lookup.
        lControls.pamxctrl = Marshal.AllocHGlobal(lControls.cbmxctrl)
        Try
            If mixerGetLineControls(hmixer, lControls, MIXER_GETLINECONTROLSF_ONEBYTYPE) <> 0 Then Return False
            ' The copy is taken before the buffer is freed. When this returns False, pControl is
            ' left as the caller passed it.
            pControl = CType(Marshal.PtrToStructure(lControls.pamxctrl, GetType(MIXERCONTROL)), MIXERCONTROL)
            Return True
        Finally
            Marshal.FreeHGlobal(lControls.pamxctrl)
        End Try
    End Function

    ''' <summary>
    ''' Sets the control to pVolume (between its minimum and maximum); True when set.
    ''' </summary>
    Public Function SetVolumeControl(ByVal hmixer As Integer, ByVal pControl As MIXERCONTROL, ByVal pVolume As Integer) As Boolean
        Dim lDetails As New MIXERCONTROLDETAILS
        lDetails.cbStruct = Marshal.SizeOf(lDetails)
        lDetails.dwControlID = pControl.dwControlID
        ' One channel applies the value to all channels alike, and four bytes hold that one
        ' unsigned value.
        lDetails.cChannels = 1
        lDetails.cbDetails = 4
        lDetails.paDetails = Marshal.AllocHGlobal(4)
        Try
            ' pVolume is not clamped, so keeping it between lMinimum and lMaximum is the caller's
            ' job; for example, with a range of 0 to 65535, a value of 32768 gives about half
            ' volume.
            Marshal.WriteInt32(lDetails.paDetails, pVolume)
            ' Flag 0 sets the value. The function returns True only when mixerSetControlDetails
            ' returns 0, and the Finally frees the four bytes either way.
            Return mixerSetControlDetails(hmixer, lDetails, 0) = 0
        Finally
            Marshal.FreeHGlobal(lDetails.paDetails)
        End Try
    End Function

End Module
