' Stand-in for the fingerprint reader's SDK, which can't be had here; it is no device driver.
' The sensor is the folder lector/ under the working directory: each picture file put there is one
' finger placed on the reader. Templates are a grayscale grid of the picture.
Imports GriauleFingerprintLibrary.DataTypes
Imports GriauleFingerprintLibrary.Events

Public Class FingerprintCore
    Public Event onStatus(ByVal source As Object, ByVal se As StatusEventArgs)
    Public Event onImage(ByVal source As Object, ByVal ie As ImageEventArgs)

    Private Const Sensor As String = "lector"
    Private Const Cells As Integer = 16
    Private Const MaxDifference As Integer = 12
    Private initialized As Boolean
    Private prepared As FingerprintTemplate
    Private WithEvents reader As Timer

    Public Sub Initialize()
        initialized = True
    End Sub

    Public Sub Finalizer()
        CaptureFinalize()
        initialized = False
    End Sub

    Private Sub CheckInitialized()
        If Not initialized Then Throw New Exception("GrFinger isn't initialized.(error -2)")
    End Sub

    ''' <summary>
    ''' The one sensor is reported as plugged at once, on the caller's thread.
    ''' </summary>
    Public Sub CaptureInitialize()
        CheckInitialized()
        RaiseEvent onStatus(Sensor, New StatusEventArgs With {.StatusEventType = StatusEventType.SENSOR_PLUG})
    End Sub

    ''' <summary>
    ''' Watches the sensor folder with a timer of the calling (UI) thread.
    ''' </summary>
    Public Sub StartCapture(ByVal source As Object)
        CheckInitialized()
        Directory.CreateDirectory(source)
        reader = New Timer With {.Interval = 200}
        reader.Start()
    End Sub

    Public Sub CaptureFinalize()
        CheckInitialized()
        If reader IsNot Nothing Then reader.Dispose()
        reader = Nothing
    End Sub

    ''' <summary>
    ''' Takes the first picture out of the folder and hands it on; the timer waits while the
    ''' handler runs, so pictures come one at a time.
    ''' </summary>
    Private Sub reader_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles reader.Tick
        Dim files = Directory.GetFiles(Sensor).OrderBy(Function(f) f).ToArray()
        If files.Length = 0 Then Return
        Dim raw As New FingerprintRawImage
        Try
            raw.Image = Image.FromStream(New MemoryStream(File.ReadAllBytes(files(0))))
        Catch ex As Exception
            ' Not a whole picture yet (still being copied): read again on the next tick.
            Return
        End Try
        File.Delete(files(0))
        Dim running = reader
        running.Stop()
        RaiseEvent onImage(Sensor, New ImageEventArgs With {.RawImage = raw})
        If reader Is running Then running.Start()
    End Sub

    ''' <summary>
    ''' The template is the mean gray of each cell of a Cells x Cells grid; its quality is the
    ''' contrast between the lightest and darkest cell: blank is fake, faint is bad.
    ''' </summary>
    Public Sub Extract(ByVal rawImage As FingerprintRawImage, ByRef template As FingerprintTemplate)
        CheckInitialized()
        Dim picture As New Bitmap(rawImage.Image)
        Dim sums(Cells * Cells - 1) As Integer
        Dim counts(Cells * Cells - 1) As Integer
        For y = 0 To picture.Height - 1
            For x = 0 To picture.Width - 1
                Dim c = picture.GetPixel(x, y)
                Dim cell = (y * Cells \ picture.Height) * Cells + x * Cells \ picture.Width
                sums(cell) += (CInt(c.R) + c.G + c.B) \ 3
                counts(cell) += 1
            Next
        Next
        Dim grid = sums.Select(Function(s, i) CByte(s \ Math.Max(counts(i), 1))).ToArray()
        Dim contrast = CInt(grid.Max()) - grid.Min()
        template = New FingerprintTemplate With {.Buffer = grid, .Size = grid.Length}
        If contrast < 16 Then
            template.Quality = FingerprintTemplateQuality.TEMPLATE_QUALITY_FAKE
        ElseIf contrast < 96 Then
            template.Quality = FingerprintTemplateQuality.TEMPLATE_QUALITY_BAD
        Else
            template.Quality = FingerprintTemplateQuality.TEMPLATE_QUALITY_GOOD
        End If
    End Sub

    Public Sub IdentifyPrepare(ByVal template As FingerprintTemplate)
        CheckInitialized()
        prepared = template
    End Sub

    ''' <summary>
    ''' Score is 255 less the mean difference of the two grids; returns 1 for the same finger.
    ''' </summary>
    Public Function Identify(ByVal template As FingerprintTemplate, ByRef score As Integer) As Integer
        CheckInitialized()
        Dim difference = prepared.Buffer.Zip(template.Buffer, Function(a, b) Math.Abs(CInt(a) - b)).Average()
        score = 255 - CInt(difference)
        Return If(difference <= MaxDifference, 1, 0)
    End Function
End Class
