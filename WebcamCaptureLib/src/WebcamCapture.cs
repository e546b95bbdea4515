namespace WebcamCaptureLib {
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// Coclass interface: "new WebcamCapture()" creates a WebcamCaptureClass through COM.
    /// </summary>
    [ComImport()]
    [Guid("DBD7D8BB-9F7E-4E7F-AFE4-4F995C123BBA")]
    [CoClass(typeof(WebcamCaptureClass))]
    public interface WebcamCapture : _DWebcamCapture, _DWebcamCaptureEvents_Event {
    }
}
