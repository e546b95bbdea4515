/*
 * Implements the _DWebcamCaptureEvents callbacks and forwards each one to the AxWebcamCapture
 * given at construction, with that parent as the sender. Mouse callbacks wrap their arguments in
 * event objects, and clicks pass empty EventArgs.
 */
using System;
using System.Windows.Forms;
using WebcamCaptureLib;
namespace AxWebcamCaptureLib
{
    public class AxWebcamCaptureEventMulticaster : _DWebcamCaptureEvents
    {
        /// <summary>
        /// Set only by the constructor. A null parent makes every callback throw
        /// NullReferenceException.
        /// </summary>
        private AxWebcamCapture parent;
        public AxWebcamCaptureEventMulticaster(AxWebcamCapture parent)
        {
            this.parent = parent;
        }
        /// <summary>
        /// The button, shift and coordinate values reach the event object unchanged and in the same
        /// order.
        /// </summary>
        public virtual void MouseUp(short button, short shift, int x, int y)
        {
            parent.RaiseOnMouseUpEvent(parent, new _DWebcamCaptureEvents_MouseUpEvent(button, shift, x, y));
        }
        public virtual void MouseMove(short button, short shift, int x, int y)
        {
            parent.RaiseOnMouseMoveEvent(parent, new _DWebcamCaptureEvents_MouseMoveEvent(button, shift, x, y));
        }
        public virtual void MouseDown(short button, short shift, int x, int y)
        {
            parent.RaiseOnMouseDownEvent(parent, new _DWebcamCaptureEvents_MouseDownEvent(button, shift, x, y));
        }
        /// <summary>
        /// There is no event data, so a new empty EventArgs is passed.
        /// </summary>
        public virtual void DblClick()
        {
            parent.RaiseOnDblClick(parent, new System.EventArgs());
        }
        public virtual void Click()
        {
            parent.RaiseOnClickEvent(parent, new System.EventArgs());
        }
    }
}
