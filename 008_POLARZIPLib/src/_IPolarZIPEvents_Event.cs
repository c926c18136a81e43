/*
 * Declares 19 .NET events covering run start and end, errors, multi-disk steps, per-file progress
 * and archive analysis. The CLR reads the ComEventInterface attribute to find the source
 * interface, _IPolarZIPEvents, and the provider class that serves add and remove.
 * ComVisible(false) keeps this interface itself out of COM.
 */
namespace POLARZIPLib {
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// The control's events as .NET events. On a COM object of the control, adding a handler goes
    /// through _IPolarZIPEvents_EventProvider, which advises a sink on the control's connection
    /// point.
    /// </summary>
    [System.Runtime.InteropServices.ComEventInterfaceAttribute(typeof(POLARZIPLib._IPolarZIPEvents), typeof(POLARZIPLib._IPolarZIPEvents_EventProvider))]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(((short)(16)))]
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public interface _IPolarZIPEvents_Event {
        
        /// <summary>
        /// These handler types live in POLARZIPLib. They are distinct from the same-named
        /// AxPOLARZIPLib delegates, whose handlers receive the event-argument classes, so a handler
        /// of one type can't be added to an event declared with the other.
        /// </summary>
        event _IPolarZIPEvents_ProcessStartedEventHandler ProcessStarted;
        
        event _IPolarZIPEvents_ProcessEndedEventHandler ProcessEnded;
        
        event _IPolarZIPEvents_ProcessMessagesEventHandler ProcessMessages;
        
        event _IPolarZIPEvents_OnErrorEventHandler OnError;
        
        event _IPolarZIPEvents_MultiDiskProcessStartedEventHandler MultiDiskProcessStarted;
        
        event _IPolarZIPEvents_MultiDiskProcessEndedEventHandler MultiDiskProcessEnded;
        
        event _IPolarZIPEvents_OnMultiDiskMessageEventHandler OnMultiDiskMessage;
        
        event _IPolarZIPEvents_MultiDiskActionEventHandler MultiDiskAction;
        
        event _IPolarZIPEvents_FileInfoEventHandler FileInfo;
        
        event _IPolarZIPEvents_FileStatusEventHandler FileStatus;
        
        event _IPolarZIPEvents_FileCompressedEventHandler FileCompressed;
        
        event _IPolarZIPEvents_FileDecompressedEventHandler FileDecompressed;
        
        event _IPolarZIPEvents_FileStartedCompressingEventHandler FileStartedCompressing;
        
        event _IPolarZIPEvents_FileStartedDecompressingEventHandler FileStartedDecompressing;
        
        event _IPolarZIPEvents_SkippingFileEventHandler SkippingFile;
        
        event _IPolarZIPEvents_RemovingFileEventHandler RemovingFile;
        
        event _IPolarZIPEvents_TestingFileEventHandler TestingFile;
        
        event _IPolarZIPEvents_AnalyzingZipContentsEventHandler AnalyzingZipContents;
        
        event _IPolarZIPEvents_GlobalInfoEventHandler GlobalInfo;
    }
}
