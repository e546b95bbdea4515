/*
 * Maps each interface event onto the matching add_ and remove_ method in the provider's other
 * part, so every subscription through the interface advises its own sink. Finalize, run from
 * Dispose, takes the same lock as those methods and unadvises whatever sinks the list still holds.
 */
namespace WebcamCaptureLib {
    using System.Runtime.InteropServices;
    
    
    internal sealed partial class _DWebcamCaptureEvents_EventProvider {
        
        event _DWebcamCaptureEvents_MouseUpEventHandler _DWebcamCaptureEvents_Event.MouseUp {
            add { add_MouseUp(value); }
            remove { remove_MouseUp(value); }
        }
        
        event _DWebcamCaptureEvents_MouseMoveEventHandler _DWebcamCaptureEvents_Event.MouseMove {
            add { add_MouseMove(value); }
            remove { remove_MouseMove(value); }
        }
        
        event _DWebcamCaptureEvents_MouseDownEventHandler _DWebcamCaptureEvents_Event.MouseDown {
            add { add_MouseDown(value); }
            remove { remove_MouseDown(value); }
        }
        
        event _DWebcamCaptureEvents_DblClickEventHandler _DWebcamCaptureEvents_Event.DblClick {
            add { add_DblClick(value); }
            remove { remove_DblClick(value); }
        }
        
        event _DWebcamCaptureEvents_ClickEventHandler _DWebcamCaptureEvents_Event.Click {
            add { add_Click(value); }
            remove { remove_Click(value); }
        }
        
        /// <summary>
        /// Unadvises every sink still listed and releases the connection point. Called by Dispose.
        /// </summary>
        public void Finalize() {
            lock(this) {
                // Null when no handler was ever added or the last one was removed, since those
                // remove paths null the field.
                if ((m_ConnectionPoint == null)) {
                    return;
                }
                try {
                    foreach (_DWebcamCaptureEvents_SinkHelper helper in m_aEventSinkHelpers) {
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                    }
                    // For a managed connection point, as in the tests, ReleaseComObject throws
                    // ArgumentException, which the empty catch swallows after the unadvises have
                    // run.
                    Marshal.ReleaseComObject(m_ConnectionPoint);
                }
                catch (System.Exception ) {
                }
            }
        }
    }
}
