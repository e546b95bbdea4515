Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents cboVideoDevices As System.Windows.Forms.ComboBox
    Friend WithEvents cmdSetVideoDevice As System.Windows.Forms.Button
    Friend WithEvents cmdSetAudioDevice As System.Windows.Forms.Button
    Friend WithEvents cboAudioDevices As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtFileName As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtWidth As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtHeight As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtFrameRate As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtKeyFrameRate As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cboAVICompressors As System.Windows.Forms.ComboBox
    Friend WithEvents cmdSetting As System.Windows.Forms.Button
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents cboWmvProfile As System.Windows.Forms.ComboBox
    Friend WithEvents cmdCapture As System.Windows.Forms.Button
    Friend WithEvents cmdStopCapture As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents cmdGetCurrentImage As System.Windows.Forms.Button
    Friend WithEvents cboFileType As System.Windows.Forms.ComboBox
    Friend WithEvents txtQuality As System.Windows.Forms.TextBox
    Friend WithEvents AxWebcamCapture1 As AxWebcamCaptureLib.AxWebcamCapture
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form1))
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.cboVideoDevices = New System.Windows.Forms.ComboBox
        Me.cmdSetVideoDevice = New System.Windows.Forms.Button
        Me.cmdSetAudioDevice = New System.Windows.Forms.Button
        Me.cboAudioDevices = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.cboFileType = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtFileName = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.cmdSetting = New System.Windows.Forms.Button
        Me.Label11 = New System.Windows.Forms.Label
        Me.cboAVICompressors = New System.Windows.Forms.ComboBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtKeyFrameRate = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtQuality = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtFrameRate = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtHeight = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtWidth = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.cboWmvProfile = New System.Windows.Forms.ComboBox
        Me.cmdCapture = New System.Windows.Forms.Button
        Me.cmdStopCapture = New System.Windows.Forms.Button
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.cmdGetCurrentImage = New System.Windows.Forms.Button
        Me.AxWebcamCapture1 = New AxWebcamCaptureLib.AxWebcamCapture
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.AxWebcamCapture1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cboVideoDevices
        '
        Me.cboVideoDevices.Location = New System.Drawing.Point(504, 16)
        Me.cboVideoDevices.Name = "cboVideoDevices"
        Me.cboVideoDevices.Size = New System.Drawing.Size(320, 20)
        Me.cboVideoDevices.TabIndex = 20
        Me.cboVideoDevices.Text = "cboVideoDevices"
        '
        'cmdSetVideoDevice
        '
        Me.cmdSetVideoDevice.Location = New System.Drawing.Point(664, 40)
        Me.cmdSetVideoDevice.Name = "cmdSetVideoDevice"
        Me.cmdSetVideoDevice.Size = New System.Drawing.Size(160, 24)
        Me.cmdSetVideoDevice.TabIndex = 21
        Me.cmdSetVideoDevice.Text = "Set Video Device"
        '
        'cmdSetAudioDevice
        '
        Me.cmdSetAudioDevice.Location = New System.Drawing.Point(664, 96)
        Me.cmdSetAudioDevice.Name = "cmdSetAudioDevice"
        Me.cmdSetAudioDevice.Size = New System.Drawing.Size(160, 24)
        Me.cmdSetAudioDevice.TabIndex = 23
        Me.cmdSetAudioDevice.Text = "Set Audio Device"
        '
        'cboAudioDevices
        '
        Me.cboAudioDevices.Location = New System.Drawing.Point(504, 72)
        Me.cboAudioDevices.Name = "cboAudioDevices"
        Me.cboAudioDevices.Size = New System.Drawing.Size(320, 20)
        Me.cboAudioDevices.TabIndex = 22
        Me.cboAudioDevices.Text = "cboAudioDevices"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(432, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(69, 18)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "Video Device"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(432, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 18)
        Me.Label2.TabIndex = 25
        Me.Label2.Text = "Audio Device"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("PMingLiU", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label3.Location = New System.Drawing.Point(600, 144)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(89, 18)
        Me.Label3.TabIndex = 27
        Me.Label3.Text = "Output File Type"
        '
        'cboFileType
        '
        Me.cboFileType.Location = New System.Drawing.Point(696, 144)
        Me.cboFileType.Name = "cboFileType"
        Me.cboFileType.Size = New System.Drawing.Size(128, 20)
        Me.cboFileType.TabIndex = 26
        Me.cboFileType.Text = "cboFileType"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("PMingLiU", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label4.Location = New System.Drawing.Point(440, 176)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(89, 18)
        Me.Label4.TabIndex = 28
        Me.Label4.Text = "Output File Name"
        '
        'txtFileName
        '
        Me.txtFileName.Location = New System.Drawing.Point(528, 176)
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.Size = New System.Drawing.Size(296, 22)
        Me.txtFileName.TabIndex = 29
        Me.txtFileName.Text = "txtFileName"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.cmdSetting)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.cboAVICompressors)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.txtKeyFrameRate)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.txtQuality)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.txtFrameRate)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.txtHeight)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtWidth)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox1.Location = New System.Drawing.Point(432, 208)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(392, 224)
        Me.GroupBox1.TabIndex = 30
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "AVI Configuration"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("PMingLiU", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Red
        Me.Label14.Location = New System.Drawing.Point(16, 200)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(242, 18)
        Me.Label14.TabIndex = 46
        Me.Label14.Text = "3. Not all video compressors allow setting by user."
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("PMingLiU", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Red
        Me.Label13.Location = New System.Drawing.Point(16, 184)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(284, 18)
        Me.Label13.TabIndex = 45
        Me.Label13.Text = "2. DivX and XviD are the most common AVI compressors."
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("PMingLiU", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Red
        Me.Label12.Location = New System.Drawing.Point(16, 168)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(327, 18)
        Me.Label12.TabIndex = 44
        Me.Label12.Text = "1. Quality and Key Frame Rate is negative means use default values."
        '
        'cmdSetting
        '
        Me.cmdSetting.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSetting.Location = New System.Drawing.Point(304, 136)
        Me.cmdSetting.Name = "cmdSetting"
        Me.cmdSetting.Size = New System.Drawing.Size(80, 24)
        Me.cmdSetting.TabIndex = 43
        Me.cmdSetting.Text = "Setting"
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("PMingLiU", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label11.Location = New System.Drawing.Point(16, 96)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(136, 16)
        Me.Label11.TabIndex = 42
        Me.Label11.Text = "Video Compressor"
        '
        'cboAVICompressors
        '
        Me.cboAVICompressors.Location = New System.Drawing.Point(16, 112)
        Me.cboAVICompressors.Name = "cboAVICompressors"
        Me.cboAVICompressors.Size = New System.Drawing.Size(368, 20)
        Me.cboAVICompressors.TabIndex = 41
        Me.cboAVICompressors.Text = "cboAVICompressors"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("PMingLiU", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(112, 72)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(43, 18)
        Me.Label10.TabIndex = 40
        Me.Label10.Text = "(0 - 1.0)"
        '
        'txtKeyFrameRate
        '
        Me.txtKeyFrameRate.Location = New System.Drawing.Point(264, 64)
        Me.txtKeyFrameRate.Name = "txtKeyFrameRate"
        Me.txtKeyFrameRate.Size = New System.Drawing.Size(56, 22)
        Me.txtKeyFrameRate.TabIndex = 39
        Me.txtKeyFrameRate.Text = "-1"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("PMingLiU", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(184, 64)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(81, 18)
        Me.Label8.TabIndex = 38
        Me.Label8.Text = "Key Frame Rate"
        '
        'txtQuality
        '
        Me.txtQuality.Location = New System.Drawing.Point(56, 64)
        Me.txtQuality.Name = "txtQuality"
        Me.txtQuality.Size = New System.Drawing.Size(56, 22)
        Me.txtQuality.TabIndex = 37
        Me.txtQuality.Text = "-1.0"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("PMingLiU", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(16, 64)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(39, 18)
        Me.Label9.TabIndex = 36
        Me.Label9.Text = "Quality"
        '
        'txtFrameRate
        '
        Me.txtFrameRate.Location = New System.Drawing.Point(304, 24)
        Me.txtFrameRate.Name = "txtFrameRate"
        Me.txtFrameRate.Size = New System.Drawing.Size(56, 22)
        Me.txtFrameRate.TabIndex = 35
        Me.txtFrameRate.Text = "25"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("PMingLiU", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(240, 24)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(59, 18)
        Me.Label7.TabIndex = 34
        Me.Label7.Text = "Frame Rate"
        '
        'txtHeight
        '
        Me.txtHeight.Location = New System.Drawing.Point(168, 24)
        Me.txtHeight.Name = "txtHeight"
        Me.txtHeight.Size = New System.Drawing.Size(56, 22)
        Me.txtHeight.TabIndex = 33
        Me.txtHeight.Text = "240"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("PMingLiU", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(128, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(36, 18)
        Me.Label6.TabIndex = 32
        Me.Label6.Text = "Height"
        '
        'txtWidth
        '
        Me.txtWidth.Location = New System.Drawing.Point(56, 24)
        Me.txtWidth.Name = "txtWidth"
        Me.txtWidth.Size = New System.Drawing.Size(56, 22)
        Me.txtWidth.TabIndex = 31
        Me.txtWidth.Text = "320"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("PMingLiU", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(16, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(34, 18)
        Me.Label5.TabIndex = 30
        Me.Label5.Text = "Width"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.cboWmvProfile)
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox2.Location = New System.Drawing.Point(432, 440)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(392, 88)
        Me.GroupBox2.TabIndex = 48
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "WMV Configuration"
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("PMingLiU", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Label18.Location = New System.Drawing.Point(8, 24)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(136, 16)
        Me.Label18.TabIndex = 42
        Me.Label18.Text = "WMV Profiles"
        '
        'cboWmvProfile
        '
        Me.cboWmvProfile.Enabled = False
        Me.cboWmvProfile.Location = New System.Drawing.Point(8, 40)
        Me.cboWmvProfile.Name = "cboWmvProfile"
        Me.cboWmvProfile.Size = New System.Drawing.Size(368, 20)
        Me.cboWmvProfile.TabIndex = 41
        Me.cboWmvProfile.Text = "cboWmvProfile"
        '
        'cmdCapture
        '
        Me.cmdCapture.Font = New System.Drawing.Font("PMingLiU", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.cmdCapture.ForeColor = System.Drawing.Color.Red
        Me.cmdCapture.Location = New System.Drawing.Point(440, 552)
        Me.cmdCapture.Name = "cmdCapture"
        Me.cmdCapture.Size = New System.Drawing.Size(160, 48)
        Me.cmdCapture.TabIndex = 49
        Me.cmdCapture.Text = "Start Capture"
        '
        'cmdStopCapture
        '
        Me.cmdStopCapture.Font = New System.Drawing.Font("PMingLiU", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.cmdStopCapture.ForeColor = System.Drawing.Color.Red
        Me.cmdStopCapture.Location = New System.Drawing.Point(656, 552)
        Me.cmdStopCapture.Name = "cmdStopCapture"
        Me.cmdStopCapture.Size = New System.Drawing.Size(160, 48)
        Me.cmdStopCapture.TabIndex = 50
        Me.cmdStopCapture.Text = "Stop Capture"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.PictureBox1.Location = New System.Drawing.Point(24, 344)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(368, 224)
        Me.PictureBox1.TabIndex = 51
        Me.PictureBox1.TabStop = False
        '
        'cmdGetCurrentImage
        '
        Me.cmdGetCurrentImage.Font = New System.Drawing.Font("PMingLiU", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.cmdGetCurrentImage.ForeColor = System.Drawing.Color.Red
        Me.cmdGetCurrentImage.Location = New System.Drawing.Point(24, 576)
        Me.cmdGetCurrentImage.Name = "cmdGetCurrentImage"
        Me.cmdGetCurrentImage.Size = New System.Drawing.Size(368, 24)
        Me.cmdGetCurrentImage.TabIndex = 52
        Me.cmdGetCurrentImage.Text = "Get Current Image"
        '
        'AxWebcamCapture1
        '
        Me.AxWebcamCapture1.Enabled = True
        Me.AxWebcamCapture1.Location = New System.Drawing.Point(8, 8)
        Me.AxWebcamCapture1.Name = "AxWebcamCapture1"
        Me.AxWebcamCapture1.OcxState = CType(resources.GetObject("AxWebcamCapture1.OcxState"), AxWebcamCaptureLib.AxWebcamCapture.State)
        Me.AxWebcamCapture1.Size = New System.Drawing.Size(408, 328)
        Me.AxWebcamCapture1.TabIndex = 53
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 15)
        Me.ClientSize = New System.Drawing.Size(840, 606)
        Me.Controls.Add(Me.AxWebcamCapture1)
        Me.Controls.Add(Me.cmdGetCurrentImage)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.cmdStopCapture)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.txtFileName)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cboFileType)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdSetAudioDevice)
        Me.Controls.Add(Me.cboAudioDevices)
        Me.Controls.Add(Me.cmdSetVideoDevice)
        Me.Controls.Add(Me.cboVideoDevices)
        Me.Controls.Add(Me.cmdCapture)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Read and write database"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.AxWebcamCapture1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
