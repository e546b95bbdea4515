Imports System.Diagnostics
Imports System.IO
Imports WindowsApplication1
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test drives Form1 through its own lists and buttons, then checks the capture control's
''' window text, the settings file and the recorded files. Parallel runs are turned off for the
''' assembly, so only one form and one capture exist at a time.
''' </summary>
Public Class Form1Tests

    ''' <summary>
    ''' Base directory of the test run. Both the settings file and the expected output paths come
    ''' from it, e.g. Folder &amp; "\x360video" for the default file name.
    ''' </summary>
    Private Shared ReadOnly Folder As String = AppDomain.CurrentDomain.BaseDirectory

    ' Shows Form1 as the program does, which runs its Load.
    Private Shared Function Open() As Form1
        Dim form As New Form1()
        form.Show()
        ' Processing pending messages after Show lets Load finish filling the lists before a test
        ' reads them.
        Application.DoEvents()
        Return form
    End Function

    ' The capture control's window inside the wrapper.
    Private Shared Function Window(form As Form1) As Control
        ' The child's Text is what the tests read as the current device or the recording state, so
        ' a wrapper with no child would fail here.
        Return form.AxWebcamCapture1.Controls(0)
    End Function

    ' The names of one kind in the control's settings file.
    Private Shared Function Names(kind As String) As String()
        ' Each line is split on "|" and its second field returned in file order, e.g. "audio|Mic"
        ' gives "Mic" for kind "audio". The tests compare this order with the combo items. Adding
        ' the bar to the prefix stops "video" from matching a line that begins "videos|".
        Return File.ReadAllLines(Path.Combine(Folder, "WebcamCapture.txt")).Where(Function(l) l.StartsWith(kind & "|")).Select(Function(l) l.Split("|"c)(1)).ToArray()
    End Function

    ' Runs action while a timer answers the first modal window that opens; returns its title, or Nothing.
    Private Shared Function Answer(action As Action, reply As Action(Of Form)) As String
        Dim title As String = Nothing
        ' The timer's Tick runs on the UI thread inside the modal loop that the action starts, so
        ' it can reach the dialog while the action is still blocked. It checks every 300 ms.
        Using timer As New Timer With {.Interval = 300}
            AddHandler timer.Tick, Sub()
                                       For Each f As Form In Application.OpenForms
                                           If f.Modal Then
                                               ' Stopping before the reply means only the first
                                               ' modal form is answered, so a later tick cannot
                                               ' also close a second dialog.
                                               timer.Stop()
                                               title = f.Text
                                               reply(f)
                                               Exit For
                                           End If
                                       Next
                                   End Sub
            timer.Start()
            ' If the action opens no modal window it just returns, the timer is disposed unfired
            ' and the title stays Nothing.
            action()
        End Using
        Return title
    End Function

    Private Shared Function Run(program As String, arguments As String) As String
        Dim info As New ProcessStartInfo(program, arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
        Using p = Process.Start(info)
            ' ffmpeg logs its reports, such as the volumedetect lines, on standard error, so both
            ' streams are joined into one string to search.
            Dim output = p.StandardOutput.ReadToEnd() & p.StandardError.ReadToEnd()
            p.WaitForExit()
            Return output.Trim()
        End Using
    End Function

    ' Start Capture, a while, Stop Capture, as a user clicks them; returns the file.
    Private Shared Function Record(form As Form1, extension As String, milliseconds As Integer) As String
        ' Target is the file-name box plus the extension, e.g. Folder\x360video.avi. Deleting it
        ' first means a leftover file cannot satisfy the later probe.
        Dim file = form.txtFileName.Text & extension
        IO.File.Delete(file)
        form.cmdCapture.PerformClick()
        Assert.False(form.cmdCapture.Enabled)
        Assert.True(form.cmdStopCapture.Enabled)
        Assert.Contains("Recording " & file, Window(form).Text)
        Threading.Thread.Sleep(milliseconds)
        form.cmdStopCapture.PerformClick()
        Assert.True(form.cmdCapture.Enabled)
        Assert.False(form.cmdStopCapture.Enabled)
        Return file
    End Function

    Private Shared Function VideoStream(file As String) As String
        ' Prints the first video stream as one CSV line of codec, tag, width, height and frame
        ' rate, e.g. "mjpeg,MJPG,160,120,15/1".
        Return Run("ffprobe", "-v error -select_streams v:0 -show_entries stream=codec_name,codec_tag_string,width,height,r_frame_rate -of csv=p=0 """ & file & """")
    End Function

    <Fact>
    Public Sub StartFillsEveryListFromTheControl()
        Using form = Open()
            Assert.Equal(Names("video"), form.cboVideoDevices.Items.Cast(Of String)())
            Assert.Equal(Names("audio"), form.cboAudioDevices.Items.Cast(Of String)())
            Assert.Equal(Names("compressor"), form.cboAVICompressors.Items.Cast(Of String)())
            Assert.Equal(Names("wmv"), form.cboWmvProfile.Items.Cast(Of String)())
            Assert.Equal({"AVI", "WMV"}, form.cboFileType.Items.Cast(Of String)())
            For Each list In {form.cboVideoDevices, form.cboAudioDevices, form.cboAVICompressors, form.cboWmvProfile, form.cboFileType}
                Assert.Equal(0, list.SelectedIndex)
            Next
            ' Load also sets the default capture path under the test folder.
            Assert.Equal(Folder & "\x360video", form.txtFileName.Text)
        End Using
    End Sub

    <Fact>
    Public Sub SetVideoDeviceSelectsByNameAndKeepsTheSelectionForAnUnlistedName()
        Using form = Open()
            Assert.Equal(Names("video")(0), Window(form).Text)
            form.cboVideoDevices.SelectedIndex = 1
            form.cmdSetVideoDevice.PerformClick()
            Assert.Equal(Names("video")(1), Window(form).Text)
            ' A name that is not in the list must leave the device chosen by the previous click
            ' unchanged.
            form.cboVideoDevices.Text = "No such camera"
            form.cmdSetVideoDevice.PerformClick()
            Assert.Equal(Names("video")(1), Window(form).Text)
        End Using
    End Sub

    <Fact>
    Public Sub FileTypeShowsTheAviGroupOrTheWmvProfiles()
        Using form = Open()
            ' Index 1 is "WMV" and index 0 is "AVI", following the item order checked in the first
            ' test.
            form.cboFileType.SelectedIndex = 1
            Assert.False(form.GroupBox1.Visible)
            Assert.True(form.cboWmvProfile.Enabled)
            form.cboFileType.SelectedIndex = 0
            Assert.True(form.GroupBox1.Visible)
            Assert.False(form.cboWmvProfile.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub AviCaptureRecordsFromTheSelectedDevicesWithTheChosenSettings()
        Using form = Open()
            form.cboAudioDevices.SelectedIndex = 1
            form.cmdSetAudioDevice.PerformClick()
            ' An unknown microphone name is ignored, just like an unknown camera, so audio device
            ' 1 stays in effect.
            form.cboAudioDevices.Text = "No such microphone"
            form.cmdSetAudioDevice.PerformClick()
            form.cboAVICompressors.SelectedIndex = 1
            ' The width, height and frame rate boxes reappear in the probed stream as
            ' 160,120,15/1.
            form.txtWidth.Text = "160"
            form.txtHeight.Text = "120"
            form.txtFrameRate.Text = "15"
            form.txtQuality.Text = "0.8"
            form.txtKeyFrameRate.Text = "5"
            Dim file = Record(form, ".avi", 2000)
            Assert.Equal("mjpeg,MJPG,160,120,15/1", VideoStream(file))
            ' The -f null - option decodes the whole file without writing anything. volumedetect
            ' then reports the recorded audio's peak level.
            Assert.Contains("max_volume: -91.0 dB", Run("ffmpeg", "-hide_banner -nostats -i """ & file & """ -af volumedetect -f null -"))
        End Using
    End Sub

    <Fact>
    Public Sub WmvCaptureRecordsWithTheChosenProfile()
        Using form = Open()
            form.cboFileType.SelectedIndex = 1
            form.cboWmvProfile.SelectedIndex = 1
            Dim file = Record(form, ".wmv", 1000)
            Assert.Equal("wmv2,WMV2,640,480,30/1", VideoStream(file))
        End Using
    End Sub

    <Fact>
    Public Sub WithNoFileTypeSelectedNothingStarts()
        Using form = Open()
            ' With the selection cleared, Capture must do nothing: the buttons keep their state
            ' and the window still shows the first video device.
            form.cboFileType.SelectedIndex = -1
            form.cmdCapture.PerformClick()
            Assert.True(form.cmdCapture.Enabled)
            Assert.False(form.cmdStopCapture.Enabled)
            Assert.Equal(Names("video")(0), Window(form).Text)
        End Using
    End Sub

    <Fact>
    Public Sub GetCurrentImageSavesAndShowsTheBitmap()
        Using form = Open()
            Dim file = Folder & "\x360image.bmp"
            IO.File.Delete(file)
            ' Get Current Image shows a modal message box. Answer closes it, and its non-null
            ' title proves the box appeared.
            Dim message = Answer(AddressOf form.cmdGetCurrentImage.PerformClick, Sub(box) box.Close())
            Assert.NotNull(message)
            Assert.True(IO.File.Exists(file))
            Assert.Equal(New Drawing.Size(320, 240), form.PictureBox1.Image.Size)
            Dim first = form.PictureBox1.Image
            Assert.NotNull(Answer(AddressOf form.cmdGetCurrentImage.PerformClick, Sub(box) box.Close()))
            ' The second grab replaces the picture and disposes the first bitmap, so reading its
            ' Width throws.
            Assert.Throws(Of ArgumentException)(Function() first.Width)
        End Using
    End Sub

    <Fact>
    Public Sub SettingEditsTheCompressorsOptionsForTheNextCapture()
        Using form = Open()
            form.cboAVICompressors.SelectedIndex = 2
            ' Compressor 2 opens no settings dialog, so Answer sees no modal window and returns
            ' Nothing.
            Assert.Null(Answer(AddressOf form.cmdSetting.PerformClick, Sub(dialog) dialog.Close()))
            form.cboAVICompressors.SelectedIndex = 0
            Answer(AddressOf form.cmdSetting.PerformClick, Sub(dialog)
                                                              ' Single requires the dialog to hold exactly one
                                                              ' text box. Accepting the typed options stores them
                                                              ' for compressor 0, which the next AVI recording
                                                              ' shows as an mpeg4 stream tagged DIVX.
                                                              dialog.Controls.OfType(Of TextBox)().Single().Text = "-vtag DIVX"
                                                              dialog.AcceptButton.PerformClick()
                                                          End Sub)
            Assert.StartsWith("mpeg4,DIVX,320,240", VideoStream(Record(form, ".avi", 1000)))
        End Using
    End Sub
End Class
