' Stands in for NAudio.CoreAudioApi (the NAudio package's Windows Core Audio device classes), which
' reach the sound devices through COM (ole32) and fail here. There are two devices, "Speakers"
' and "Microphone", both active; their volume and mute are held in memory.
Namespace Global.NAudio.CoreAudioApi

    Friend Enum DataFlow
        All = 2
    End Enum

    <Flags()> Friend Enum DeviceState
        Active = 1
        All = 15
    End Enum

    Friend Class MMDeviceEnumerator

        ' One set of devices for the whole program, as the machine has.
        Private Shared ReadOnly Devices As MMDevice() = {New MMDevice("Speakers"), New MMDevice("Microphone")}

        ''' <summary>
        ''' Both arguments are ignored, so every call lists the same two devices; NAudio's
        ''' enumerator keeps only the endpoints that match the data flow and state mask.
        ''' </summary>
        Public Function EnumerateAudioEndPoints(ByVal dataFlow As DataFlow, ByVal dwStateMask As DeviceState) As MMDeviceCollection
            Return New MMDeviceCollection(Devices)
        End Function

    End Class

    Friend Class MMDeviceCollection
        Implements IEnumerable(Of MMDevice)

        Private ReadOnly mDevices As MMDevice()

        Friend Sub New(ByVal devices As MMDevice())
            mDevices = devices
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of MMDevice) Implements IEnumerable(Of MMDevice).GetEnumerator
            Return DirectCast(mDevices, IEnumerable(Of MMDevice)).GetEnumerator()
        End Function

        Private Function GetEnumeratorUntyped() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mDevices.GetEnumerator()
        End Function

    End Class

    Friend Class MMDevice

        Private ReadOnly mFriendlyName As String
        Private ReadOnly mAudioEndpointVolume As New AudioEndpointVolume()

        Friend Sub New(ByVal friendlyName As String)
            mFriendlyName = friendlyName
        End Sub

        Public ReadOnly Property FriendlyName() As String
            Get
                Return mFriendlyName
            End Get
        End Property

        Public ReadOnly Property State() As DeviceState
            Get
                Return DeviceState.Active
            End Get
        End Property

        Public ReadOnly Property AudioEndpointVolume() As AudioEndpointVolume
            Get
                Return mAudioEndpointVolume
            End Get
        End Property

    End Class

    Friend Class AudioEndpointVolume

        Private mScalar As Single = 1
        Private mMute As Boolean

        ' Raised on every change of volume or mute, as Windows notifies it.
        Public Event OnVolumeNotification(ByVal data As AudioVolumeNotificationData)

        ' 0 to 1.
        Public Property MasterVolumeLevelScalar() As Single
            Get
                Return mScalar
            End Get
            Set(ByVal value As Single)
                mScalar = value
                RaiseEvent OnVolumeNotification(New AudioVolumeNotificationData(mScalar))
            End Set
        End Property

        ' Decibels: 0 at full volume.
        Public ReadOnly Property MasterVolumeLevel() As Single
            Get
                Return CSng(20 * Math.Log10(mScalar))
            End Get
        End Property

        Public Property Mute() As Boolean
            Get
                Return mMute
            End Get
            Set(ByVal value As Boolean)
                mMute = value
                ' The notification carries only the volume, while NAudio's notification data also
                ' has a Muted flag, so a handler cannot read the new mute state from it.
                RaiseEvent OnVolumeNotification(New AudioVolumeNotificationData(mScalar))
            End Set
        End Property

    End Class

    Friend Class AudioVolumeNotificationData

        Private ReadOnly mMasterVolume As Single

        Friend Sub New(ByVal masterVolume As Single)
            mMasterVolume = masterVolume
        End Sub

        Public ReadOnly Property MasterVolume() As Single
            Get
                Return mMasterVolume
            End Get
        End Property

    End Class

End Namespace
