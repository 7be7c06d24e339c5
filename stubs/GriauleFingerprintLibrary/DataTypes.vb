' Stand-in for the fingerprint reader's SDK: its data types (see FingerprintCore.vb).
Namespace DataTypes
    Public Enum FingerprintTemplateQuality
        TEMPLATE_QUALITY_FAKE = 0
        TEMPLATE_QUALITY_BAD = 1
        TEMPLATE_QUALITY_GOOD = 2
    End Enum

    Public Class FingerprintRawImage
        Public Property Image As Image
    End Class

    Public Class FingerprintTemplate
        Public Property Buffer As Byte()
        Public Property Size As Integer
        Public Property Quality As FingerprintTemplateQuality
    End Class
End Namespace
