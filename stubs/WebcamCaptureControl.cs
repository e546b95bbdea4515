// Stand-in for the webcam capture ActiveX control (CLSID 73F93466-F11C-467C-8B93-B613077B4153),
// which can't be had here: there is no COM, no ActiveX and no camera. The AxHost stand-in creates
// it by its CLSID. Its devices, AVI compressors and WMV profiles come from WebcamCapture.txt beside
// the program; recording and the current picture are handed to ffmpeg.
namespace WebcamCaptureStandIn {
    using System;
    using System.Collections.Generic;
    using System.Diagnostics;
    using System.Drawing;
    using System.Globalization;
    using System.IO;
    using System.Runtime.InteropServices;
    using System.Windows.Forms;
    using WebcamCaptureLib;

    [Guid("73F93466-F11C-467C-8B93-B613077B4153")]
    public class WebcamCaptureControl : Control, _DWebcamCapture, UCOMIConnectionPointContainer, UCOMIConnectionPoint {
        /// <summary>A line of the settings file: a name, then the ffmpeg input, encoder or WMV description, then options.</summary>
        private class Entry {
            public string Name, Value, Options;
        }

        private readonly List<Entry> video = new List<Entry>(), audio = new List<Entry>(), compressors = new List<Entry>(), profiles = new List<Entry>();
        private Entry videoDevice, audioDevice, compressor, profile;
        private string outputFile, recording;
        private int width = 320, height = 240, keyFrameRate = -1;
        private double frameRate = 25, quality = -1;
        private Process ffmpeg;
        private readonly Dictionary<int, _DWebcamCaptureEvents> sinks = new Dictionary<int, _DWebcamCaptureEvents>();
        private int lastCookie;

        public WebcamCaptureControl() {
            var lists = new Dictionary<string, List<Entry>> { { "video", video }, { "audio", audio }, { "compressor", compressors }, { "wmv", profiles } };
            foreach (string line in File.ReadAllLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "WebcamCapture.txt"))) {
                string[] f = line.Split('|');
                if (f.Length > 2 && lists.ContainsKey(f[0])) {
                    lists[f[0]].Add(new Entry { Name = f[1], Value = f[2], Options = f.Length > 3 ? f[3] : "" });
                }
            }
            videoDevice = video[0];
            audioDevice = audio[0];
            compressor = compressors[0];
            profile = profiles[0];
            BackColor = Color.Black;
            ForeColor = Color.White;
            ShowState();
        }

        public string XLicenseKey { get; set; }

        public short XOutputFileType { get; set; }

        public short GetVideoDevicesCount() { return (short)video.Count; }

        public short GetAudioDevicesCount() { return (short)audio.Count; }

        public short GetAVICompressorsCount() { return (short)compressors.Count; }

        public short GetWmvProfileCount() { return (short)profiles.Count; }

        public string GetVideoDevicesName(short index) { return video[index].Name; }

        public string GetAudioDevicesName(short index) { return audio[index].Name; }

        public string GetAVICompressorsName(short index) { return compressors[index].Name; }

        public string GetWmvProfileName(short index) { return profiles[index].Name; }

        public string GetWmvProfileDesc(short index) { return profiles[index].Value; }

        public void SetVideoDevicesName(string name) {
            videoDevice = video.Find(e => e.Name == name) ?? videoDevice;
            ShowState();
        }

        public void SetAudioDevicesName(string name) { audioDevice = audio.Find(e => e.Name == name) ?? audioDevice; }

        public void SetAVICompressor(string name) { compressor = compressors.Find(e => e.Name == name) ?? compressor; }

        public void SetWmvProfile(short index) { profile = profiles[index]; }

        public void SetOutputFile(string path) { outputFile = path; }

        public void SetOutputFileVideoSize(int width, int height) {
            this.width = width;
            this.height = height;
        }

        public void SetAVIFrameRate(double frameRate) { this.frameRate = frameRate; }

        public void SetAVIKeyFrameRate(int keyFrame) { keyFrameRate = keyFrame; }

        public void SetAVICompressionQuality(double quality) { this.quality = quality; }

        void _DWebcamCapture.Capture() { StartCapture(); }

        /// <summary>Records in real time from the selected devices until StopCapture.</summary>
        public void StartCapture() {
            recording = outputFile + (Path.HasExtension(outputFile) ? "" : XOutputFileType == 1 ? ".wmv" : ".avi");
            string output;
            if (XOutputFileType == 1) {
                output = profile.Options;
            } else {
                output = string.Format(CultureInfo.InvariantCulture, "-c:v {0} {1} -r {2} -s {3}x{4} -c:a pcm_s16le", compressor.Value, compressor.Options, frameRate, width, height);
                if (quality >= 0) {
                    output += " -q:v " + Math.Round(31 - 30 * Math.Min(quality, 1.0)).ToString(CultureInfo.InvariantCulture);
                }
                if (keyFrameRate >= 0) {
                    output += " -g " + keyFrameRate;
                }
            }
            ffmpeg = RunFfmpeg(videoDevice.Value + " " + audioDevice.Value + " " + output, recording);
            ShowState();
        }

        /// <summary>Ends the recording as a key press of q does, and waits until the file is finished.</summary>
        public void StopCapture() {
            if (ffmpeg == null) {
                return;
            }
            if (!ffmpeg.HasExited) {
                ffmpeg.StandardInput.Write("q");
                ffmpeg.StandardInput.Close();
            }
            ffmpeg.WaitForExit();
            ffmpeg = null;
            recording = null;
            ShowState();
        }

        /// <summary>Writes one frame of the selected video device as a BMP, at the output size.</summary>
        public void GetCurrentImage(string path) {
            RunFfmpeg(string.Format("{0} -frames:v 1 -s {1}x{2} -c:v bmp -f image2 -update 1", videoDevice.Value, width, height), path).WaitForExit();
        }

        public bool ShowAviCompressorDialog(int index) {
            if (index < 0 || index >= compressors.Count || compressors[index].Options == "") {
                return false;
            }
            string options = EditDialog(compressors[index].Name, compressors[index].Options);
            compressors[index].Options = options ?? compressors[index].Options;
            return options != null;
        }

        public void ShowCaptureFilterPropertyPage() {
            videoDevice.Value = EditDialog(videoDevice.Name, videoDevice.Value) ?? videoDevice.Value;
        }

        public void AboutBox() {
            MessageBox.Show("Webcam capture control stand-in: devices from WebcamCapture.txt, recording by ffmpeg.", "About");
        }

        private static Process RunFfmpeg(string arguments, string file) {
            var info = new ProcessStartInfo("ffmpeg", "-y -hide_banner -loglevel error " + arguments + " \"" + file + "\"") {
                UseShellExecute = false,
                RedirectStandardInput = true
            };
            return Process.Start(info);
        }

        /// <summary>A small modal dialog that edits one line; null when it is not closed with OK.</summary>
        private static string EditDialog(string title, string text) {
            using (var form = new Form()) {
                var box = new TextBox { Text = text, Dock = DockStyle.Top };
                var ok = new Button { Text = "OK", DialogResult = DialogResult.OK, Dock = DockStyle.Left };
                var cancel = new Button { Text = "Cancel", DialogResult = DialogResult.Cancel, Dock = DockStyle.Right };
                form.Text = title;
                form.ClientSize = new Size(400, 56);
                form.Controls.AddRange(new Control[] { ok, cancel, box });
                form.AcceptButton = ok;
                form.CancelButton = cancel;
                return form.ShowDialog() == DialogResult.OK ? box.Text : null;
            }
        }

        private void ShowState() {
            Text = videoDevice.Name + (recording == null ? "" : Environment.NewLine + "Recording " + recording);
            Invalidate();
        }

        protected override void OnPaint(PaintEventArgs e) {
            base.OnPaint(e);
            using (Brush brush = new SolidBrush(ForeColor)) {
                e.Graphics.DrawString(Text, Font, brush, ClientRectangle);
            }
        }

        protected override void Dispose(bool disposing) {
            StopCapture();
            base.Dispose(disposing);
        }

        // Mouse events reach every advised sink with Visual Basic's button and shift codes.
        private static short Button(MouseEventArgs e) {
            return (short)(((e.Button & MouseButtons.Left) != 0 ? 1 : 0) | ((e.Button & MouseButtons.Right) != 0 ? 2 : 0) | ((e.Button & MouseButtons.Middle) != 0 ? 4 : 0));
        }

        private static short Shift() {
            Keys keys = ModifierKeys;
            return (short)(((keys & Keys.Shift) != 0 ? 1 : 0) | ((keys & Keys.Control) != 0 ? 2 : 0) | ((keys & Keys.Alt) != 0 ? 4 : 0));
        }

        private void Raise(Action<_DWebcamCaptureEvents> call) {
            foreach (_DWebcamCaptureEvents sink in new List<_DWebcamCaptureEvents>(sinks.Values)) {
                call(sink);
            }
        }

        protected override void OnMouseDown(MouseEventArgs e) {
            base.OnMouseDown(e);
            Raise(s => s.MouseDown(Button(e), Shift(), e.X, e.Y));
        }

        protected override void OnMouseMove(MouseEventArgs e) {
            base.OnMouseMove(e);
            Raise(s => s.MouseMove(Button(e), Shift(), e.X, e.Y));
        }

        protected override void OnMouseUp(MouseEventArgs e) {
            base.OnMouseUp(e);
            Raise(s => s.MouseUp(Button(e), Shift(), e.X, e.Y));
        }

        protected override void OnClick(EventArgs e) {
            base.OnClick(e);
            Raise(s => s.Click());
        }

        protected override void OnDoubleClick(EventArgs e) {
            base.OnDoubleClick(e);
            Raise(s => s.DblClick());
        }

        // The one connection point, for _DWebcamCaptureEvents.
        public void FindConnectionPoint(ref Guid riid, out UCOMIConnectionPoint ppCP) {
            if (riid != typeof(_DWebcamCaptureEvents).GUID) {
                throw new COMException("No connection point for " + riid, unchecked((int)0x80040200));
            }
            ppCP = this;
        }

        /// <summary>
        /// A sink without the event interface fails the cast with InvalidCastException here, where
        /// a COM connection point returns CONNECT_E_CANNOTCONNECT.
        /// </summary>
        public void Advise(object pUnkSink, out int pdwCookie) {
            pdwCookie = ++lastCookie;
            sinks.Add(pdwCookie, (_DWebcamCaptureEvents)pUnkSink);
        }

        /// <summary>
        /// An unknown cookie is ignored here, while a COM connection point reports
        /// CONNECT_E_NOCONNECTION.
        /// </summary>
        public void Unadvise(int dwCookie) { sinks.Remove(dwCookie); }

        public void GetConnectionInterface(out Guid pIID) { pIID = typeof(_DWebcamCaptureEvents).GUID; }

        public void GetConnectionPointContainer(out UCOMIConnectionPointContainer ppCPC) { ppCPC = this; }

        public void EnumConnections(out UCOMIEnumConnections ppEnum) { throw new NotImplementedException(); }

        public void EnumConnectionPoints(out UCOMIEnumConnectionPoints ppEnum) { throw new NotImplementedException(); }
    }
}
