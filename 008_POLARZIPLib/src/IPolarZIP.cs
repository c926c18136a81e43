/*
 * Describes the control's automation surface to the CLR: settings for folders, file selection and
 * filters, multi-disk and Sfx output, plus 30 methods, most of which return an int or a bool.
 * InterfaceType value 2 is ComInterfaceType.InterfaceIsIDispatch, so every call goes through
 * IDispatch::Invoke with a DispId rather than through a vtable slot. That makes the order of
 * members here irrelevant, but it makes each DispId and each undecorated method name binding.
 */
namespace POLARZIPLib {
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// The control's main dispatch interface: every property and method that the Windows Forms
    /// host AxPolarZIP forwards to. The property DispIds are the ones the host declares for the same
    /// members; the methods carry none there, so a dispatch call looks them up by name. The
    /// interface id follows the ids of the class (9A00B901) and of the event interface (9A00B903).
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(((short)(4096)))]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(((short)(2)))]
    [System.Runtime.InteropServices.GuidAttribute("9A00B902-D104-11D4-B8F7-080030001D26")]
    public interface IPolarZIP {
        
        /// <summary>
        /// -514 is the standard DispId of the stock Enabled property, not one of the control's own
        /// ids. The control's own ids here lie at 1 and between 1000 and 1116.
        /// </summary>
        [DispId(-514)]
        bool Enabled { get; set; }

        [DispId(1010)]
        string ExtractDirectory { get; set; }

        [DispId(1007)]
        int CompressionLevel { get; set; }

        [DispId(1027)]
        bool ConvertCRLFtoLF { get; set; }

        [DispId(1026)]
        bool ConvertLFtoCRLF { get; set; }

        [DispId(1030)]
        bool ConvertSpacesToUnderscores { get; set; }

        [DispId(1014)]
        string SourceDirectory { get; set; }

        [DispId(1005)]
        bool StorePaths { get; set; }

        [DispId(1016)]
        string ZipFileName { get; set; }

        [DispId(1006)]
        bool UsePassword { get; set; }

        [DispId(1015)]
        string TemporaryPath { get; set; }

        [DispId(1000)]
        bool Overwrite { get; set; }

        [DispId(1001)]
        bool IncludeDirectoryEntries { get; set; }

        [DispId(1002)]
        bool IncludeHiddenFiles { get; set; }

        [DispId(1003)]
        bool IncludeVolumeLabel { get; set; }

        [DispId(1013)]
        string Password { get; set; }

        [DispId(1018)]
        bool MultiDiskCreate { get; set; }

        [DispId(1019)]
        bool MultiDiskUseDefaultDialogs { get; set; }

        [DispId(1031)]
        bool MultiDiskEraseDisks { get; set; }

        [DispId(1022)]
        int MultiDiskFreeOnFirstDisk { get; set; }

        [DispId(1021)]
        int MultiDiskMaxVolumeSize { get; set; }

        [DispId(1023)]
        int MultiDiskMinimumFreeOnDisk { get; set; }

        [DispId(1020)]
        string MultiDiskDialogCaption { get; set; }

        [DispId(1004)]
        bool RecurseSubDirectories { get; set; }

        [DispId(1012)]
        string NoCompressSuffixes { get; set; }

        [DispId(1024)]
        string PolarZipSpanDllDirectory { get; set; }

        /// <summary>
        /// A System.DateTime property is marshaled to and from the COM DATE type by default, so
        /// only DateTime values within the DATE range can cross.
        /// </summary>
        [DispId(1029)]
        System.DateTime SkipFilesAfterDate { get; set; }

        [DispId(1028)]
        System.DateTime SkipFilesBeforeDate { get; set; }

        /// <summary>
        /// The 1100 block skips 1102 and 1109, and the 1000 block skips 1008, 1009, 1011, 1017 and
        /// 1025. Those ids are not used in this interface. A new property must carry the control's
        /// real id, not the next free number.
        /// </summary>
        [DispId(1100)]
        string SfxFileName { get; set; }

        [DispId(1101)]
        string SfxReadmeFile { get; set; }

        [DispId(1103)]
        string SfxDefaultUnzipToFolder { get; set; }

        [DispId(1104)]
        pfbSfxExistingFileBehavior SfxExistingFileBehavior { get; set; }

        [DispId(1105)]
        bool SfxShowDialogs { get; set; }

        [DispId(1032)]
        bool RestoreVolumeLabel { get; set; }

        /// <summary>
        /// This is the only property id below 1000 besides Enabled. Since each DispId must equal
        /// the control's, an id can't be renumbered to fit the pattern of the others.
        /// </summary>
        [DispId(1)]
        bool AllowErrorReporting { get; set; }

        [DispId(1106)]
        int MemoryCompressionLevel { get; set; }

        [DispId(1107)]
        bool SkipIfOlder { get; set; }

        [DispId(1108)]
        bool SkipIfNotExisting { get; set; }

        [DispId(1110)]
        int SkipFilesLargerThan { get; set; }

        [DispId(1111)]
        int SkipFilesSmallerThan { get; set; }

        [DispId(1112)]
        pfaFileAttributes RequiredFileAttributes { get; set; }

        [DispId(1113)]
        pfaFileAttributes ExcludedFileAttributes { get; set; }

        [DispId(1114)]
        bool SkipIfExisting { get; set; }

        [DispId(1115)]
        string FilesToProcess { get; set; }

        [DispId(1116)]
        string FilesToExclude { get; set; }

        /// <summary>
        /// These methods carry no DispId, so each name must match the control's member name
        /// exactly. Renaming one here still compiles and only fails when the call is made.
        /// </summary>
        void AddFilesToProcess(string sFiles);

        void AddFilesToExclude(string sFiles);

        int List();

        int Move();

        int Delete();

        bool CompressToFile(string sFilename, string sInternalName, object vtSource);

        bool UncompressFile(string sFilename, string sInternalName, out object vtDest);

        bool CompressBufferToFile(string sFilename, string sInternalName, int lBuffer, int lLength);

        bool UncompressFileToBuffer(string sFilename, string sInternalName, out int lBuffer, out int lLength);

        bool SetSfxExecuteAfter(string sVerb, string sFile, string sParameters, string sDirectory, int nShowCmd);

        int CreateSFXFromZip(string strZipFileName);

        int CreateZipFromMultiFileArchive(string strInFile, string strOutFile);

        string GetArchiveComment(string strZipFileName);

        int SetArchiveComment(string strZipFileName, string strComment);

        int RemoveSFXStubFromZip(string strZipFileName);

        void GetLastError(out pzePolarZipErrorConstants pErrorCode, out string pDescription);

        bool Compress(object vtSource, out object pvtDest, bool fEndOfData);

        bool Uncompress(object vtSource, out object pvtDest, bool fEndOfData);

        bool CompressBuffer(int lSource, int lSrcLen, out int plDest, out int plDestLen, bool fEndOfData);

        bool UncompressBuffer(int lSource, int lSrcLen, out int plDest, out int plDestLen, bool fEndOfData);

        int CalculateCRC(object vtData, int lPreviousCRC);

        int CalculateBufferCRC(int pBuffer, int lBufferLength, int lPreviousCRC);

        string BrowseForFolder(int hWindowHandle, string strTitle);

        int TestArchive(string strZipFileName);

        void AboutBox();

        int Add();

        int Extract();

        int TimeStampArchive(string strZipFileName);

        int CreateMultiDiskArchiveFromZip(string strSourceFile, string strDestinationFile);

        int FixZipFile(string strZipName, bool bHarder);
    }
}
