' The form holds two mixer-control values of this type (volCtrl, micCtrl) and reads none of them;
' the winmm mixer module that defined it is not part of this program.
Module ModCtrlVolume
    Public Class MIXERCONTROL
    End Class
End Module
