using System;
using System.Windows.Forms;
using WebcamCaptureLib;
namespace AxWebcamCaptureLib
{
    /// <summary>
    /// Receives the control's _DWebcamCaptureEvents callbacks and forwards each one, arguments
    /// repackaged, to the hosting wrapper.
    /// </summary>
    public class AxWebcamCaptureEventMulticaster : _DWebcamCaptureEvents
    {
        private AxWebcamCapture parent;
        public AxWebcamCaptureEventMulticaster(AxWebcamCapture parent)
        {
            this.parent = parent;
        }
        public virtual void MouseUp(short button, short shift, int x, int y)
        {
            _DWebcamCaptureEvents_MouseUpEvent _DWebcamCaptureEvents_MouseUpEvent = new _DWebcamCaptureEvents_MouseUpEvent(button, shift, x, y);
            // The wrapper itself is passed as sender, so application handlers see the hosting
            // control rather than this sink object.
            parent.RaiseOnMouseUpEvent(parent, _DWebcamCaptureEvents_MouseUpEvent);
        }
        public virtual void MouseMove(short button, short shift, int x, int y)
        {
            _DWebcamCaptureEvents_MouseMoveEvent _DWebcamCaptureEvents_MouseMoveEvent = new _DWebcamCaptureEvents_MouseMoveEvent(button, shift, x, y);
            parent.RaiseOnMouseMoveEvent(parent, _DWebcamCaptureEvents_MouseMoveEvent);
        }
        public virtual void MouseDown(short button, short shift, int x, int y)
        {
            _DWebcamCaptureEvents_MouseDownEvent _DWebcamCaptureEvents_MouseDownEvent = new _DWebcamCaptureEvents_MouseDownEvent(button, shift, x, y);
            parent.RaiseOnMouseDownEvent(parent, _DWebcamCaptureEvents_MouseDownEvent);
        }
        public virtual void DblClick()
        {
            // Click and double-click carry no data, so an empty EventArgs is passed.
            System.EventArgs eventArgs = new System.EventArgs(); 
            parent.RaiseOnDblClick(parent, eventArgs);
        }
        public virtual void Click()
        {
            System.EventArgs eventArgs = new System.EventArgs(); 
            parent.RaiseOnClickEvent(parent, eventArgs);
        }
    }
}
