// Stand-in for the ActiveX host of Windows Forms, System.Windows.Forms.AxHost: there is no COM or
// ActiveX here, and Mono's AxHost throws. It keeps only the members that AxWebcamCapture and
// Form1's designer use, and creates the control class of this program that carries the CLSID as
// its Guid, as COM would look it up. Compiled into AxWebcamCaptureLib, it takes the place of
// Mono's (warning CS0436).
namespace System.Windows.Forms {
    using System.ComponentModel;
    using System.Runtime.InteropServices;

    public abstract class AxHost : Control, ISupportInitialize {
        private readonly Guid clsid;
        private Control ocx;

        protected AxHost(string clsid) {
            this.clsid = new Guid(clsid);
        }

        public State OcxState { get; set; }

        public void BeginInit() {
        }

        public void EndInit() {
        }

        protected void SetAboutBoxDelegate(AboutBoxDelegate d) {
        }

        protected object GetOcx() {
            return ocx;
        }

        protected virtual void AttachInterfaces() {
        }

        protected virtual void CreateSink() {
        }

        protected virtual void DetachSink() {
        }

        protected override void OnHandleCreated(EventArgs e) {
            base.OnHandleCreated(e);
            if (ocx == null) {
                foreach (Type type in typeof(AxHost).Assembly.GetTypes()) {
                    if (!type.IsImport && type.IsDefined(typeof(GuidAttribute), false) && type.GUID == clsid) {
                        ocx = (Control)Activator.CreateInstance(type);
                    }
                }
                ocx.Dock = DockStyle.Fill;
                Controls.Add(ocx);
                AttachInterfaces();
            }
            CreateSink();
        }

        protected override void OnHandleDestroyed(EventArgs e) {
            DetachSink();
            base.OnHandleDestroyed(e);
        }

        public delegate void AboutBoxDelegate();

        public enum ActiveXInvokeKind {
            MethodInvoke,
            PropertyGet,
            PropertySet
        }

        [Serializable]
        public class State {
        }

        [AttributeUsage(AttributeTargets.Class, Inherited = false)]
        public sealed class ClsidAttribute : Attribute {
            public ClsidAttribute(string clsid) {
            }
        }

        public class InvalidActiveXStateException : Exception {
            public InvalidActiveXStateException(string name, ActiveXInvokeKind kind)
                : base(kind + " " + name + " needs the ActiveX control, which does not exist yet.") {
            }
        }

        /// <summary>Advises a sink on the source's connection point for the event interface.</summary>
        public class ConnectionPointCookie {
            private readonly UCOMIConnectionPoint connectionPoint;
            private readonly int cookie;

            public ConnectionPointCookie(object source, object sink, Type eventInterface) {
                Guid iid = eventInterface.GUID;
                ((UCOMIConnectionPointContainer)source).FindConnectionPoint(ref iid, out connectionPoint);
                connectionPoint.Advise(sink, out cookie);
            }

            public void Disconnect() {
                connectionPoint.Unadvise(cookie);
            }
        }
    }
}
