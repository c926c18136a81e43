/*
 * Adapts calls made through the _IPolarZIPEvents interface into calls on plain .NET delegates.
 * Each interface method checks its matching public delegate field. When one is set, it invokes
 * that delegate with the same arguments in the same order; when the field is null the call returns
 * at once and does nothing. Parameters passed by ref go straight through to the handler, so any
 * value the handler writes is what the caller of the interface method reads afterwards. The
 * nineteen delegate fields and m_dwCookie are the only state, and the class itself never assigns a
 * handler.
 */
namespace POLARZIPLib {
    using System;
    
    
    /// <summary>
    /// ClassInterfaceType.None stops COM from getting an automatically generated class interface,
    /// so COM clients reach the object only through the interfaces it implements. FHidden marks the
    /// type as hidden in a type library.
    /// </summary>
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)]
    public sealed class _IPolarZIPEvents_SinkHelper : POLARZIPLib._IPolarZIPEvents {
        
        /// <summary>
        /// The handler fields are public so other code can set, combine or clear them directly.
        /// Each field matches one interface method by name and signature. If several handlers are
        /// combined into one field, every one of them runs in order on each call.
        /// </summary>
        public _IPolarZIPEvents_ProcessStartedEventHandler m_ProcessStartedDelegate;
        
        public _IPolarZIPEvents_ProcessEndedEventHandler m_ProcessEndedDelegate;
        
        public _IPolarZIPEvents_ProcessMessagesEventHandler m_ProcessMessagesDelegate;
        
        public _IPolarZIPEvents_OnErrorEventHandler m_OnErrorDelegate;
        
        public _IPolarZIPEvents_MultiDiskProcessStartedEventHandler m_MultiDiskProcessStartedDelegate;
        
        public _IPolarZIPEvents_MultiDiskProcessEndedEventHandler m_MultiDiskProcessEndedDelegate;
        
        public _IPolarZIPEvents_OnMultiDiskMessageEventHandler m_OnMultiDiskMessageDelegate;
        
        public _IPolarZIPEvents_MultiDiskActionEventHandler m_MultiDiskActionDelegate;
        
        public _IPolarZIPEvents_FileInfoEventHandler m_FileInfoDelegate;
        
        public _IPolarZIPEvents_FileStatusEventHandler m_FileStatusDelegate;
        
        public _IPolarZIPEvents_FileCompressedEventHandler m_FileCompressedDelegate;
        
        public _IPolarZIPEvents_FileDecompressedEventHandler m_FileDecompressedDelegate;
        
        public _IPolarZIPEvents_FileStartedCompressingEventHandler m_FileStartedCompressingDelegate;
        
        public _IPolarZIPEvents_FileStartedDecompressingEventHandler m_FileStartedDecompressingDelegate;
        
        public _IPolarZIPEvents_SkippingFileEventHandler m_SkippingFileDelegate;
        
        public _IPolarZIPEvents_RemovingFileEventHandler m_RemovingFileDelegate;
        
        public _IPolarZIPEvents_TestingFileEventHandler m_TestingFileDelegate;
        
        public _IPolarZIPEvents_AnalyzingZipContentsEventHandler m_AnalyzingZipContentsDelegate;
        
        public _IPolarZIPEvents_GlobalInfoEventHandler m_GlobalInfoDelegate;

        /// <summary>
        /// Set to zero at construction and otherwise neither read nor written by this class; any
        /// meaning it has comes from the code that holds the helper.
        /// </summary>
        public int m_dwCookie;

        /// <summary>
        /// Every event method has this shape: check the field, invoke it, return. No method here
        /// catches anything, so an exception thrown by a handler leaves the interface method
        /// unhandled.
        /// </summary>
        public void ProcessStarted() {
            if ((this.m_ProcessStartedDelegate != null)) {
                this.m_ProcessStartedDelegate();
                return;
            }
        }

        public void ProcessEnded() {
            if ((this.m_ProcessEndedDelegate != null)) {
                this.m_ProcessEndedDelegate();
                return;
            }
        }

        /// <summary>
        /// cancel is passed by reference through to the handler, so a handler that sets it to true
        /// changes the value the caller reads after this returns. With no handler, the caller's
        /// value stays as it was. With several handlers combined, each one sees the value the
        /// previous handler left.
        /// </summary>
        public void ProcessMessages(ref bool cancel) {
            if ((this.m_ProcessMessagesDelegate != null)) {
                this.m_ProcessMessagesDelegate(ref cancel);
                return;
            }
        }

        public void OnError(int errorCode, string description) {
            if ((this.m_OnErrorDelegate != null)) {
                this.m_OnErrorDelegate(errorCode, description);
                return;
            }
        }

        public void MultiDiskProcessStarted() {
            if ((this.m_MultiDiskProcessStartedDelegate != null)) {
                this.m_MultiDiskProcessStartedDelegate();
                return;
            }
        }

        public void MultiDiskProcessEnded() {
            if ((this.m_MultiDiskProcessEndedDelegate != null)) {
                this.m_MultiDiskProcessEndedDelegate();
                return;
            }
        }

        public void OnMultiDiskMessage(int messageCode, string message) {
            if ((this.m_OnMultiDiskMessageDelegate != null)) {
                this.m_OnMultiDiskMessageDelegate(messageCode, message);
                return;
            }
        }

        /// <summary>
        /// result is the only value that can flow back here. After the call it holds whatever the
        /// last handler wrote, or the caller's own value when m_MultiDiskActionDelegate is null.
        /// The other four arguments are forwarded untouched.
        /// </summary>
        public void MultiDiskAction(int actionCode, int diskNumber, int totalDisks, string fileName, ref int result) {
            if ((this.m_MultiDiskActionDelegate != null)) {
                this.m_MultiDiskActionDelegate(actionCode, diskNumber, totalDisks, fileName, ref result);
                return;
            }
        }

        /// <summary>
        /// This is notification only: every argument is passed by value, so nothing a handler does
        /// to them reaches the caller.
        /// </summary>
        public void FileInfo(string fileName, string storedPath, int compressedSize, int uncompressedSize, int ratio, int crc, POLARZIPLib.pfaFileAttributes attributes, System.DateTime fileDate, POLARZIPLib.pcmCompressionMethod method, bool encrypted) {
            if ((this.m_FileInfoDelegate != null)) {
                this.m_FileInfoDelegate(fileName, storedPath, compressedSize, uncompressedSize, ratio, crc, attributes, fileDate, method, encrypted);
                return;
            }
        }

        /// <summary>
        /// The eleven by-value arguments are forwarded exactly as received. The helper does no
        /// arithmetic and no consistency check, so filePercent and totalPercent reach the handler
        /// as the caller computed them.
        /// </summary>
        public void FileStatus(string fileName, int totalBytes, int processedBytes, int remainingBytes, double filePercent, short fileProgress, int elapsedSeconds, double totalPercent, int totalProcessed, int totalRemaining, bool finished) {
            if ((this.m_FileStatusDelegate != null)) {
                this.m_FileStatusDelegate(fileName, totalBytes, processedBytes, remainingBytes, filePercent, fileProgress, elapsedSeconds, totalPercent, totalProcessed, totalRemaining, finished);
                return;
            }
        }

        public void FileCompressed(string fileName, int originalSize, int compressedSize, int ratio) {
            if ((this.m_FileCompressedDelegate != null)) {
                this.m_FileCompressedDelegate(fileName, originalSize, compressedSize, ratio);
                return;
            }
        }

        public void FileDecompressed(string fileName, int originalSize, int compressedSize, int ratio) {
            if ((this.m_FileDecompressedDelegate != null)) {
                this.m_FileDecompressedDelegate(fileName, originalSize, compressedSize, ratio);
                return;
            }
        }

        /// <summary>
        /// Six parameters are ref: fileName, storedPath, attributes, fileDate, method and skip. The
        /// handler may replace any of them, and the caller sees the new values. sourcePath and
        /// fileSize are by value and read-only from the caller's side. With no handler, all six
        /// come back unchanged.
        /// </summary>
        public void FileStartedCompressing(ref string fileName, ref string storedPath, string sourcePath, int fileSize, ref POLARZIPLib.pfaFileAttributes attributes, ref System.DateTime fileDate, ref POLARZIPLib.pcmCompressionMethod method, ref bool skip) {
            if ((this.m_FileStartedCompressingDelegate != null)) {
                this.m_FileStartedCompressingDelegate(ref fileName, ref storedPath, sourcePath, fileSize, ref attributes, ref fileDate, ref method, ref skip);
                return;
            }
        }

        /// <summary>
        /// Only targetPath, attributes and fileDate are ref here, so these three are the only
        /// values a handler can send back. The names, sizes, ratio, crc, method and encrypted are
        /// passed by value.
        /// </summary>
        public void FileStartedDecompressing(string fileName, string storedPath, ref string targetPath, int compressedSize, int uncompressedSize, int ratio, ref POLARZIPLib.pfaFileAttributes attributes, int crc, ref System.DateTime fileDate, POLARZIPLib.pcmCompressionMethod method, bool encrypted) {
            if ((this.m_FileStartedDecompressingDelegate != null)) {
                this.m_FileStartedDecompressingDelegate(fileName, storedPath, ref targetPath, compressedSize, uncompressedSize, ratio, ref attributes, crc, ref fileDate, method, encrypted);
                return;
            }
        }

        /// <summary>
        /// reason and the entry details are all passed by value, so a handler can observe the skip
        /// but cannot alter anything the caller keeps.
        /// </summary>
        public void SkippingFile(string fileName, string storedPath, string reason, int compressedSize, int uncompressedSize, int ratio, POLARZIPLib.pfaFileAttributes attributes, int crc, System.DateTime fileDate, POLARZIPLib.pcmCompressionMethod method, bool encrypted) {
            if ((this.m_SkippingFileDelegate != null)) {
                this.m_SkippingFileDelegate(fileName, storedPath, reason, compressedSize, uncompressedSize, ratio, attributes, crc, fileDate, method, encrypted);
                return;
            }
        }

        public void RemovingFile(string fileName, string storedPath, int compressedSize, int uncompressedSize, int ratio, POLARZIPLib.pfaFileAttributes attributes, int crc, System.DateTime fileDate, POLARZIPLib.pcmCompressionMethod method, bool encrypted) {
            if ((this.m_RemovingFileDelegate != null)) {
                this.m_RemovingFileDelegate(fileName, storedPath, compressedSize, uncompressedSize, ratio, attributes, crc, fileDate, method, encrypted);
                return;
            }
        }

        /// <summary>
        /// percent arrives as a short and is forwarded as one; no value is converted or
        /// range-checked on the way.
        /// </summary>
        public void TestingFile(string fileName, string storedPath, int compressedSize, int uncompressedSize, short percent, POLARZIPLib.pfaFileAttributes attributes, int crc, System.DateTime fileDate, POLARZIPLib.pcmCompressionMethod method, bool encrypted) {
            if ((this.m_TestingFileDelegate != null)) {
                this.m_TestingFileDelegate(fileName, storedPath, compressedSize, uncompressedSize, percent, attributes, crc, fileDate, method, encrypted);
                return;
            }
        }

        /// <summary>
        /// percent is forwarded as given and is not derived here from entriesProcessed and
        /// totalEntries.
        /// </summary>
        public void AnalyzingZipContents(int entriesProcessed, int totalEntries, int percent) {
            if ((this.m_AnalyzingZipContentsDelegate != null)) {
                this.m_AnalyzingZipContentsDelegate(entriesProcessed, totalEntries, percent);
                return;
            }
        }

        /// <summary>
        /// With no ref parameters, this event cannot feed anything back to the caller.
        /// </summary>
        public void GlobalInfo(int fileCount, int totalSize) {
            if ((this.m_GlobalInfoDelegate != null)) {
                this.m_GlobalInfoDelegate(fileCount, totalSize);
                return;
            }
        }
        
        /// <summary>
        /// Because the constructor is internal, only code in this assembly can create the helper.
        /// It starts with the cookie at zero and every handler null, so each of the nineteen event
        /// methods returns without effect until its field is assigned.
        /// </summary>
        internal _IPolarZIPEvents_SinkHelper() {
            this.m_dwCookie = 0;
            this.m_ProcessStartedDelegate = null;
            this.m_ProcessEndedDelegate = null;
            this.m_ProcessMessagesDelegate = null;
            this.m_OnErrorDelegate = null;
            this.m_MultiDiskProcessStartedDelegate = null;
            this.m_MultiDiskProcessEndedDelegate = null;
            this.m_OnMultiDiskMessageDelegate = null;
            this.m_MultiDiskActionDelegate = null;
            this.m_FileInfoDelegate = null;
            this.m_FileStatusDelegate = null;
            this.m_FileCompressedDelegate = null;
            this.m_FileDecompressedDelegate = null;
            this.m_FileStartedCompressingDelegate = null;
            this.m_FileStartedDecompressingDelegate = null;
            this.m_SkippingFileDelegate = null;
            this.m_RemovingFileDelegate = null;
            this.m_TestingFileDelegate = null;
            this.m_AnalyzingZipContentsDelegate = null;
            this.m_GlobalInfoDelegate = null;
        }
    }
}
