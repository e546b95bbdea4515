/*
 * Acts as a COM event sink for the control's five mouse and click events, forwarding each one to a
 * matching .NET delegate field. Any event whose delegate is null is skipped. The delegates and the
 * int cookie field are public so the wiring code can set them after construction.
 */
namespace WebcamCaptureLib {
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// ClassInterface None means no class interface is generated, so COM sees the object only
    /// through _DWebcamCaptureEvents.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    public sealed class _DWebcamCaptureEvents_SinkHelper : _DWebcamCaptureEvents {
        
        public _DWebcamCaptureEvents_MouseUpEventHandler m_MouseUpDelegate;
        
        public _DWebcamCaptureEvents_MouseMoveEventHandler m_MouseMoveDelegate;
        
        public _DWebcamCaptureEvents_MouseDownEventHandler m_MouseDownDelegate;
        
        public _DWebcamCaptureEvents_DblClickEventHandler m_DblClickDelegate;
        
        public _DWebcamCaptureEvents_ClickEventHandler m_ClickDelegate;
        
        /// <summary>
        /// The constructor sets this to 0, and nothing in this class reads or changes it
        /// afterwards.
        /// </summary>
        public int m_dwCookie;
        
        /// <summary>
        /// Button, Shift and the x, y coordinates are passed to the delegate unchanged. With no
        /// subscriber, the event is dropped silently.
        /// </summary>
        public void MouseUp(short Button, short Shift, int x, int y) {
            if ((m_MouseUpDelegate != null)) {
                m_MouseUpDelegate(Button, Shift, x, y);
            }
        }
        
        public void MouseMove(short Button, short Shift, int x, int y) {
            if ((m_MouseMoveDelegate != null)) {
                m_MouseMoveDelegate(Button, Shift, x, y);
            }
        }
        
        public void MouseDown(short Button, short Shift, int x, int y) {
            if ((m_MouseDownDelegate != null)) {
                m_MouseDownDelegate(Button, Shift, x, y);
            }
        }
        
        public void DblClick() {
            if ((m_DblClickDelegate != null)) {
                m_DblClickDelegate();
            }
        }
        
        public void Click() {
            if ((m_ClickDelegate != null)) {
                m_ClickDelegate();
            }
        }
        
        /// <summary>
        /// Internal, so only code in this assembly can create the sink. Every delegate starts null,
        /// so events arriving before any subscription do nothing.
        /// </summary>
        internal _DWebcamCaptureEvents_SinkHelper() {
            m_dwCookie = 0;
            m_MouseUpDelegate = null;
            m_MouseMoveDelegate = null;
            m_MouseDownDelegate = null;
            m_DblClickDelegate = null;
            m_ClickDelegate = null;
        }
    }
}
