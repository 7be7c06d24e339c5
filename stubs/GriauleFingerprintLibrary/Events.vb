' Stand-in for the fingerprint reader's SDK: its event arguments (see FingerprintCore.vb).
Imports GriauleFingerprintLibrary.DataTypes

Namespace Events
    Public Enum StatusEventType
        SENSOR_PLUG
    End Enum

    Public Class StatusEventArgs
        Inherits EventArgs
        Public Property StatusEventType As StatusEventType
    End Class

    Public Class ImageEventArgs
        Inherits EventArgs
        Public Property RawImage As FingerprintRawImage
    End Class
End Namespace
