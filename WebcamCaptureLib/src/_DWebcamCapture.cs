/*
 * Declares the IDispatch-only automation interface of a webcam capture ActiveX control. Through
 * it, .NET code lists audio devices, video devices, AVI compressors and WMV profiles by count and
 * index, and picks them by name or index. It also sets the output file, video size and compression
 * options, and starts, stops or snapshots capture. Every call goes through IDispatch::Invoke using
 * the DispId on each member rather than a vtable slot, so the ids, not the member order, must
 * match the control. Strings cross the boundary as BSTRs.
 */
namespace WebcamCaptureLib {
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// ComImport with this GUID makes the runtime bind to the existing COM interface instead of
    /// defining a new one. InterfaceIsIDispatch means only late-bound dispatch calls are made, and
    /// FHidden hides the type from users browsing the type library.
    /// </summary>
    [ComImport()]
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable)]
    [Guid("DBD7D8BB-9F7E-4E7F-AFE4-4F995C123BBA")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface _DWebcamCapture {
        
        /// <summary>
        /// Getter and setter share dispatch id 1, sent as property-get and property-put, and the
        /// value travels as a BSTR in both directions.
        /// </summary>
        [DispId(1)]
        string XLicenseKey {
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [param: MarshalAs(UnmanagedType.BStr)]
            set;
        }
        
        /// <summary>
        /// A 16-bit value with no marshaling attribute, so it travels as a two-byte integer (VT_I2)
        /// under dispatch id 2.
        /// </summary>
        [DispId(2)]
        short XOutputFileType {
            get;
            set;
        }
        
        /// <summary>
        /// The count comes back as a short, so a caller enumerating devices pairs this with
        /// GetAudioDevicesName(short) for each index. The valid index range is whatever the control
        /// accepts.
        /// </summary>
        [DispId(3)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        short GetAudioDevicesCount();
        
        [DispId(4)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        short GetVideoDevicesCount();
        
        [DispId(5)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void Capture();
        
        /// <summary>
        /// The device is selected by a name string rather than by index, and GetVideoDevicesName
        /// returns strings of the same type.
        /// </summary>
        [DispId(6)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void SetVideoDevicesName([MarshalAs(UnmanagedType.BStr)] string VideoDevicesName);
        
        [DispId(7)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void SetOutputFile([MarshalAs(UnmanagedType.BStr)] string OutputFilePath);
        
        [DispId(8)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void SetAudioDevicesName([MarshalAs(UnmanagedType.BStr)] string AudioDevicesName);
        
        [DispId(9)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        short GetAVICompressorsCount();
        
        /// <summary>
        /// The index is a short here, while ShowAviCompressorDialog takes an int index, so code
        /// converting between them must keep the value within short range.
        /// </summary>
        [DispId(10)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetAVICompressorsName(short Index);
        
        [DispId(11)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetAudioDevicesName(short Index);
        
        [DispId(12)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetVideoDevicesName(short Index);
        
        /// <summary>
        /// The compressor is chosen by name, unlike the WMV profile, which SetWmvProfile chooses by
        /// short index.
        /// </summary>
        [DispId(13)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void SetAVICompressor([MarshalAs(UnmanagedType.BStr)] string CompressorName);
        
        [DispId(14)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void StopCapture();
        
        [DispId(15)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void GetCurrentImage([MarshalAs(UnmanagedType.BStr)] string FilePath);
        
        [DispId(16)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void ShowCaptureFilterPropertyPage();
        
        /// <summary>
        /// Width and height are 32-bit ints, passed as VT_I4.
        /// </summary>
        [DispId(17)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void SetOutputFileVideoSize(int Width, int Height);
        
        /// <summary>
        /// The result arrives as an automation VARIANT_BOOL and is converted to a .NET bool.
        /// </summary>
        [DispId(18)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        bool ShowAviCompressorDialog(int CompressorIndex);
        
        [DispId(19)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetWmvProfileName(short Index);
        
        [DispId(20)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetWmvProfileDesc(short Index);
        
        [DispId(21)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void SetWmvProfile(short Index);
        
        [DispId(22)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        short GetWmvProfileCount();
        
        [DispId(23)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void SetAVIKeyFrameRate(int lKeyFrame);
        
        /// <summary>
        /// The key-frame rate is an int, while quality and frame rate below are doubles (VT_R8).
        /// Whatever ranges they accept are set by the control, not checked here.
        /// </summary>
        [DispId(24)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void SetAVICompressionQuality(double Quality);
        
        [DispId(25)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void SetAVIFrameRate(double FrameRate);
        
        [DispId(26)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void StartCapture();
        
        /// <summary>
        /// -552 is the standard automation DISPID_ABOUTBOX, the id containers use to show a
        /// control's About dialog, so this member must keep that id rather than a numbered one.
        /// </summary>
        [DispId(-552)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void AboutBox();
    }
}
