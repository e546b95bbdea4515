/*
 * Drives the AxWebcamCapture wrapper on a shown form and checks what a caller of it sees. Mouse
 * messages are pushed straight into the hosted child window's WndProc by reflection. The wrapper's
 * events must come out in order, and must stop once the host's handle is destroyed. Members that
 * open modal dialogs run through Answer, whose timer closes or accepts the dialog so the call can
 * return. Expected values come from WebcamCapture.txt in the base directory.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using AxWebcamCaptureLib;
using Xunit;

public class AxWebcamCaptureTests {
    private static void Send(Control control, int message, int wParam, int x, int y) {
        // lParam packs y into the high 16 bits and x into the low 16: (10, 20) gives 20 << 16 | 10
        // = 1310730.
        Message m = Message.Create(IntPtr.Zero, message, (IntPtr)wParam, (IntPtr)((y << 16) | x));
        Call(control, "WndProc", m);
    }

    private static void Call(Control control, string method, params object[] arguments) {
        // GetMethod finds Control's protected method, and Invoke dispatches it virtually, so an
        // override in the target control runs. The call is synchronous, so handlers have already
        // run when it returns.
        typeof(Control).GetMethod(method, BindingFlags.NonPublic | BindingFlags.Instance).Invoke(control, arguments);
    }

    [Fact]
    public void AClickOnTheControlsWindowReachesTheWrapper() {
        using (var form = new Form()) {
            var capture = new AxWebcamCapture { Dock = DockStyle.Fill };
            form.Controls.Add(capture);
            var seen = new List<string>();
            capture.MouseDownEvent += (s, e) => seen.Add("down " + e.button + " " + e.shift + " " + e.x + " " + e.y);
            capture.MouseUpEvent += (s, e) => seen.Add("up " + e.button + " " + e.shift + " " + e.x + " " + e.y);
            capture.ClickEvent += (s, e) => seen.Add("click " + (s == capture));
            form.Show();
            Application.DoEvents();
            // The mouse messages go to the first child control, not to the wrapper itself.
            Control window = capture.Controls[0];
            Send(window, 0x201, 1, 10, 20);
            Send(window, 0x202, 0, 10, 20);
            // Click is raised while the button release is handled, before MouseUp. "click True"
            // also checks that the sender is the wrapper.
            Assert.Equal(new[] { "down 1 0 10 20", "click True", "up 1 0 10 20" }, seen);

            Call(capture, "DestroyHandle");
            Send(window, 0x201, 1, 10, 20);
            // With the host handle destroyed, the same press must add no entry.
            Assert.Equal(3, seen.Count);
        }
    }

    /// <summary>Runs action while a timer answers the first modal window that opens; returns its title, or null.</summary>
    private static string Answer(Action action, Action<Form> reply) {
        string title = null;
        // The Windows Forms timer ticks on the UI thread, which the modal dialog's own message
        // loop keeps pumping while action is blocked.
        using (var timer = new Timer { Interval = 300 }) {
            timer.Tick += (s, e) => {
                Form dialog = Application.OpenForms.Cast<Form>().FirstOrDefault(f => f.Modal);
                if (dialog != null) {
                    timer.Stop();
                    title = dialog.Text;
                    reply(dialog);
                }
            };
            timer.Start();
            action();
        }
        return title;
    }

    [Fact]
    public void TheMembersThatForm1DoesNotCallWork() {
        using (var form = new Form()) {
            var capture = new AxWebcamCapture { Dock = DockStyle.Fill };
            form.Controls.Add(capture);
            form.Show();
            capture.XLicenseKey = "key";
            Assert.Equal("key", capture.XLicenseKey);
            Assert.Equal("About", Answer(capture.AboutBox, box => box.Close()));
            string description = File.ReadLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "WebcamCapture.txt")).First(l => l.StartsWith("wmv|")).Split('|')[2];
            Assert.Equal(description, capture.GetWmvProfileDesc(0));

            Answer(capture.ShowCaptureFilterPropertyPage, dialog => {
                dialog.Controls.OfType<TextBox>().Single().Text = "-f lavfi -i color=red";
                dialog.AcceptButton.PerformClick();
            });
            string image = Path.Combine(Path.GetTempPath(), "red.bmp");
            capture.GetCurrentImage(image);
            using (var bitmap = new Bitmap(image)) {
                Color pixel = bitmap.GetPixel(10, 10);
                Assert.True(pixel.R > 240 && pixel.G < 16 && pixel.B < 16, pixel.ToString());
            }

            string video = Path.Combine(Path.GetTempPath(), "ctl.avi");
            // Deleting first keeps an old file from passing the length check.
            File.Delete(video);
            capture.SetOutputFile(video);
            capture.CtlCapture();
            System.Threading.Thread.Sleep(500);
            capture.StopCapture();
            Assert.True(new FileInfo(video).Length > 0);
        }
    }

    [Fact]
    public void AMemberCalledBeforeTheControlExistsThrows() {
        Assert.Throws<AxWebcamCapture.InvalidActiveXStateException>(() => new AxWebcamCapture().GetVideoDevicesCount());
    }
}
