/*
 * Defines fifteen event-argument classes, each paired with a handler delegate that takes the
 * sender and that class. Each constructor does nothing but store its parameters, in order, into
 * the fields of the same names, so nulls and out-of-range numbers are kept exactly as passed.
 * Nothing is validated or computed, and the fields stay writable after construction: whatever a
 * handler assigns is what the code that built the object reads back once the handlers return.
 * Fields keep the control's own types: 32-bit ints for sizes and CRCs, a short ratio in two
 * classes, and the POLARZIPLib enums for attributes and compression method.
 */
namespace AxPOLARZIPLib {
    
    
    // The arguments of the control's events as the host hands them to its handlers: one class per
    // event, with a public field per argument. The multicaster copies the by-ref fields back to the
    // control after the handlers ran.
    
    public delegate void _IPolarZIPEvents_ProcessMessagesEventHandler(object sender, _IPolarZIPEvents_ProcessMessagesEvent e);
    
    /// <summary>
    /// Holds a single bool whose first value comes from the constructor. A handler that never
    /// assigns it leaves that first value in place. A handler that does assign it changes this
    /// object, which the raiser can read after the handlers return.
    /// </summary>
    public class _IPolarZIPEvents_ProcessMessagesEvent {
        
        public bool pAbort;
        
        public _IPolarZIPEvents_ProcessMessagesEvent(bool pAbort) {
            this.pAbort = pAbort;
        }
    }
    
    public delegate void _IPolarZIPEvents_OnErrorEventHandler(object sender, _IPolarZIPEvents_OnErrorEvent e);
    
    /// <summary>
    /// The error number and its text are stored side by side, with no check that they belong
    /// together. A null description stays null.
    /// </summary>
    public class _IPolarZIPEvents_OnErrorEvent {
        
        public int nError;
        
        public string sErrorDescription;
        
        public _IPolarZIPEvents_OnErrorEvent(int nError, string sErrorDescription) {
            this.nError = nError;
            this.sErrorDescription = sErrorDescription;
        }
    }
    
    public delegate void _IPolarZIPEvents_OnMultiDiskMessageEventHandler(object sender, _IPolarZIPEvents_OnMultiDiskMessageEvent e);
    
    /// <summary>
    /// Has the same shape as OnErrorEvent (an int and a string), but it is a separate type with the
    /// string field named strMessage, so an OnError handler can't be attached to this event.
    /// </summary>
    public class _IPolarZIPEvents_OnMultiDiskMessageEvent {
        
        public int nError;
        
        public string strMessage;
        
        public _IPolarZIPEvents_OnMultiDiskMessageEvent(int nError, string strMessage) {
            this.nError = nError;
            this.strMessage = strMessage;
        }
    }
    
    public delegate void _IPolarZIPEvents_MultiDiskActionEventHandler(object sender, _IPolarZIPEvents_MultiDiskActionEvent e);
    
    /// <summary>
    /// Four values describe the request, and pnResponse is the one int a handler is expected to
    /// fill in. Its starting value is whatever the constructor received, and it stays that way if
    /// no handler assigns it.
    /// </summary>
    public class _IPolarZIPEvents_MultiDiskActionEvent {
        
        public int nActionType;
        
        public int nDiskNum;
        
        public int nTotalDisks;
        
        public string strDrive;
        
        public int pnResponse;
        
        /// <summary>
        /// Nothing ties nDiskNum to nTotalDisks here: a disk number of 3 with a total of 2 is
        /// stored as given.
        /// </summary>
        public _IPolarZIPEvents_MultiDiskActionEvent(int nActionType, int nDiskNum, int nTotalDisks, string strDrive, int pnResponse) {
            this.nActionType = nActionType;
            this.nDiskNum = nDiskNum;
            this.nTotalDisks = nTotalDisks;
            this.strDrive = strDrive;
            this.pnResponse = pnResponse;
        }
    }
    
    public delegate void _IPolarZIPEvents_FileInfoEventHandler(object sender, _IPolarZIPEvents_FileInfoEvent e);
    
    /// <summary>
    /// The constructor takes ten arguments, four of them adjacent ints (uncompressed size,
    /// compressed size, ratio, CRC). A caller that swaps two of these still compiles, so keep the
    /// parameter order when building one.
    /// </summary>
    public class _IPolarZIPEvents_FileInfoEvent {
        
        public string strFileName;
        
        public string sComment;
        
        /// <summary>
        /// This is a signed 32-bit field, so the largest size it can carry is 2,147,483,647 bytes.
        /// </summary>
        public int nUncompressedSize;
        
        public int nCompressedSize;
        
        public int nCompressionRatio;
        
        /// <summary>
        /// A CRC-32 is an unsigned 32-bit value, so in this signed int any CRC of 0x80000000 or
        /// more reads as negative. For example, 0xCBF43926 is stored as -873187034. Compare CRCs as
        /// ints or cast them with unchecked((uint)x), not by value range.
        /// </summary>
        public int nCrc32;
        
        public POLARZIPLib.pfaFileAttributes attributes;
        
        /// <summary>
        /// This is a System.DateTime, the same type as dtLastModified in the other per-file events,
        /// so it can be copied across without conversion.
        /// </summary>
        public System.DateTime lLastModified;
        
        public POLARZIPLib.pcmCompressionMethod pMethod;
        
        public bool bEncrypted;
        
        public _IPolarZIPEvents_FileInfoEvent(string strFileName, string sComment, int nUncompressedSize, int nCompressedSize, int nCompressionRatio, int nCrc32, POLARZIPLib.pfaFileAttributes attributes, System.DateTime lLastModified, POLARZIPLib.pcmCompressionMethod pMethod, bool bEncrypted) {
            this.strFileName = strFileName;
            this.sComment = sComment;
            this.nUncompressedSize = nUncompressedSize;
            this.nCompressedSize = nCompressedSize;
            this.nCompressionRatio = nCompressionRatio;
            this.nCrc32 = nCrc32;
            this.attributes = attributes;
            this.lLastModified = lLastModified;
            this.pMethod = pMethod;
            this.bEncrypted = bEncrypted;
        }
    }
    
    public delegate void _IPolarZIPEvents_FileStatusEventHandler(object sender, _IPolarZIPEvents_FileStatusEvent e);
    
    /// <summary>
    /// Percentages are doubles here (filePercent, totalPercent) but an int in
    /// AnalyzingZipContentsEvent. nCompressionRatio is a short here but an int lCompressionRatio in
    /// the decompress, skip and remove events, so copying a ratio from those into this class needs
    /// a cast that loses values above 32767.
    /// </summary>
    public class _IPolarZIPEvents_FileStatusEvent {
        
        public string sFilename;
        
        public int lSize;
        
        public int lCompressedSize;
        
        public int fileProcessed;
        
        public double filePercent;
        
        public short nCompressionRatio;
        
        public int totalProcessed;
        
        public double totalPercent;
        
        public int filePartProcessed;
        
        public int lCrc;
        
        public bool bFileCompleted;
        
        /// <summary>
        /// Eleven arguments, with same-typed runs: lSize, lCompressedSize and fileProcessed are
        /// three ints in a row, and filePartProcessed and lCrc are two more. Positional mix-ups
        /// compile, so pass them in this order or by name.
        /// </summary>
        public _IPolarZIPEvents_FileStatusEvent(string sFilename, int lSize, int lCompressedSize, int fileProcessed, double filePercent, short nCompressionRatio, int totalProcessed, double totalPercent, int filePartProcessed, int lCrc, bool bFileCompleted) {
            this.sFilename = sFilename;
            this.lSize = lSize;
            this.lCompressedSize = lCompressedSize;
            this.fileProcessed = fileProcessed;
            this.filePercent = filePercent;
            this.nCompressionRatio = nCompressionRatio;
            this.totalProcessed = totalProcessed;
            this.totalPercent = totalPercent;
            this.filePartProcessed = filePartProcessed;
            this.lCrc = lCrc;
            this.bFileCompleted = bFileCompleted;
        }
    }
    
    public delegate void _IPolarZIPEvents_FileCompressedEventHandler(object sender, _IPolarZIPEvents_FileCompressedEvent e);
    
    /// <summary>
    /// Has exactly the fields and types of FileDecompressedEvent, yet neither class derives from
    /// the other. Code that handles both events must take each type separately or copy the four
    /// fields.
    /// </summary>
    public class _IPolarZIPEvents_FileCompressedEvent {
        
        public string strFileName;
        
        public int nOriginalFileSize;
        
        public int nCompressedFileSize;
        
        public int lCrc;
        
        public _IPolarZIPEvents_FileCompressedEvent(string strFileName, int nOriginalFileSize, int nCompressedFileSize, int lCrc) {
            this.strFileName = strFileName;
            this.nOriginalFileSize = nOriginalFileSize;
            this.nCompressedFileSize = nCompressedFileSize;
            this.lCrc = lCrc;
        }
    }
    
    public delegate void _IPolarZIPEvents_FileDecompressedEventHandler(object sender, _IPolarZIPEvents_FileDecompressedEvent e);
    
    public class _IPolarZIPEvents_FileDecompressedEvent {
        
        public string strFileName;
        
        public int nOriginalFileSize;
        
        public int nCompressedFileSize;
        
        public int lCrc;
        
        public _IPolarZIPEvents_FileDecompressedEvent(string strFileName, int nOriginalFileSize, int nCompressedFileSize, int lCrc) {
            this.strFileName = strFileName;
            this.nOriginalFileSize = nOriginalFileSize;
            this.nCompressedFileSize = nCompressedFileSize;
            this.lCrc = lCrc;
        }
    }
    
    public delegate void _IPolarZIPEvents_FileStartedCompressingEventHandler(object sender, _IPolarZIPEvents_FileStartedCompressingEvent e);
    
    /// <summary>
    /// PolarZipEngine.PolarZIP.Add calls the sink's FileStartedCompressing with sFilename,
    /// sComment, pAttributes, dtLastModified, pMethod and bEncrypted as ref arguments, and with
    /// sSourceFilename and lSize by value. Only the first six have a way back; a change to the
    /// source name or size has none.
    /// </summary>
    public class _IPolarZIPEvents_FileStartedCompressingEvent {
        
        public string sFilename;
        
        public string sComment;
        
        public string sSourceFilename;
        
        public int lSize;
        
        public POLARZIPLib.pfaFileAttributes pAttributes;
        
        public System.DateTime dtLastModified;
        
        public POLARZIPLib.pcmCompressionMethod pMethod;
        
        public bool bEncrypted;
        
        public _IPolarZIPEvents_FileStartedCompressingEvent(string sFilename, string sComment, string sSourceFilename, int lSize, POLARZIPLib.pfaFileAttributes pAttributes, System.DateTime dtLastModified, POLARZIPLib.pcmCompressionMethod pMethod, bool bEncrypted) {
            this.sFilename = sFilename;
            this.sComment = sComment;
            this.sSourceFilename = sSourceFilename;
            this.lSize = lSize;
            this.pAttributes = pAttributes;
            this.dtLastModified = dtLastModified;
            this.pMethod = pMethod;
            this.bEncrypted = bEncrypted;
        }
    }
    
    public delegate void _IPolarZIPEvents_FileStartedDecompressingEventHandler(object sender, _IPolarZIPEvents_FileStartedDecompressingEvent e);
    
    /// <summary>
    /// Matches SkippingFileEvent field for field, in names and types, except the third string,
    /// which is sDestFilename here and sFilenameOnDisk there. RemovingFileEvent has the same fields
    /// minus that third string.
    /// </summary>
    public class _IPolarZIPEvents_FileStartedDecompressingEvent {
        
        public string sFilename;
        
        public string sComment;
        
        public string sDestFilename;
        
        public int lSize;
        
        public int lCompressedSize;
        
        public int lCompressionRatio;
        
        public POLARZIPLib.pfaFileAttributes pAttributes;
        
        public int lCrc;
        
        public System.DateTime dtLastModified;
        
        public POLARZIPLib.pcmCompressionMethod pMethod;
        
        public bool bEncrypted;
        
        /// <summary>
        /// Here lCrc comes after pAttributes, while in FileInfoEvent the CRC directly follows the
        /// ratio. Keep this in mind when forwarding values from one constructor to the other, since
        /// both positions take an int.
        /// </summary>
        public _IPolarZIPEvents_FileStartedDecompressingEvent(string sFilename, string sComment, string sDestFilename, int lSize, int lCompressedSize, int lCompressionRatio, POLARZIPLib.pfaFileAttributes pAttributes, int lCrc, System.DateTime dtLastModified, POLARZIPLib.pcmCompressionMethod pMethod, bool bEncrypted) {
            this.sFilename = sFilename;
            this.sComment = sComment;
            this.sDestFilename = sDestFilename;
            this.lSize = lSize;
            this.lCompressedSize = lCompressedSize;
            this.lCompressionRatio = lCompressionRatio;
            this.pAttributes = pAttributes;
            this.lCrc = lCrc;
            this.dtLastModified = dtLastModified;
            this.pMethod = pMethod;
            this.bEncrypted = bEncrypted;
        }
    }
    
    public delegate void _IPolarZIPEvents_SkippingFileEventHandler(object sender, _IPolarZIPEvents_SkippingFileEvent e);
    
    public class _IPolarZIPEvents_SkippingFileEvent {
        
        public string sFilename;
        
        public string sComment;
        
        public string sFilenameOnDisk;
        
        public int lSize;
        
        public int lCompressedSize;
        
        public int lCompressionRatio;
        
        public POLARZIPLib.pfaFileAttributes pAttributes;
        
        public int lCrc;
        
        public System.DateTime dtLastModified;
        
        public POLARZIPLib.pcmCompressionMethod pMethod;
        
        public bool bEncrypted;
        
        public _IPolarZIPEvents_SkippingFileEvent(string sFilename, string sComment, string sFilenameOnDisk, int lSize, int lCompressedSize, int lCompressionRatio, POLARZIPLib.pfaFileAttributes pAttributes, int lCrc, System.DateTime dtLastModified, POLARZIPLib.pcmCompressionMethod pMethod, bool bEncrypted) {
            this.sFilename = sFilename;
            this.sComment = sComment;
            this.sFilenameOnDisk = sFilenameOnDisk;
            this.lSize = lSize;
            this.lCompressedSize = lCompressedSize;
            this.lCompressionRatio = lCompressionRatio;
            this.pAttributes = pAttributes;
            this.lCrc = lCrc;
            this.dtLastModified = dtLastModified;
            this.pMethod = pMethod;
            this.bEncrypted = bEncrypted;
        }
    }
    
    public delegate void _IPolarZIPEvents_RemovingFileEventHandler(object sender, _IPolarZIPEvents_RemovingFileEvent e);
    
    public class _IPolarZIPEvents_RemovingFileEvent {
        
        public string sFilename;
        
        public string sComment;
        
        public int lSize;
        
        public int lCompressedSize;
        
        public int lCompressionRatio;
        
        public POLARZIPLib.pfaFileAttributes pAttributes;
        
        public int lCrc;
        
        public System.DateTime dtLastModified;
        
        public POLARZIPLib.pcmCompressionMethod pMethod;
        
        public bool bEncrypted;
        
        public _IPolarZIPEvents_RemovingFileEvent(string sFilename, string sComment, int lSize, int lCompressedSize, int lCompressionRatio, POLARZIPLib.pfaFileAttributes pAttributes, int lCrc, System.DateTime dtLastModified, POLARZIPLib.pcmCompressionMethod pMethod, bool bEncrypted) {
            this.sFilename = sFilename;
            this.sComment = sComment;
            this.lSize = lSize;
            this.lCompressedSize = lCompressedSize;
            this.lCompressionRatio = lCompressionRatio;
            this.pAttributes = pAttributes;
            this.lCrc = lCrc;
            this.dtLastModified = dtLastModified;
            this.pMethod = pMethod;
            this.bEncrypted = bEncrypted;
        }
    }
    
    public delegate void _IPolarZIPEvents_TestingFileEventHandler(object sender, _IPolarZIPEvents_TestingFileEvent e);
    
    /// <summary>
    /// Same fields as RemovingFileEvent except nCompressionRatio, which is a short here. An int
    /// ratio passed into this constructor needs an explicit cast.
    /// </summary>
    public class _IPolarZIPEvents_TestingFileEvent {
        
        public string sFilename;
        
        public string sComment;
        
        public int lSize;
        
        public int lCompressedSize;
        
        public short nCompressionRatio;
        
        public POLARZIPLib.pfaFileAttributes pAttributes;
        
        public int lCrc;
        
        public System.DateTime dtLastModified;
        
        public POLARZIPLib.pcmCompressionMethod pMethod;
        
        public bool bEncrypted;
        
        public _IPolarZIPEvents_TestingFileEvent(string sFilename, string sComment, int lSize, int lCompressedSize, short nCompressionRatio, POLARZIPLib.pfaFileAttributes pAttributes, int lCrc, System.DateTime dtLastModified, POLARZIPLib.pcmCompressionMethod pMethod, bool bEncrypted) {
            this.sFilename = sFilename;
            this.sComment = sComment;
            this.lSize = lSize;
            this.lCompressedSize = lCompressedSize;
            this.nCompressionRatio = nCompressionRatio;
            this.pAttributes = pAttributes;
            this.lCrc = lCrc;
            this.dtLastModified = dtLastModified;
            this.pMethod = pMethod;
            this.bEncrypted = bEncrypted;
        }
    }
    
    public delegate void _IPolarZIPEvents_AnalyzingZipContentsEventHandler(object sender, _IPolarZIPEvents_AnalyzingZipContentsEvent e);
    
    /// <summary>
    /// The three ints are stored as given, with no link between them. With 5 of 20 files processed
    /// a raiser may pass 25, but any other percentage is kept just the same, and a total of 0 is
    /// accepted.
    /// </summary>
    public class _IPolarZIPEvents_AnalyzingZipContentsEvent {
        
        public int lFilesProcessed;
        
        public int lTotalFiles;
        
        public int lPercentProcessed;
        
        public _IPolarZIPEvents_AnalyzingZipContentsEvent(int lFilesProcessed, int lTotalFiles, int lPercentProcessed) {
            this.lFilesProcessed = lFilesProcessed;
            this.lTotalFiles = lTotalFiles;
            this.lPercentProcessed = lPercentProcessed;
        }
    }
    
    public delegate void _IPolarZIPEvents_GlobalInfoEventHandler(object sender, _IPolarZIPEvents_GlobalInfoEvent e);
    
    /// <summary>
    /// lTotalSize is a 32-bit int like the per-file sizes, so a total above 2,147,483,647 bytes
    /// can't be represented in it.
    /// </summary>
    public class _IPolarZIPEvents_GlobalInfoEvent {
        
        public int lTotalSize;
        
        public int lTotalFiles;
        
        public _IPolarZIPEvents_GlobalInfoEvent(int lTotalSize, int lTotalFiles) {
            this.lTotalSize = lTotalSize;
            this.lTotalFiles = lTotalFiles;
        }
    }
}
