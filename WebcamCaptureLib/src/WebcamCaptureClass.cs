/*
 * Exposes the COM webcam capture control to .NET as a creatable class that implements the dispatch
 * interface _DWebcamCapture, the WebcamCapture interface and the event interface. None of its
 * members has a body: each property, method and event accessor is runtime-implemented and
 * forwarded to the COM object by its DispId. Devices, AVI compressors and WMV profiles are listed
 * through a short count and a short index that runs from 0 to that count minus one. Devices and
 * compressors are then chosen by passing back the returned name, while WMV profiles are chosen by
 * index. Events raised by the control reach .NET through _DWebcamCaptureEvents_SinkHelper, which
 * forwards each one to its delegate.
 */
namespace WebcamCaptureLib {
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// Coclass for the licensed ActiveX control; FLicensed means creating it may require a runtime
    /// license key, and FControl marks it as meant for hosting in a container.
    /// </summary>
    [ComImport()]
    [Guid("73F93466-F11C-467C-8B93-B613077B4153")]
    [ClassInterface(ClassInterfaceType.None)]
    [TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FLicensed | TypeLibTypeFlags.FControl)]
    [ComSourceInterfaces("WebcamCaptureLib._DWebcamCaptureEvents\0\0")]
    public class WebcamCaptureClass : _DWebcamCapture, WebcamCapture, _DWebcamCaptureEvents_Event {
        
        /// <summary>
        /// The key is marshaled as a BSTR in both directions, so each get or set converts between a
        /// .NET string and a COM string.
        /// </summary>
        [DispId(1)]
        public virtual extern string XLicenseKey {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            // The setter is a separate runtime-implemented accessor, so assigning the key is its
            // own call into the COM object.
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [param: MarshalAs(UnmanagedType.BStr)]
            set;
        }
        
        /// <summary>
        /// A plain short with no marshaling attribute; this side does not check the value, and the
        /// control decides what each value means.
        /// </summary>
        [DispId(2)]
        public virtual extern short XOutputFileType {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        
        /// <summary>
        /// Adding or removing a handler is runtime-implemented as well. MouseUp, MouseMove and
        /// MouseDown each carry a short button, a short shift state and int x and y, which the sink
        /// helper passes through unchanged.
        /// </summary>
        public virtual extern event _DWebcamCaptureEvents_MouseUpEventHandler MouseUp;
        
        public virtual extern event _DWebcamCaptureEvents_MouseMoveEventHandler MouseMove;
        
        public virtual extern event _DWebcamCaptureEvents_MouseDownEventHandler MouseDown;
        
        /// <summary>
        /// DblClick and Click carry no arguments, so a handler learns only that the event happened.
        /// </summary>
        public virtual extern event _DWebcamCaptureEvents_DblClickEventHandler DblClick;
        
        public virtual extern event _DWebcamCaptureEvents_ClickEventHandler Click;
        
        /// <summary>
        /// Every member here is extern with Runtime code type; the CLR routes the call to the COM
        /// object, and the DispIds must stay equal to those in _DWebcamCapture.
        /// </summary>
        [DispId(3)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern short GetAudioDevicesCount();
        
        /// <summary>
        /// The count bounds the indexes for GetVideoDevicesName: a count of 2 allows indexes 0 and
        /// 1.
        /// </summary>
        [DispId(4)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern short GetVideoDevicesCount();
        
        /// <summary>
        /// Listed alongside StartCapture and StopCapture with its own DispId; keep the three
        /// distinct, since each maps to a separate dispatch member.
        /// </summary>
        [DispId(5)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void Capture();
        
        /// <summary>
        /// Takes a device name, not an index, so the string must come from GetVideoDevicesName.
        /// </summary>
        [DispId(6)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void SetVideoDevicesName([MarshalAs(UnmanagedType.BStr)] string VideoDevicesName);
        
        /// <summary>
        /// The path goes to the control as a BSTR, and this side makes no check on it.
        /// </summary>
        [DispId(7)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void SetOutputFile([MarshalAs(UnmanagedType.BStr)] string OutputFilePath);
        
        /// <summary>
        /// Audio devices are chosen by name in the same way as video devices, using a string from
        /// GetAudioDevicesName.
        /// </summary>
        [DispId(8)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void SetAudioDevicesName([MarshalAs(UnmanagedType.BStr)] string AudioDevicesName);
        
        /// <summary>
        /// With a count of 3, compressor names are read at indexes 0, 1 and 2.
        /// </summary>
        [DispId(9)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern short GetAVICompressorsCount();
        
        [DispId(10)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string GetAVICompressorsName(short Index);
        
        [DispId(11)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string GetAudioDevicesName(short Index);
        
        /// <summary>
        /// The name comes back as a BSTR converted to a .NET string and can be passed unchanged to
        /// SetVideoDevicesName.
        /// </summary>
        [DispId(12)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string GetVideoDevicesName(short Index);
        
        /// <summary>
        /// The compressor is chosen by name, while ShowAviCompressorDialog takes an int index into
        /// the same list.
        /// </summary>
        [DispId(13)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void SetAVICompressor([MarshalAs(UnmanagedType.BStr)] string CompressorName);
        
        /// <summary>
        /// StopCapture has DispId 14 and StartCapture has DispId 26. The pair is matched by name,
        /// not by adjacent ids, so neither id may be renumbered to line them up.
        /// </summary>
        [DispId(14)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void StopCapture();
        
        /// <summary>
        /// Takes only a path and returns nothing, so the caller gets no image data or status back
        /// from this call.
        /// </summary>
        [DispId(15)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void GetCurrentImage([MarshalAs(UnmanagedType.BStr)] string FilePath);
        
        /// <summary>
        /// Takes no arguments and returns nothing, so the caller gets no result from the page.
        /// </summary>
        [DispId(16)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void ShowCaptureFilterPropertyPage();
        
        /// <summary>
        /// Width and Height are ints passed straight to the control, with no range checks on this
        /// side.
        /// </summary>
        [DispId(17)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void SetOutputFileVideoSize(int Width, int Height);
        
        /// <summary>
        /// PreserveSig is set, so the bool result comes straight back from the control instead of
        /// being turned into an exception from an HRESULT.
        /// </summary>
        [DispId(18)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern bool ShowAviCompressorDialog(int CompressorIndex);
        
        /// <summary>
        /// The name and the description at the same index refer to one profile. For example, index
        /// 0 of each describes the first of GetWmvProfileCount profiles.
        /// </summary>
        [DispId(19)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string GetWmvProfileName(short Index);
        
        [DispId(20)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string GetWmvProfileDesc(short Index);
        
        /// <summary>
        /// The index is a short and selects a profile directly. With a count of 3, only the values
        /// 0 to 2 match listed profiles.
        /// </summary>
        [DispId(21)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void SetWmvProfile(short Index);
        
        /// <summary>
        /// This count returns a short like the other counts, so its result can be used as an index
        /// bound without conversion.
        /// </summary>
        [DispId(22)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern short GetWmvProfileCount();
        
        /// <summary>
        /// Key frame rate is an int, while frame rate and quality are doubles; passing the wrong
        /// kind needs a conversion at the call site.
        /// </summary>
        [DispId(23)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void SetAVIKeyFrameRate(int lKeyFrame);
        
        /// <summary>
        /// Quality is passed as a double with no range applied on this side.
        /// </summary>
        [DispId(24)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void SetAVICompressionQuality(double Quality);
        
        [DispId(25)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void SetAVIFrameRate(double FrameRate);
        
        /// <summary>
        /// StartCapture is separate from Capture and has its own DispId, so each call reaches a
        /// different member of the control.
        /// </summary>
        [DispId(26)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void StartCapture();
        
        /// <summary>
        /// Keeps the standard AboutBox dispatch id, -552, matching _DWebcamCapture.
        /// </summary>
        [DispId(-552)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void AboutBox();
    }
}
