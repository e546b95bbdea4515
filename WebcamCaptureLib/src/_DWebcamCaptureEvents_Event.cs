namespace WebcamCaptureLib {
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// .NET events over the control's event dispinterface. The COM runtime creates the event
    /// provider named here when a handler is first added to a control object.
    /// </summary>
    [ComEventInterface(typeof(_DWebcamCaptureEvents), typeof(_DWebcamCaptureEvents_EventProvider))]
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [ComVisible(false)]
    public interface _DWebcamCaptureEvents_Event {
        
        event _DWebcamCaptureEvents_MouseUpEventHandler MouseUp;
        
        event _DWebcamCaptureEvents_MouseMoveEventHandler MouseMove;
        
        event _DWebcamCaptureEvents_MouseDownEventHandler MouseDown;
        
        event _DWebcamCaptureEvents_DblClickEventHandler DblClick;
        
        event _DWebcamCaptureEvents_ClickEventHandler Click;
    }
    
    [ComVisible(false)]
    public delegate void _DWebcamCaptureEvents_MouseUpEventHandler(short Button, short Shift, int x, int y);
    
    [ComVisible(false)]
    public delegate void _DWebcamCaptureEvents_MouseMoveEventHandler(short Button, short Shift, int x, int y);
    
    [ComVisible(false)]
    public delegate void _DWebcamCaptureEvents_MouseDownEventHandler(short Button, short Shift, int x, int y);
    
    [ComVisible(false)]
    public delegate void _DWebcamCaptureEvents_DblClickEventHandler();
    
    [ComVisible(false)]
    public delegate void _DWebcamCaptureEvents_ClickEventHandler();
}
