/*
 * Connects .NET delegates to the mouse and click events of a COM object through that object's
 * connection points. Each add_ method looks up the connection point for the _DWebcamCaptureEvents
 * interface on first use, registers one new _DWebcamCaptureEvents_SinkHelper per handler with
 * Advise, and keeps the helper in a list. Each remove_ method finds the first helper holding an
 * equal handler, unregisters it by its cookie and drops it from the list. The list and connection
 * point are shared by all five event kinds: they are created on the first add and released when
 * the last helper is removed, so a later add looks them up again. Every add and remove locks on
 * the provider object itself.
 */
namespace WebcamCaptureLib {
    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;

    internal sealed partial class _DWebcamCaptureEvents_EventProvider : _DWebcamCaptureEvents_Event, IDisposable {
        #region Public Methods

        /// <summary>
        /// Each call creates its own sink helper, so attaching the same handler twice gives two
        /// separate COM subscriptions. Each of those needs its own remove.
        /// </summary>
        public void add_MouseUp(_DWebcamCaptureEvents_MouseUpEventHandler handler) {
            lock(this) {
                if((m_ConnectionPoint == null)) {
                    // A null connection point means no handler is attached, either because none
                    // was ever added or because the last one was removed. Init then fetches the
                    // connection point and a new empty list together.
                    Init();
                }
                _DWebcamCaptureEvents_SinkHelper helper = new _DWebcamCaptureEvents_SinkHelper();
                // Advise hands the helper to the COM object as a sink and returns a cookie in the
                // helper's m_dwCookie. Unadvise needs that cookie later to detach exactly this
                // helper.
                m_ConnectionPoint.Advise(helper, out helper.m_dwCookie);
                helper.m_MouseUpDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// Searches the list, which holds helpers of all event kinds. It only matches helpers whose
        /// MouseUp slot is set, so a Click helper with the same target method is never removed
        /// here.
        /// </summary>
        public void remove_MouseUp(_DWebcamCaptureEvents_MouseUpEventHandler handler) {
            lock(this) {
                // There is no list before the first add or after the last remove: nothing to
                // remove.
                if ((m_aEventSinkHelpers == null)) {
                    return;
                }
                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; (index < count); index = (index + 1)) {
                    _DWebcamCaptureEvents_SinkHelper helper = ((_DWebcamCaptureEvents_SinkHelper)(m_aEventSinkHelpers[index]));
                    // Delegate Equals compares the target object and the method, so a different
                    // delegate instance built for the same method on the same object still
                    // matches.
                    if (((helper.m_MouseUpDelegate != null) 
                                && helper.m_MouseUpDelegate.Equals(handler))) {
                        m_aEventSinkHelpers.RemoveAt(index);
                        // The helper is already out of the list, so it is never seen again even if
                        // Unadvise throws.
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                        // count was read before RemoveAt, so 1 means the list is now empty.
                        // Example: with a MouseUp helper and a Click helper, removing Click sees
                        // count 2 and keeps the connection point. Removing MouseUp afterwards sees
                        // count 1 and releases it.
                        if ((1 == count)) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            // Both fields go back to null together. The null check at the top of
                            // each remove and the Init call in each add depend on this shared
                            // state.
                            m_aEventSinkHelpers = null;
                        }
                        // Only the first match is removed, and stopping here also avoids reading
                        // past the end of the list, which just shrank.
                        break;
                    }
                }
            }
        }

        /// <summary>
        /// Same steps as add_MouseUp, but the handler goes into the helper's MouseMove slot.
        /// </summary>
        public void add_MouseMove(_DWebcamCaptureEvents_MouseMoveEventHandler handler) {
            lock(this) {
                if((m_ConnectionPoint == null)) {
                    Init();
                }
                _DWebcamCaptureEvents_SinkHelper helper = new _DWebcamCaptureEvents_SinkHelper();
                m_ConnectionPoint.Advise(helper, out helper.m_dwCookie);
                helper.m_MouseMoveDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        public void remove_MouseMove(_DWebcamCaptureEvents_MouseMoveEventHandler handler) {
            lock(this) {
                if ((m_aEventSinkHelpers == null)) {
                    return;
                }
                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; (index < count); index = (index + 1)) {
                    _DWebcamCaptureEvents_SinkHelper helper = ((_DWebcamCaptureEvents_SinkHelper)(m_aEventSinkHelpers[index]));
                    if (((helper.m_MouseMoveDelegate != null) 
                                && helper.m_MouseMoveDelegate.Equals(handler))) {
                        m_aEventSinkHelpers.RemoveAt(index);
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                        if ((1 == count)) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
        }

        /// <summary>
        /// Same steps as add_MouseUp, but the handler goes into the MouseDown slot.
        /// </summary>
        public void add_MouseDown(_DWebcamCaptureEvents_MouseDownEventHandler handler) {
            lock(this) {
                if((m_ConnectionPoint == null)) {
                    Init();
                }
                _DWebcamCaptureEvents_SinkHelper helper = new _DWebcamCaptureEvents_SinkHelper();
                m_ConnectionPoint.Advise(helper, out helper.m_dwCookie);
                helper.m_MouseDownDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// Matches only helpers with a MouseDown delegate. It releases the connection point when it
        /// removes the last helper of any kind.
        /// </summary>
        public void remove_MouseDown(_DWebcamCaptureEvents_MouseDownEventHandler handler) {
            lock(this) {
                if ((m_aEventSinkHelpers == null)) {
                    return;
                }
                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; (index < count); index = (index + 1)) {
                    _DWebcamCaptureEvents_SinkHelper helper = ((_DWebcamCaptureEvents_SinkHelper)(m_aEventSinkHelpers[index]));
                    if (((helper.m_MouseDownDelegate != null) 
                                && helper.m_MouseDownDelegate.Equals(handler))) {
                        m_aEventSinkHelpers.RemoveAt(index);
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                        if ((1 == count)) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
        }

        /// <summary>
        /// Same steps as add_MouseUp, but the handler goes into the DblClick slot.
        /// </summary>
        public void add_DblClick(_DWebcamCaptureEvents_DblClickEventHandler handler) {
            lock(this) {
                if((m_ConnectionPoint == null)) {
                    Init();
                }
                _DWebcamCaptureEvents_SinkHelper helper = new _DWebcamCaptureEvents_SinkHelper();
                m_ConnectionPoint.Advise(helper, out helper.m_dwCookie);
                helper.m_DblClickDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        public void remove_DblClick(_DWebcamCaptureEvents_DblClickEventHandler handler) {
            lock(this) {
                if ((m_aEventSinkHelpers == null)) {
                    return;
                }
                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; (index < count); index = (index + 1)) {
                    _DWebcamCaptureEvents_SinkHelper helper = ((_DWebcamCaptureEvents_SinkHelper)(m_aEventSinkHelpers[index]));
                    if (((helper.m_DblClickDelegate != null) 
                                && helper.m_DblClickDelegate.Equals(handler))) {
                        m_aEventSinkHelpers.RemoveAt(index);
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                        if ((1 == count)) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
        }

        /// <summary>
        /// Same steps as add_MouseUp, but the handler goes into the Click slot.
        /// </summary>
        public void add_Click(_DWebcamCaptureEvents_ClickEventHandler handler) {
            lock(this) {
                if((m_ConnectionPoint == null)) {
                    Init();
                }
                _DWebcamCaptureEvents_SinkHelper helper = new _DWebcamCaptureEvents_SinkHelper();
                m_ConnectionPoint.Advise(helper, out helper.m_dwCookie);
                helper.m_ClickDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// Like the other removes: if the handler is not found, or no handler is attached, nothing
        /// changes.
        /// </summary>
        public void remove_Click(_DWebcamCaptureEvents_ClickEventHandler handler) {
            lock(this) {
                if ((m_aEventSinkHelpers == null)) {
                    return;
                }
                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; (index < count); index = (index + 1)) {
                    _DWebcamCaptureEvents_SinkHelper helper = ((_DWebcamCaptureEvents_SinkHelper)(m_aEventSinkHelpers[index]));
                    if (((helper.m_ClickDelegate != null) 
                                && helper.m_ClickDelegate.Equals(handler))) {
                        m_aEventSinkHelpers.RemoveAt(index);
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                        if ((1 == count)) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
        }
        #endregion

        #region Constructor and destructor

        /// <summary>
        /// The container must implement UCOMIConnectionPointContainer, or this cast throws
        /// InvalidCastException. No connection point is looked up until the first add.
        /// </summary>
        public _DWebcamCaptureEvents_EventProvider(object container) {
            this.m_ConnectionPointContainer = ((UCOMIConnectionPointContainer)(container));
        }


        #endregion

        #region IDisposable Members

        /// <summary>
        /// Runs the class's Finalize logic directly, then stops the garbage collector from running
        /// it a second time.
        /// </summary>
        public void Dispose() {
            Finalize();
            System.GC.SuppressFinalize(this);
        }

        #endregion

        private void Init() {
            // The GUID of the event interface identifies which connection point to ask for. It is
            // copied into a local because FindConnectionPoint takes it by ref.
            Guid tempGuid = typeof(_DWebcamCaptureEvents).GUID;
            m_ConnectionPointContainer.FindConnectionPoint(ref tempGuid, out m_ConnectionPoint);
            // A fresh list replaces any earlier one, so helpers from a released connection point
            // never carry over.
            m_aEventSinkHelpers = new System.Collections.ArrayList();
        }
        /// <summary>
        /// Set once by the constructor and kept for the life of the provider, so connection points
        /// can be looked up again after a release.
        /// </summary>
        private System.Runtime.InteropServices.UCOMIConnectionPointContainer m_ConnectionPointContainer;
        /// <summary>
        /// Holds one sink helper per attached handler, across all event kinds. It is null whenever
        /// m_ConnectionPoint is null.
        /// </summary>
        private System.Collections.ArrayList m_aEventSinkHelpers;
        /// <summary>
        /// Non-null only while at least one helper is registered with Advise.
        /// </summary>
        private System.Runtime.InteropServices.UCOMIConnectionPoint m_ConnectionPoint;
    }
}
