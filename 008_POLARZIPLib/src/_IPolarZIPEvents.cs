/*
 * Declares the outgoing event interface of a COM zip component so that .NET code can receive its
 * notifications, plus one delegate type for each event for managed subscribers. The interface is
 * imported rather than implemented here, and its InterfaceType value of 2 makes it a pure
 * IDispatch interface. The component therefore reaches each method by its DispId, not by vtable
 * slot or declaration order. Handlers receive progress, file and error details as arguments, and
 * the methods with ref parameters let a handler pass values back to the component before the call
 * returns. Each delegate repeats its event's parameter list exactly, so a method that fits one
 * also fits the other.
 */
namespace POLARZIPLib {
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// This COM interface should be implemented by the client to handle events.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(((short)(4096)))]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(((short)(2)))]
    [System.Runtime.InteropServices.GuidAttribute("9A00B903-D104-11D4-B8F7-080030001D26")]
    public interface _IPolarZIPEvents {
        
        /// <summary>
        /// DispId 1, with no arguments. The DispIds run out of declaration order throughout (1, 2,
        /// 12, 3 and so on), and only the number decides which method a dispatched event reaches.
        /// Reordering members is harmless, but each DispId must stay paired with its method, or
        /// events land in the wrong handler.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void ProcessStarted();
        
        /// <summary>
        /// DispId 2. The attribute pair used on every member, PreserveSig | InternalCall with
        /// MethodCodeType.Runtime, leaves the body to the runtime. PreserveSig keeps the signature
        /// as declared instead of rewriting it to return an HRESULT. The void return means nothing
        /// flows back to the component except through ref parameters.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(2)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void ProcessEnded();
        
        /// <summary>
        /// DispId 12. pAbort is passed by reference with both In and Out, so whatever bool the
        /// handler leaves in it is marshaled back to the component when the call returns. A handler
        /// that does not touch it returns the same value it received.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(12)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void ProcessMessages([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref bool pAbort);
        
        /// <summary>
        /// DispId 3. nError arrives as a plain int rather than as pzePolarZipErrorConstants, so
        /// comparing it with those members needs a cast, as in (pzePolarZipErrorConstants)nError ==
        /// pzeErrorDiskFull for 234. The description is marshaled from a BSTR, and a null BSTR
        /// becomes a null string, so handlers should allow for null.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(3)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void OnError([System.Runtime.InteropServices.InAttribute()] int nError, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string sErrorDescription);
        
        /// <summary>
        /// DispId 15, paired with MultiDiskProcessEnded at 16. Both carry no data, so any state a
        /// handler needs between the two calls must be kept by the handler itself.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(15)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void MultiDiskProcessStarted();
        
        /// <summary>
        /// DispId 16, the closing partner of MultiDiskProcessStarted. Like ProcessEnded it takes no
        /// arguments, so a handler that tracks per-run state learns of the end only from the fact
        /// that this call happened.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(16)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void MultiDiskProcessEnded();
        
        /// <summary>
        /// DispId 14. It has the same shape as OnError, an int code and a BSTR text, but it is a
        /// separate DispId and a separate delegate type. A handler registered for one of these
        /// events does not receive the other.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(14)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void OnMultiDiskMessage([System.Runtime.InteropServices.InAttribute()] int nError, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string strMessage);
        
        /// <summary>
        /// DispId 17. The first four values are input only, and pnResponse is in/out, so the int
        /// the handler stores there is marshaled back when the call returns. nDiskNum and
        /// nTotalDisks are plain ints, and this declaration enforces no range on them.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(17)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void MultiDiskAction([System.Runtime.InteropServices.InAttribute()] int nActionType, [System.Runtime.InteropServices.InAttribute()] int nDiskNum, [System.Runtime.InteropServices.InAttribute()] int nTotalDisks, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string strDrive, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref int pnResponse);
        
        /// <summary>
        /// DispId 10. Sizes, ratio and CRC are 32-bit signed ints, so a size above 2,147,483,647
        /// cannot be carried, and a CRC with its top bit set arrives negative;
        /// unchecked((uint)nCrc32) gives the usual unsigned form. Attributes are typed as
        /// pfaFileAttributes, whose members are powers of two. If bits are combined, for example
        /// ReadOnly | Hidden = 3, the value has no named member, so test individual bits with
        /// &amp;.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(10)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void FileInfo([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string strFileName, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string sComment, [System.Runtime.InteropServices.InAttribute()] int nUncompressedSize, [System.Runtime.InteropServices.InAttribute()] int nCompressedSize, [System.Runtime.InteropServices.InAttribute()] int nCompressionRatio, [System.Runtime.InteropServices.InAttribute()] int nCrc32, [System.Runtime.InteropServices.InAttribute()] pfaFileAttributes Attributes, [System.Runtime.InteropServices.InAttribute()] System.DateTime lLastModified, [System.Runtime.InteropServices.InAttribute()] pcmCompressionMethod pMethod, [System.Runtime.InteropServices.InAttribute()] bool bEncrypted);
        
        /// <summary>
        /// DispId 22. Unlike FileInfo, nCompressionRatio is a short here. Progress arrives both as
        /// int counts (FileProcessed, TotalProcessed, FilePartProcessed) and as doubles
        /// (FilePercent, TotalPercent). A handler must declare every type exactly as listed, or it
        /// will match neither this method nor its delegate.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(22)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void FileStatus([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string sFilename, [System.Runtime.InteropServices.InAttribute()] int lSize, [System.Runtime.InteropServices.InAttribute()] int lCompressedSize, [System.Runtime.InteropServices.InAttribute()] int FileProcessed, [System.Runtime.InteropServices.InAttribute()] double FilePercent, [System.Runtime.InteropServices.InAttribute()] short nCompressionRatio, [System.Runtime.InteropServices.InAttribute()] int TotalProcessed, [System.Runtime.InteropServices.InAttribute()] double TotalPercent, [System.Runtime.InteropServices.InAttribute()] int FilePartProcessed, [System.Runtime.InteropServices.InAttribute()] int lCrc, [System.Runtime.InteropServices.InAttribute()] bool bFileCompleted);
        
        /// <summary>
        /// DispId 4. It has the same four-parameter shape as FileDecompressed at DispId 8, but it
        /// is a different event, so one handler method serves both only if it is attached to each.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(4)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void FileCompressed([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string strFileName, [System.Runtime.InteropServices.InAttribute()] int nOriginalFileSize, [System.Runtime.InteropServices.InAttribute()] int nCompressedFileSize, [System.Runtime.InteropServices.InAttribute()] int lCrc);
        
        /// <summary>
        /// DispId 8. lCrc, like every CRC in this interface, is a signed int, so comparing it with
        /// a computed CRC requires both sides to use the same signedness. For example, 0xFFFFFFFF
        /// arrives as -1.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(8)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void FileDecompressed([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string strFileName, [System.Runtime.InteropServices.InAttribute()] int nOriginalFileSize, [System.Runtime.InteropServices.InAttribute()] int nCompressedFileSize, [System.Runtime.InteropServices.InAttribute()] int lCrc);
        
        /// <summary>
        /// DispId 5. sFilename, sComment, pAttributes, dtLastModified, pMethod and bEncrypted are
        /// in/out, so the handler sees the component's values, and anything it assigns is marshaled
        /// back on return. sSourceFilename and lSize are input only. Assigning a new string to a
        /// ref string parameter sends that string back as the new BSTR. pMethod is a
        /// pcmCompressionMethod, whose named values are 0 and 8.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(5)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void FileStartedCompressing([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string sFilename, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string sComment, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string sSourceFilename, [System.Runtime.InteropServices.InAttribute()] int lSize, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref pfaFileAttributes pAttributes, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref System.DateTime dtLastModified, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref pcmCompressionMethod pMethod, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref bool bEncrypted);
        
        /// <summary>
        /// DispId 7. Only sDestFilename, pAttributes and dtLastModified are in/out here. sFilename,
        /// sComment, pMethod and bEncrypted are input only, unlike in the compressing event, so any
        /// changes a handler makes to them stay inside the handler. dtLastModified crosses as a COM
        /// DATE, which carries no time-zone information.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(7)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void FileStartedDecompressing([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string sFilename, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string sComment, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string sDestFilename, [System.Runtime.InteropServices.InAttribute()] int lSize, [System.Runtime.InteropServices.InAttribute()] int lCompressedSize, [System.Runtime.InteropServices.InAttribute()] int lCompressionRatio, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref pfaFileAttributes pAttributes, [System.Runtime.InteropServices.InAttribute()] int lCrc, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref System.DateTime dtLastModified, [System.Runtime.InteropServices.InAttribute()] pcmCompressionMethod pMethod, [System.Runtime.InteropServices.InAttribute()] bool bEncrypted);
        
        /// <summary>
        /// DispId 18. All eleven parameters are input only, so nothing a handler assigns reaches
        /// the component. This is the only event that carries sFilenameOnDisk alongside sFilename.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(18)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void SkippingFile([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string sFilename, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string sComment, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string sFilenameOnDisk, [System.Runtime.InteropServices.InAttribute()] int lSize, [System.Runtime.InteropServices.InAttribute()] int lCompressedSize, [System.Runtime.InteropServices.InAttribute()] int lCompressionRatio, [System.Runtime.InteropServices.InAttribute()] pfaFileAttributes pAttributes, [System.Runtime.InteropServices.InAttribute()] int lCrc, [System.Runtime.InteropServices.InAttribute()] System.DateTime dtLastModified, [System.Runtime.InteropServices.InAttribute()] pcmCompressionMethod pMethod, [System.Runtime.InteropServices.InAttribute()] bool bEncrypted);
        
        /// <summary>
        /// DispId 19. It has the same input-only list as SkippingFile without sFilenameOnDisk, ten
        /// values in all, with lCompressionRatio as an int.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(19)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void RemovingFile([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string sFilename, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string sComment, [System.Runtime.InteropServices.InAttribute()] int lSize, [System.Runtime.InteropServices.InAttribute()] int lCompressedSize, [System.Runtime.InteropServices.InAttribute()] int lCompressionRatio, [System.Runtime.InteropServices.InAttribute()] pfaFileAttributes pAttributes, [System.Runtime.InteropServices.InAttribute()] int lCrc, [System.Runtime.InteropServices.InAttribute()] System.DateTime dtLastModified, [System.Runtime.InteropServices.InAttribute()] pcmCompressionMethod pMethod, [System.Runtime.InteropServices.InAttribute()] bool bEncrypted);
        
        /// <summary>
        /// DispId 21. It matches RemovingFile parameter for parameter except for nCompressionRatio,
        /// which is a short here. A method written for RemovingFile's delegate therefore cannot be
        /// attached to TestingFile's.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(21)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void TestingFile([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string sFilename, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string sComment, [System.Runtime.InteropServices.InAttribute()] int lSize, [System.Runtime.InteropServices.InAttribute()] int lCompressedSize, [System.Runtime.InteropServices.InAttribute()] short nCompressionRatio, [System.Runtime.InteropServices.InAttribute()] pfaFileAttributes pAttributes, [System.Runtime.InteropServices.InAttribute()] int lCrc, [System.Runtime.InteropServices.InAttribute()] System.DateTime dtLastModified, [System.Runtime.InteropServices.InAttribute()] pcmCompressionMethod pMethod, [System.Runtime.InteropServices.InAttribute()] bool bEncrypted);
        
        /// <summary>
        /// DispId 23. It takes three ints, and lPercentProcessed is an int rather than a double as
        /// in FileStatus, so progress comes in whole-number steps. A handler that computes
        /// lFilesProcessed / lTotalFiles itself must handle lTotalFiles being 0.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(23)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void AnalyzingZipContents([System.Runtime.InteropServices.InAttribute()] int lFilesProcessed, [System.Runtime.InteropServices.InAttribute()] int lTotalFiles, [System.Runtime.InteropServices.InAttribute()] int lPercentProcessed);
        
        /// <summary>
        /// DispId 24, the highest number here. lTotalSize is a 32-bit int like every size in this
        /// interface, so it cannot carry a total above 2,147,483,647.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(24)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void GlobalInfo([System.Runtime.InteropServices.InAttribute()] int lTotalSize, [System.Runtime.InteropServices.InAttribute()] int lTotalFiles);
    }
    
    /// <summary>
    /// These delegates are kept from COM so that only the typed interface is seen by native
    /// clients. There is one delegate type per event of the interface, with the event's shape.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IPolarZIPEvents_ProcessStartedEventHandler();
    
    /// <summary>
    /// Matches ProcessEnded: no arguments and no return value, so any void() method can be
    /// attached. Delegates are multicast, so several handlers can be combined and are called in
    /// turn.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IPolarZIPEvents_ProcessEndedEventHandler();
    
    /// <summary>
    /// When several handlers are combined, each is invoked in turn with the same ref bool. A later
    /// handler sees, and can overwrite, what an earlier one set in pAbort, and the value left after
    /// the last handler is the result.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IPolarZIPEvents_ProcessMessagesEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref bool pAbort);
    
    /// <summary>
    /// Matches MultiDiskProcessStarted and, like the ProcessStarted delegate, takes nothing. The
    /// two are still distinct types, and one cannot be assigned to the other without wrapping.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IPolarZIPEvents_MultiDiskProcessStartedEventHandler();
    
    /// <summary>
    /// Matches MultiDiskProcessEnded, which is DispId 16 on the interface, with no arguments.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IPolarZIPEvents_MultiDiskProcessEndedEventHandler();
    
    /// <summary>
    /// As with pAbort, a multicast invocation passes the same ref int pnResponse through every
    /// attached handler, so the last one to write it decides the value left after the call.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IPolarZIPEvents_MultiDiskActionEventHandler([System.Runtime.InteropServices.InAttribute()] int nActionType, [System.Runtime.InteropServices.InAttribute()] int nDiskNum, [System.Runtime.InteropServices.InAttribute()] int nTotalDisks, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string strDrive, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref int pnResponse);
    
    /// <summary>
    /// Mirrors FileInfo exactly, including the int ratio, the signed CRC and lLastModified as a
    /// DateTime, ten parameters in the same order.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IPolarZIPEvents_FileInfoEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string strFileName, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string sComment, [System.Runtime.InteropServices.InAttribute()] int nUncompressedSize, [System.Runtime.InteropServices.InAttribute()] int nCompressedSize, [System.Runtime.InteropServices.InAttribute()] int nCompressionRatio, [System.Runtime.InteropServices.InAttribute()] int nCrc32, [System.Runtime.InteropServices.InAttribute()] pfaFileAttributes Attributes, [System.Runtime.InteropServices.InAttribute()] System.DateTime lLastModified, [System.Runtime.InteropServices.InAttribute()] pcmCompressionMethod pMethod, [System.Runtime.InteropServices.InAttribute()] bool bEncrypted);
    
    /// <summary>
    /// Mirrors FileStatus, with its short ratio and double percentages. A lambda attached to it
    /// must take all eleven parameters in this order.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IPolarZIPEvents_FileStatusEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string sFilename, [System.Runtime.InteropServices.InAttribute()] int lSize, [System.Runtime.InteropServices.InAttribute()] int lCompressedSize, [System.Runtime.InteropServices.InAttribute()] int FileProcessed, [System.Runtime.InteropServices.InAttribute()] double FilePercent, [System.Runtime.InteropServices.InAttribute()] short nCompressionRatio, [System.Runtime.InteropServices.InAttribute()] int TotalProcessed, [System.Runtime.InteropServices.InAttribute()] double TotalPercent, [System.Runtime.InteropServices.InAttribute()] int FilePartProcessed, [System.Runtime.InteropServices.InAttribute()] int lCrc, [System.Runtime.InteropServices.InAttribute()] bool bFileCompleted);
    
    /// <summary>
    /// Mirrors RemovingFile: ten input-only values, with the ratio as an int.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IPolarZIPEvents_RemovingFileEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string sFilename, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string sComment, [System.Runtime.InteropServices.InAttribute()] int lSize, [System.Runtime.InteropServices.InAttribute()] int lCompressedSize, [System.Runtime.InteropServices.InAttribute()] int lCompressionRatio, [System.Runtime.InteropServices.InAttribute()] pfaFileAttributes pAttributes, [System.Runtime.InteropServices.InAttribute()] int lCrc, [System.Runtime.InteropServices.InAttribute()] System.DateTime dtLastModified, [System.Runtime.InteropServices.InAttribute()] pcmCompressionMethod pMethod, [System.Runtime.InteropServices.InAttribute()] bool bEncrypted);
    
    /// <summary>
    /// Mirrors TestingFile. Its short nCompressionRatio is the only difference from the
    /// RemovingFile delegate above, and it is enough to make the two incompatible.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IPolarZIPEvents_TestingFileEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string sFilename, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string sComment, [System.Runtime.InteropServices.InAttribute()] int lSize, [System.Runtime.InteropServices.InAttribute()] int lCompressedSize, [System.Runtime.InteropServices.InAttribute()] short nCompressionRatio, [System.Runtime.InteropServices.InAttribute()] pfaFileAttributes pAttributes, [System.Runtime.InteropServices.InAttribute()] int lCrc, [System.Runtime.InteropServices.InAttribute()] System.DateTime dtLastModified, [System.Runtime.InteropServices.InAttribute()] pcmCompressionMethod pMethod, [System.Runtime.InteropServices.InAttribute()] bool bEncrypted);
    
    /// <summary>
    /// Mirrors AnalyzingZipContents: three ints, with the percentage as an int.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IPolarZIPEvents_AnalyzingZipContentsEventHandler([System.Runtime.InteropServices.InAttribute()] int lFilesProcessed, [System.Runtime.InteropServices.InAttribute()] int lTotalFiles, [System.Runtime.InteropServices.InAttribute()] int lPercentProcessed);
    
    /// <summary>
    /// Mirrors GlobalInfo. lTotalSize comes before lTotalFiles, and because both are int, a lambda
    /// that swaps them still compiles.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IPolarZIPEvents_GlobalInfoEventHandler([System.Runtime.InteropServices.InAttribute()] int lTotalSize, [System.Runtime.InteropServices.InAttribute()] int lTotalFiles);
    
    /// <summary>
    /// Mirrors OnError. It has the same signature as the OnMultiDiskMessage delegate below, but the
    /// two types stay distinct.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IPolarZIPEvents_OnErrorEventHandler([System.Runtime.InteropServices.InAttribute()] int nError, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string sErrorDescription);
    
    /// <summary>
    /// Mirrors OnMultiDiskMessage, whose int is named nError just as in OnError.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IPolarZIPEvents_OnMultiDiskMessageEventHandler([System.Runtime.InteropServices.InAttribute()] int nError, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string strMessage);
    
    /// <summary>
    /// Mirrors FileCompressed. The FileDecompressed delegate below has the same parameter list, so
    /// one method can be wrapped in either type.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IPolarZIPEvents_FileCompressedEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string strFileName, [System.Runtime.InteropServices.InAttribute()] int nOriginalFileSize, [System.Runtime.InteropServices.InAttribute()] int nCompressedFileSize, [System.Runtime.InteropServices.InAttribute()] int lCrc);
    
    /// <summary>
    /// Mirrors FileDecompressed. lCrc is a signed int, so a CRC of 0x80000000 or above arrives as a
    /// negative number.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IPolarZIPEvents_FileDecompressedEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string strFileName, [System.Runtime.InteropServices.InAttribute()] int nOriginalFileSize, [System.Runtime.InteropServices.InAttribute()] int nCompressedFileSize, [System.Runtime.InteropServices.InAttribute()] int lCrc);
    
    /// <summary>
    /// Mirrors FileStartedCompressing with its six ref parameters. When several handlers are
    /// attached, each receives the values the previous one left, and only the final state remains
    /// after the call.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IPolarZIPEvents_FileStartedCompressingEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string sFilename, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string sComment, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string sSourceFilename, [System.Runtime.InteropServices.InAttribute()] int lSize, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref pfaFileAttributes pAttributes, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref System.DateTime dtLastModified, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref pcmCompressionMethod pMethod, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref bool bEncrypted);
    
    /// <summary>
    /// Mirrors FileStartedDecompressing. Its three ref parameters, sDestFilename, pAttributes and
    /// dtLastModified, pass through combined handlers in the same way.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IPolarZIPEvents_FileStartedDecompressingEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string sFilename, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string sComment, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string sDestFilename, [System.Runtime.InteropServices.InAttribute()] int lSize, [System.Runtime.InteropServices.InAttribute()] int lCompressedSize, [System.Runtime.InteropServices.InAttribute()] int lCompressionRatio, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref pfaFileAttributes pAttributes, [System.Runtime.InteropServices.InAttribute()] int lCrc, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref System.DateTime dtLastModified, [System.Runtime.InteropServices.InAttribute()] pcmCompressionMethod pMethod, [System.Runtime.InteropServices.InAttribute()] bool bEncrypted);
    
    /// <summary>
    /// Mirrors SkippingFile, the only event that carries sFilenameOnDisk as well as sFilename. All
    /// eleven values are input only.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IPolarZIPEvents_SkippingFileEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string sFilename, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string sComment, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string sFilenameOnDisk, [System.Runtime.InteropServices.InAttribute()] int lSize, [System.Runtime.InteropServices.InAttribute()] int lCompressedSize, [System.Runtime.InteropServices.InAttribute()] int lCompressionRatio, [System.Runtime.InteropServices.InAttribute()] pfaFileAttributes pAttributes, [System.Runtime.InteropServices.InAttribute()] int lCrc, [System.Runtime.InteropServices.InAttribute()] System.DateTime dtLastModified, [System.Runtime.InteropServices.InAttribute()] pcmCompressionMethod pMethod, [System.Runtime.InteropServices.InAttribute()] bool bEncrypted);
}
