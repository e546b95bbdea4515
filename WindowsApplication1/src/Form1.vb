' Builds a capture front end around a webcam ActiveX control. On load, combo boxes are filled from
' the control's lists of video devices, audio devices, AVI compressors and WMV profiles, and each
' non-empty list selects its first entry. Buttons pass the chosen items back to the control and
' take a still snapshot into a bitmap that is then shown. Recording configures either AVI or WMV
' output, then sets the output file and starts. The Capture and Stop buttons are toggled so that
' only one is enabled at a time.
Imports ADODB

Public Class Form1

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private m_strFilePath As String

    Dim rs As New ADODB.Recordset
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmdCapture.Enabled = True
        cmdStopCapture.Enabled = False


        Dim WmvProfileCount As Int32

        cboWmvProfile.Enabled = False
        ' Default output path beside the executable; no extension is added here, since the format
        ' is chosen separately.
        txtFileName.Text = App_Path() & "\" & "x360video"

        'show all video devices
        Dim VideoDevicesCount As Int32
        Dim AudioDevicesCount As Int32
        Dim I As Int32
        ' If a count is zero, the loop from 0 to -1 never runs and no index is selected, so that
        ' combo's Text stays empty.
        VideoDevicesCount = AxWebcamCapture1.GetVideoDevicesCount()
        For I = 0 To VideoDevicesCount - 1
            cboVideoDevices.Items.Add(AxWebcamCapture1.GetVideoDevicesName(I))
        Next I
        If cboVideoDevices.Items.Count > 0 Then
            cboVideoDevices.SelectedIndex = 0
        End If
        'show all audio devices
        AudioDevicesCount = AxWebcamCapture1.GetAudioDevicesCount()
        For I = 0 To AudioDevicesCount - 1
            cboAudioDevices.Items.Add(AxWebcamCapture1.GetAudioDevicesName(I))
        Next I
        If cboAudioDevices.Items.Count > 0 Then
            cboAudioDevices.SelectedIndex = 0
        End If

        ' Index 0 is AVI and index 1 is WMV; cmdCapture_Click relies on this order when it copies
        ' the index into XOutputFileType.
        cboFileType.Items.Add("AVI")
        cboFileType.Items.Add("WMV")
        ' Setting the index raises SelectedIndexChanged, which shows GroupBox1 and keeps the WMV
        ' profile list disabled.
        cboFileType.SelectedIndex = 0

        'show all avi compressors
        Dim AVICompressorsCount As Int32
        AVICompressorsCount = AxWebcamCapture1.GetAVICompressorsCount()
        For I = 0 To AVICompressorsCount - 1
            cboAVICompressors.Items.Add(AxWebcamCapture1.GetAVICompressorsName(I))
        Next I
        If cboAVICompressors.Items.Count > 0 Then
            cboAVICompressors.SelectedIndex = 0
        End If

        'show wmv profile

        WmvProfileCount = AxWebcamCapture1.GetWmvProfileCount()
        ' WMV profiles are read from 0 to count-1, like the device and compressor loops.
        ' SetWmvProfile later gets cboWmvProfile.SelectedIndex directly, so this
        ' list must keep the control's profile order.
        For I = 0 To WmvProfileCount - 1
            cboWmvProfile.Items.Add(AxWebcamCapture1.GetWmvProfileName(I))
        Next I

        If cboWmvProfile.Items.Count > 0 Then
            cboWmvProfile.SelectedIndex = 0
        End If

    End Sub

    Private Sub cmdSetVideoDevice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSetVideoDevice.Click
        ' The device is chosen by its displayed name, not its index.
        AxWebcamCapture1.SetVideoDevicesName(cboVideoDevices.Text)
    End Sub

    Private Sub cmdSetAudioDevice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSetAudioDevice.Click
        AxWebcamCapture1.SetAudioDevicesName(cboAudioDevices.Text)
    End Sub


    Private Sub cmdGetCurrentImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGetCurrentImage.Click
        Dim strFileName As String
        ' The same file name is reused, so each snapshot overwrites the previous one.
        strFileName = App_Path() & "\" & "x360image" & ".bmp"
        ' The bitmap shown keeps that file open until it is disposed, so it is let go first.
        Dim oldImage As System.Drawing.Image = PictureBox1.Image
        PictureBox1.Image = Nothing
        If Not oldImage Is Nothing Then oldImage.Dispose()
        AxWebcamCapture1.GetCurrentImage(strFileName)
        PictureBox1.Image = System.Drawing.Image.FromFile(strFileName)
        MsgBox(strFileName & " is saved completely")
    End Sub

    Public Function App_Path() As String
        App_Path = AppDomain.CurrentDomain.BaseDirectory
    End Function

    Private Sub cboFileType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFileType.SelectedIndexChanged
        ' Any index other than 0 reverses both settings: the WMV profile list is enabled and
        ' GroupBox1 is hidden.
        If cboFileType.SelectedIndex = 0 Then
            '0 = avi file type

            cboWmvProfile.Enabled = False
            GroupBox1.Visible = True
        Else
            cboWmvProfile.Enabled = True
            GroupBox1.Visible = False
        End If

    End Sub

    Private Sub cmdSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSetting.Click
        ' The compressor is passed by index here, but by name in SetAVICompressor.
        AxWebcamCapture1.ShowAviCompressorDialog(cboAVICompressors.SelectedIndex)
    End Sub

    Private Sub cmdStopCapture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStopCapture.Click
        ' Stopping makes Capture available again.
        AxWebcamCapture1.StopCapture()
        cmdCapture.Enabled = True
        cmdStopCapture.Enabled = False
    End Sub

    Private Sub cmdCapture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCapture.Click
        'Start capture

        AxWebcamCapture1.XOutputFileType = cboFileType.SelectedIndex
        ' The value is read back from the control: 0 gives AVI, 1 gives WMV, and anything else,
        ' such as -1 with nothing selected, exits before the output file is set and leaves the
        ' buttons unchanged.
        If AxWebcamCapture1.XOutputFileType = 0 Then
            AxWebcamCapture1.SetAVICompressor(cboAVICompressors.Text)
            ' The text box contents are passed as typed, with no checks in this form.
            AxWebcamCapture1.SetAVIFrameRate(txtFrameRate.Text)
            AxWebcamCapture1.SetAVIKeyFrameRate(txtKeyFrameRate.Text)
            AxWebcamCapture1.SetAVICompressionQuality(txtQuality.Text)
            AxWebcamCapture1.SetOutputFileVideoSize(txtWidth.Text, txtHeight.Text)
        ElseIf AxWebcamCapture1.XOutputFileType = 1 Then
            AxWebcamCapture1.SetWmvProfile(cboWmvProfile.SelectedIndex)
        Else
            Exit Sub
        End If
        ' The output file is set after the format settings and just before StartCapture.
        AxWebcamCapture1.SetOutputFile(txtFileName.Text)
        AxWebcamCapture1.StartCapture()
        ' Capture stays disabled until Stop is clicked.
        cmdCapture.Enabled = False
        cmdStopCapture.Enabled = True

    End Sub

End Class
