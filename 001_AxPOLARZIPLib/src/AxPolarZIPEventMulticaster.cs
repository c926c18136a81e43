#pragma warning disable 1591

namespace AxPOLARZIPLib {
    
    
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class AxPolarZIPEventMulticaster : POLARZIPLib._IPolarZIPEvents {
        private AxPolarZIP parent;
        
        public AxPolarZIPEventMulticaster(AxPolarZIP parent) {
            this.parent = parent;
        }
        
        public virtual void ProcessStarted() {
            System.EventArgs e = new System.EventArgs();
            this.parent.RaiseOnProcessStarted(this.parent, e);
        }
        
        public virtual void ProcessEnded() {
            System.EventArgs e = new System.EventArgs();
            this.parent.RaiseOnProcessEnded(this.parent, e);
        }
        
        public virtual void ProcessMessages(ref bool pAbort) {
            _IPolarZIPEvents_ProcessMessagesEvent e = new _IPolarZIPEvents_ProcessMessagesEvent(pAbort);
            this.parent.RaiseOnProcessMessages(this.parent, e);
            pAbort = e.pAbort;
        }
        
        public virtual void OnError(int nError, string sErrorDescription) {
            _IPolarZIPEvents_OnErrorEvent e = new _IPolarZIPEvents_OnErrorEvent(nError, sErrorDescription);
            this.parent.RaiseOnOnError(this.parent, e);
        }
        
        public virtual void MultiDiskProcessStarted() {
            System.EventArgs e = new System.EventArgs();
            this.parent.RaiseOnMultiDiskProcessStarted(this.parent, e);
        }
        
        public virtual void MultiDiskProcessEnded() {
            System.EventArgs e = new System.EventArgs();
            this.parent.RaiseOnMultiDiskProcessEnded(this.parent, e);
        }
        
        public virtual void OnMultiDiskMessage(int nError, string strMessage) {
            _IPolarZIPEvents_OnMultiDiskMessageEvent e = new _IPolarZIPEvents_OnMultiDiskMessageEvent(nError, strMessage);
            this.parent.RaiseOnOnMultiDiskMessage(this.parent, e);
        }
        
        public virtual void MultiDiskAction(int nActionType, int nDiskNum, int nTotalDisks, string strDrive, ref int pnResponse) {
            _IPolarZIPEvents_MultiDiskActionEvent e = new _IPolarZIPEvents_MultiDiskActionEvent(nActionType, nDiskNum, nTotalDisks, strDrive, pnResponse);
            this.parent.RaiseOnMultiDiskAction(this.parent, e);
            pnResponse = e.pnResponse;
        }
        
        public virtual void FileInfo(string strFileName, string sComment, int nUncompressedSize, int nCompressedSize, int nCompressionRatio, int nCrc32, POLARZIPLib.pfaFileAttributes attributes, System.DateTime lLastModified, POLARZIPLib.pcmCompressionMethod pMethod, bool bEncrypted) {
            _IPolarZIPEvents_FileInfoEvent e = new _IPolarZIPEvents_FileInfoEvent(strFileName, sComment, nUncompressedSize, nCompressedSize, nCompressionRatio, nCrc32, attributes, lLastModified, pMethod, bEncrypted);
            this.parent.RaiseOnFileInfo(this.parent, e);
        }
        
        public virtual void FileStatus(string sFilename, int lSize, int lCompressedSize, int fileProcessed, double filePercent, short nCompressionRatio, int totalProcessed, double totalPercent, int filePartProcessed, int lCrc, bool bFileCompleted) {
            _IPolarZIPEvents_FileStatusEvent e = new _IPolarZIPEvents_FileStatusEvent(sFilename, lSize, lCompressedSize, fileProcessed, filePercent, nCompressionRatio, totalProcessed, totalPercent, filePartProcessed, lCrc, bFileCompleted);
            this.parent.RaiseOnFileStatus(this.parent, e);
        }
        
        public virtual void FileCompressed(string strFileName, int nOriginalFileSize, int nCompressedFileSize, int lCrc) {
            _IPolarZIPEvents_FileCompressedEvent e = new _IPolarZIPEvents_FileCompressedEvent(strFileName, nOriginalFileSize, nCompressedFileSize, lCrc);
            this.parent.RaiseOnFileCompressed(this.parent, e);
        }
        
        public virtual void FileDecompressed(string strFileName, int nOriginalFileSize, int nCompressedFileSize, int lCrc) {
            _IPolarZIPEvents_FileDecompressedEvent e = new _IPolarZIPEvents_FileDecompressedEvent(strFileName, nOriginalFileSize, nCompressedFileSize, lCrc);
            this.parent.RaiseOnFileDecompressed(this.parent, e);
        }
        
        public virtual void FileStartedCompressing(ref string sFilename, ref string sComment, string sSourceFilename, int lSize, ref POLARZIPLib.pfaFileAttributes pAttributes, ref System.DateTime dtLastModified, ref POLARZIPLib.pcmCompressionMethod pMethod, ref bool bEncrypted) {
            _IPolarZIPEvents_FileStartedCompressingEvent e = new _IPolarZIPEvents_FileStartedCompressingEvent(sFilename, sComment, sSourceFilename, lSize, pAttributes, dtLastModified, pMethod, bEncrypted);
            this.parent.RaiseOnFileStartedCompressing(this.parent, e);
            sFilename = e.sFilename;
            sComment = e.sComment;
            pAttributes = e.pAttributes;
            dtLastModified = e.dtLastModified;
            pMethod = e.pMethod;
            bEncrypted = e.bEncrypted;
        }
        
        public virtual void FileStartedDecompressing(string sFilename, string sComment, ref string sDestFilename, int lSize, int lCompressedSize, int lCompressionRatio, ref POLARZIPLib.pfaFileAttributes pAttributes, int lCrc, ref System.DateTime dtLastModified, POLARZIPLib.pcmCompressionMethod pMethod, bool bEncrypted) {
            _IPolarZIPEvents_FileStartedDecompressingEvent e = new _IPolarZIPEvents_FileStartedDecompressingEvent(sFilename, sComment, sDestFilename, lSize, lCompressedSize, lCompressionRatio, pAttributes, lCrc, dtLastModified, pMethod, bEncrypted);
            this.parent.RaiseOnFileStartedDecompressing(this.parent, e);
            sDestFilename = e.sDestFilename;
            pAttributes = e.pAttributes;
            dtLastModified = e.dtLastModified;
        }
        
        public virtual void SkippingFile(string sFilename, string sComment, string sFilenameOnDisk, int lSize, int lCompressedSize, int lCompressionRatio, POLARZIPLib.pfaFileAttributes pAttributes, int lCrc, System.DateTime dtLastModified, POLARZIPLib.pcmCompressionMethod pMethod, bool bEncrypted) {
            _IPolarZIPEvents_SkippingFileEvent e = new _IPolarZIPEvents_SkippingFileEvent(sFilename, sComment, sFilenameOnDisk, lSize, lCompressedSize, lCompressionRatio, pAttributes, lCrc, dtLastModified, pMethod, bEncrypted);
            this.parent.RaiseOnSkippingFile(this.parent, e);
        }
        
        public virtual void RemovingFile(string sFilename, string sComment, int lSize, int lCompressedSize, int lCompressionRatio, POLARZIPLib.pfaFileAttributes pAttributes, int lCrc, System.DateTime dtLastModified, POLARZIPLib.pcmCompressionMethod pMethod, bool bEncrypted) {
            _IPolarZIPEvents_RemovingFileEvent e = new _IPolarZIPEvents_RemovingFileEvent(sFilename, sComment, lSize, lCompressedSize, lCompressionRatio, pAttributes, lCrc, dtLastModified, pMethod, bEncrypted);
            this.parent.RaiseOnRemovingFile(this.parent, e);
        }
        
        public virtual void TestingFile(string sFilename, string sComment, int lSize, int lCompressedSize, short nCompressionRatio, POLARZIPLib.pfaFileAttributes pAttributes, int lCrc, System.DateTime dtLastModified, POLARZIPLib.pcmCompressionMethod pMethod, bool bEncrypted) {
            _IPolarZIPEvents_TestingFileEvent e = new _IPolarZIPEvents_TestingFileEvent(sFilename, sComment, lSize, lCompressedSize, nCompressionRatio, pAttributes, lCrc, dtLastModified, pMethod, bEncrypted);
            this.parent.RaiseOnTestingFile(this.parent, e);
        }
        
        public virtual void AnalyzingZipContents(int lFilesProcessed, int lTotalFiles, int lPercentProcessed) {
            _IPolarZIPEvents_AnalyzingZipContentsEvent e = new _IPolarZIPEvents_AnalyzingZipContentsEvent(lFilesProcessed, lTotalFiles, lPercentProcessed);
            this.parent.RaiseOnAnalyzingZipContents(this.parent, e);
        }
        
        public virtual void GlobalInfo(int lTotalSize, int lTotalFiles) {
            _IPolarZIPEvents_GlobalInfoEvent e = new _IPolarZIPEvents_GlobalInfoEvent(lTotalSize, lTotalFiles);
            this.parent.RaiseOnGlobalInfo(this.parent, e);
        }
    }
}
#pragma warning restore 1591
