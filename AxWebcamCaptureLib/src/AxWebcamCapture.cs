/*
 * Exposes an ActiveX webcam capture control to Windows Forms by deriving from AxHost. Every
 * property and method first checks that the control's COM interface has been obtained, then
 * forwards the call unchanged. AxHost drives the lifecycle: after the control is created it calls
 * AttachInterfaces to fill the ocx field, then CreateSink to connect an event sink, and later
 * DetachSink to disconnect it. Control events reach managed subscribers through the internal
 * RaiseOn methods, which invoke delegate fields that the public event accessors fill. The mouse
 * argument classes and delegate types at the end carry the values for those events.
 */
namespace AxWebcamCaptureLib {
    
    
    /// <summary>
    /// DesignTimeVisible(true) lets the designer show the control. The Clsid attribute names the
    /// COM class to host, with the same identifier that the constructor passes to AxHost.
    /// </summary>
    [System.ComponentModel.DesignTimeVisibleAttribute(true)]
    [System.Windows.Forms.AxHost.ClsidAttribute("{73f93466-f11c-467c-8b93-b613077b4153}")]
    public class AxWebcamCapture : System.Windows.Forms.AxHost {
        
        /// <summary>
        /// COM interface of the hosted control. It is null until AttachInterfaces succeeds. While
        /// it is null, every public member throws InvalidActiveXStateException, naming itself and
        /// whether it was a property get, property set or method call.
        /// </summary>
        private WebcamCaptureLib._DWebcamCapture ocx;
        
        /// <summary>
        /// Sink object that CreateSink builds with a reference to this wrapper. It is handed to the
        /// connection point as the receiver of _DWebcamCaptureEvents calls.
        /// </summary>
        private AxWebcamCaptureEventMulticaster eventMulticaster;
        
        /// <summary>
        /// Connection made in CreateSink and ended in DetachSink. It stays null if CreateSink
        /// failed; Disconnect then throws inside DetachSink, and the catch there absorbs it.
        /// </summary>
        private System.Windows.Forms.AxHost.ConnectionPointCookie cookie;

        /// <summary>
        /// Backing delegate for MouseUpEvent. It is null while nothing is subscribed, which is why
        /// RaiseOnMouseUpEvent tests it before invoking.
        /// </summary>
        private _DWebcamCaptureEvents_MouseUpEventHandler _DWebcamCaptureEvents_MouseUpEvent;

        private _DWebcamCaptureEvents_MouseMoveEventHandler _DWebcamCaptureEvents_MouseMoveEvent;

        private _DWebcamCaptureEvents_MouseDownEventHandler _DWebcamCaptureEvents_MouseDownEvent;

        /// <summary>
        /// Backing delegate for DblClick; null when there are no subscribers.
        /// </summary>
        private System.EventHandler DblClickEvent;

        /// <summary>
        /// Backing delegate for the ClickEvent event, despite its name; null when there are no
        /// subscribers.
        /// </summary>
        private System.EventHandler OnClickEvent;
        
        /// <summary>
        /// AxHost uses the class identifier string to create the COM object. The about-box delegate
        /// routes AxHost's about-box request to AboutBox below, which throws if the interface is
        /// not yet attached.
        /// </summary>
        public AxWebcamCapture() : 
                base("73f93466-f11c-467c-8b93-b613077b4153") {
            this.SetAboutBoxDelegate(new System.Windows.Forms.AxHost.AboutBoxDelegate(this.AboutBox));
        }

        /// <summary>
        /// Forwards to the control's license key property. Hidden serialization keeps the form
        /// designer from writing this value into the form's code, so it must be set at run time.
        /// The getter throws with PropertyGet and the setter with PropertySet if ocx is null.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual string XLicenseKey {
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("XLicenseKey", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.XLicenseKey;
            }
            set {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("XLicenseKey", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.XLicenseKey = value;
            }
        }
        
        /// <summary>
        /// Passes the output file type through as a short with no range check here. Any value the
        /// control rejects is its own concern.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(2)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual short XOutputFileType {
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("XOutputFileType", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.XOutputFileType;
            }
            set {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("XOutputFileType", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.XOutputFileType = value;
            }
        }
        
        /// <summary>
        /// Each accessor is Synchronized, so it locks on this instance. Two threads subscribing at
        /// once therefore cannot overwrite each other's Combine result. Removing a handler that was
        /// never added leaves the list unchanged, and removing the last one sets the field back to
        /// null. The Event suffix keeps this apart from the MouseUp event inherited from Control.
        /// </summary>
        public event _DWebcamCaptureEvents_MouseUpEventHandler MouseUpEvent {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this._DWebcamCaptureEvents_MouseUpEvent = ((_DWebcamCaptureEvents_MouseUpEventHandler)(System.Delegate.Combine(this._DWebcamCaptureEvents_MouseUpEvent, value)));
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this._DWebcamCaptureEvents_MouseUpEvent = ((_DWebcamCaptureEvents_MouseUpEventHandler)(System.Delegate.Remove(this._DWebcamCaptureEvents_MouseUpEvent, value)));
            }
        }
        
        /// <summary>
        /// Same locking and Combine/Remove pattern as MouseUpEvent, for the control's mouse-move
        /// notifications.
        /// </summary>
        public event _DWebcamCaptureEvents_MouseMoveEventHandler MouseMoveEvent {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this._DWebcamCaptureEvents_MouseMoveEvent = ((_DWebcamCaptureEvents_MouseMoveEventHandler)(System.Delegate.Combine(this._DWebcamCaptureEvents_MouseMoveEvent, value)));
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this._DWebcamCaptureEvents_MouseMoveEvent = ((_DWebcamCaptureEvents_MouseMoveEventHandler)(System.Delegate.Remove(this._DWebcamCaptureEvents_MouseMoveEvent, value)));
            }
        }
        
        /// <summary>
        /// Same locking and Combine/Remove pattern as MouseUpEvent, for the control's mouse-down
        /// notifications.
        /// </summary>
        public event _DWebcamCaptureEvents_MouseDownEventHandler MouseDownEvent {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this._DWebcamCaptureEvents_MouseDownEvent = ((_DWebcamCaptureEvents_MouseDownEventHandler)(System.Delegate.Combine(this._DWebcamCaptureEvents_MouseDownEvent, value)));
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this._DWebcamCaptureEvents_MouseDownEvent = ((_DWebcamCaptureEvents_MouseDownEventHandler)(System.Delegate.Remove(this._DWebcamCaptureEvents_MouseDownEvent, value)));
            }
        }
        
        /// <summary>
        /// Subscriptions are stored in DblClickEvent under the same locking as the mouse events.
        /// </summary>
        public event System.EventHandler DblClick {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.DblClickEvent = ((System.EventHandler)(System.Delegate.Combine(this.DblClickEvent, value)));
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.DblClickEvent = ((System.EventHandler)(System.Delegate.Remove(this.DblClickEvent, value)));
            }
        }
        
        /// <summary>
        /// Named ClickEvent, apart from the Click event inherited from Control. Subscriptions are
        /// stored in the OnClickEvent field.
        /// </summary>
        public event System.EventHandler ClickEvent {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.OnClickEvent = ((System.EventHandler)(System.Delegate.Combine(this.OnClickEvent, value)));
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.OnClickEvent = ((System.EventHandler)(System.Delegate.Remove(this.OnClickEvent, value)));
            }
        }
        
        /// <summary>
        /// Also reached through the delegate registered in the constructor, so a host showing the
        /// about box before attachment gets the same exception.
        /// </summary>
        public virtual void AboutBox() {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AboutBox", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.AboutBox();
        }
        
        /// <summary>
        /// Forwards directly to the control. Nothing here checks that a device or output file has
        /// been chosen first; whatever setup the control requires is enforced only by the control.
        /// </summary>
        public virtual void StartCapture() {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("StartCapture", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.StartCapture();
        }
        
        /// <summary>
        /// The rate is passed as a double with no validation in this wrapper.
        /// </summary>
        public virtual void SetAVIFrameRate(double frameRate) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetAVIFrameRate", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetAVIFrameRate(frameRate);
        }
        
        public virtual void SetAVICompressionQuality(double quality) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetAVICompressionQuality", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetAVICompressionQuality(quality);
        }
        
        /// <summary>
        /// Key frame setting passed as an int, unchanged.
        /// </summary>
        public virtual void SetAVIKeyFrameRate(int lKeyFrame) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetAVIKeyFrameRate", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetAVIKeyFrameRate(lKeyFrame);
        }
        
        /// <summary>
        /// The returned count pairs with the short indexes taken by SetWmvProfile,
        /// GetWmvProfileDesc and GetWmvProfileName. None of those bounds-check the index here, so
        /// an out-of-range value is left to the control.
        /// </summary>
        public virtual short GetWmvProfileCount() {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetWmvProfileCount", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.GetWmvProfileCount();
        }
        
        public virtual void SetWmvProfile(short index) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetWmvProfile", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetWmvProfile(index);
        }
        
        public virtual string GetWmvProfileDesc(short index) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetWmvProfileDesc", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.GetWmvProfileDesc(index);
        }
        
        public virtual string GetWmvProfileName(short index) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetWmvProfileName", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.GetWmvProfileName(index);
        }
        
        /// <summary>
        /// Takes an int compressor index, while GetAVICompressorsName takes a short. The control's
        /// bool result is returned as is.
        /// </summary>
        public virtual bool ShowAviCompressorDialog(int compressorIndex) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ShowAviCompressorDialog", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.ShowAviCompressorDialog(compressorIndex);
        }
        
        /// <summary>
        /// Width and height go to the control unchanged; no check for zero or negative sizes is
        /// made here.
        /// </summary>
        public virtual void SetOutputFileVideoSize(int width, int height) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetOutputFileVideoSize", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetOutputFileVideoSize(width, height);
        }
        
        public virtual void ShowCaptureFilterPropertyPage() {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ShowCaptureFilterPropertyPage", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ShowCaptureFilterPropertyPage();
        }
        
        /// <summary>
        /// Returns nothing. The image is only produced wherever the control writes it for the given
        /// path, so callers read the file afterwards.
        /// </summary>
        public virtual void GetCurrentImage(string filePath) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetCurrentImage", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.GetCurrentImage(filePath);
        }
        
        public virtual void StopCapture() {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("StopCapture", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.StopCapture();
        }
        
        /// <summary>
        /// Takes a compressor name rather than an index. Names can be listed with
        /// GetAVICompressorsCount and GetAVICompressorsName.
        /// </summary>
        public virtual void SetAVICompressor(string compressorName) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetAVICompressor", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetAVICompressor(compressorName);
        }
        
        /// <summary>
        /// Pairs with GetVideoDevicesCount for enumeration. SetVideoDevicesName then selects a
        /// device by the returned name.
        /// </summary>
        public virtual string GetVideoDevicesName(short index) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetVideoDevicesName", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.GetVideoDevicesName(index);
        }
        
        /// <summary>
        /// Pairs with GetAudioDevicesCount. SetAudioDevicesName selects a device by the returned
        /// name.
        /// </summary>
        public virtual string GetAudioDevicesName(short index) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetAudioDevicesName", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.GetAudioDevicesName(index);
        }
        
        public virtual string GetAVICompressorsName(short index) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetAVICompressorsName", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.GetAVICompressorsName(index);
        }
        
        public virtual short GetAVICompressorsCount() {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetAVICompressorsCount", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.GetAVICompressorsCount();
        }
        
        public virtual void SetAudioDevicesName(string audioDevicesName) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetAudioDevicesName", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetAudioDevicesName(audioDevicesName);
        }
        
        public virtual void SetOutputFile(string outputFilePath) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetOutputFile", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetOutputFile(outputFilePath);
        }
        
        public virtual void SetVideoDevicesName(string videoDevicesName) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetVideoDevicesName", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetVideoDevicesName(videoDevicesName);
        }
        
        /// <summary>
        /// Forwards to the control's Capture method. A member named Capture here would clash with
        /// the Capture property that this class inherits from Control.
        /// </summary>
        public virtual void CtlCapture() {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CtlCapture", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.Capture();
        }
        
        public virtual short GetVideoDevicesCount() {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetVideoDevicesCount", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.GetVideoDevicesCount();
        }
        
        public virtual short GetAudioDevicesCount() {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetAudioDevicesCount", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.GetAudioDevicesCount();
        }
        
        /// <summary>
        /// Builds the sink, then connects it to the control's connection point for the
        /// _DWebcamCaptureEvents interface. Any exception is swallowed, so the control still works
        /// for calls, but none of this wrapper's events will fire.
        /// </summary>
        protected override void CreateSink() {
            try {
                this.eventMulticaster = new AxWebcamCaptureEventMulticaster(this);
                this.cookie = new System.Windows.Forms.AxHost.ConnectionPointCookie(this.ocx, this.eventMulticaster, typeof(WebcamCaptureLib._DWebcamCaptureEvents));
            }
            catch (System.Exception ) {
            }
        }
        
        /// <summary>
        /// Ends the event connection. A failure, including a null cookie after a failed CreateSink,
        /// is swallowed.
        /// </summary>
        protected override void DetachSink() {
            try {
                this.cookie.Disconnect();
            }
            catch (System.Exception ) {
            }
        }
        
        /// <summary>
        /// Casts the object from GetOcx to the control's dispatch interface. If that fails, the
        /// exception is swallowed and ocx stays null. Every later member call then reports
        /// InvalidActiveXStateException instead of a cast error.
        /// </summary>
        protected override void AttachInterfaces() {
            try {
                this.ocx = ((WebcamCaptureLib._DWebcamCapture)(this.GetOcx()));
            }
            catch (System.Exception ) {
            }
        }
        
        /// <summary>
        /// Internal entry point for code in this assembly. It invokes all subscribed MouseUpEvent
        /// handlers in order with the given sender and arguments, and does nothing when none are
        /// subscribed.
        /// </summary>
        internal void RaiseOnMouseUpEvent(object sender, _DWebcamCaptureEvents_MouseUpEvent e) {
            if ((this._DWebcamCaptureEvents_MouseUpEvent != null)) {
                this._DWebcamCaptureEvents_MouseUpEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Same as RaiseOnMouseUpEvent, for MouseMoveEvent subscribers.
        /// </summary>
        internal void RaiseOnMouseMoveEvent(object sender, _DWebcamCaptureEvents_MouseMoveEvent e) {
            if ((this._DWebcamCaptureEvents_MouseMoveEvent != null)) {
                this._DWebcamCaptureEvents_MouseMoveEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Same as RaiseOnMouseUpEvent, for MouseDownEvent subscribers.
        /// </summary>
        internal void RaiseOnMouseDownEvent(object sender, _DWebcamCaptureEvents_MouseDownEvent e) {
            if ((this._DWebcamCaptureEvents_MouseDownEvent != null)) {
                this._DWebcamCaptureEvents_MouseDownEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Invokes DblClick subscribers with the given sender and EventArgs, or does nothing when
        /// there are none.
        /// </summary>
        internal void RaiseOnDblClick(object sender, System.EventArgs e) {
            if ((this.DblClickEvent != null)) {
                this.DblClickEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Invokes ClickEvent subscribers through the OnClickEvent field, or does nothing when
        /// there are none.
        /// </summary>
        internal void RaiseOnClickEvent(object sender, System.EventArgs e) {
            if ((this.OnClickEvent != null)) {
                this.OnClickEvent(sender, e);
            }
        }
    }

    /// <summary>
    /// Holds the four values of a mouse-up notification exactly as passed to the constructor. The
    /// fields are public and writable, and every handler in one invocation receives the same
    /// object. A change made by one handler is therefore seen by the handlers after it.
    /// </summary>
    public class _DWebcamCaptureEvents_MouseUpEvent {

        public short button;

        public short shift;

        public int x;

        public int y;

        /// <summary>
        /// Copies the arguments in order: button, shift, x, y. A caller that swaps x and y gets no
        /// error.
        /// </summary>
        public _DWebcamCaptureEvents_MouseUpEvent(short button, short shift, int x, int y) {
            this.button = button;
            this.shift = shift;
            this.x = x;
            this.y = y;
        }
    }
    
    /// <summary>
    /// Same shape as the mouse-up class, for mouse-move notifications, with the same shared,
    /// writable fields.
    /// </summary>
    public class _DWebcamCaptureEvents_MouseMoveEvent {
        
        public short button;
        
        public short shift;
        
        public int x;
        
        public int y;
        
        public _DWebcamCaptureEvents_MouseMoveEvent(short button, short shift, int x, int y) {
            this.button = button;
            this.shift = shift;
            this.x = x;
            this.y = y;
        }
    }
    
    /// <summary>
    /// Same shape as the mouse-up class, for mouse-down notifications.
    /// </summary>
    public class _DWebcamCaptureEvents_MouseDownEvent {
        
        public short button;
        
        public short shift;
        
        public int x;
        
        public int y;
        
        public _DWebcamCaptureEvents_MouseDownEvent(short button, short shift, int x, int y) {
            this.button = button;
            this.shift = shift;
            this.x = x;
            this.y = y;
        }
    }
    
    /// <summary>
    /// Handler type for MouseDownEvent. The sender is whatever the raising code passes to
    /// RaiseOnMouseDownEvent.
    /// </summary>
    public delegate void _DWebcamCaptureEvents_MouseDownEventHandler(object sender, _DWebcamCaptureEvents_MouseDownEvent e);
    
    /// <summary>
    /// Handler type for MouseMoveEvent, invoked by RaiseOnMouseMoveEvent.
    /// </summary>
    public delegate void _DWebcamCaptureEvents_MouseMoveEventHandler(object sender, _DWebcamCaptureEvents_MouseMoveEvent e);
    
    /// <summary>
    /// Handler type for MouseUpEvent, invoked by RaiseOnMouseUpEvent.
    /// </summary>
    public delegate void _DWebcamCaptureEvents_MouseUpEventHandler(object sender, _DWebcamCaptureEvents_MouseUpEvent e);
}
