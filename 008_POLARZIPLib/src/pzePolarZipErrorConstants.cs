namespace POLARZIPLib {
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// PolarZIP uses a single error code constant that may represent many different problems that can occur.  This enumeration 
    /// includes all of the error codes returned by PolarZIP, and also mirrors those that are returned by the wrapped Info-ZIP 
    /// utilities.  Errors that occur at a lower level will have a detail description that is shown in the Errors field. 
    /// 
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("0A0F308E-3029-4D79-90BD-B1AD36ECC644")]
    public enum pzePolarZipErrorConstants {
        
        /// <summary>
        /// no error
        /// </summary>
        pzeErrorNone = 0,
        
        /// <summary>
        /// unexpected end of zip file
        /// </summary>
        pzeUnexpectedEnd = 202,
        
        /// <summary>
        /// zip file format error
        /// </summary>
        pzeErrorGeneric = 203,
        
        /// <summary>
        /// out of memory
        /// </summary>
        pzeErrorNoMem = 204,
        
        /// <summary>
        /// severe zip file format error, write to stdout
        /// </summary>
        pzeErrorSevere = 205,
        
        /// <summary>
        /// entry too large to be processed (such as input files larger than 2GB when not using  Zip64)
        /// </summary>
        pzeErrorTooLarge = 206,
        
        /// <summary>
        /// bad or unknown .zip file comment
        /// </summary>
        pzeErrorInvalidComment = 207,
        
        /// <summary>
        /// zip entry test failed
        /// </summary>
        pzeErrorTestFailed = 208,
        
        /// <summary>
        /// failed to open a temp zipfile
        /// </summary>
        pzeErrorTempFile = 210,
        
        /// <summary>
        /// error in zipfile read or seek
        /// </summary>
        pzeErrorReadSeek = 211,
        
        /// <summary>
        /// nothing to do
        /// </summary>
        pzeErrorNothingToDo = 212,
        
        /// <summary>
        /// missing or empty zip file write
        /// </summary>
        pzeErrorMissingZip = 213,
        
        /// <summary>
        /// error writing to a file
        /// </summary>
        pzeErrorWriting = 214,
        
        /// <summary>
        /// can't create output file
        /// </summary>
        pzeErrorCreate = 215,
        
        /// <summary>
        /// bad command line parameters error
        /// </summary>
        pzeErrorBadParam = 216,
        
        /// <summary>
        /// file not found (open)
        /// </summary>
        pzeErrorOpen = 217,
        
        /// <summary>
        /// no zip file
        /// </summary>
        pzeErrorNoZip = 218,
        
        /// <summary>
        /// bad source directory
        /// </summary>
        pzeErrorSourceDir = 219,
        
        /// <summary>
        /// bad temp path error
        /// </summary>
        pzeErrorTempPath = 220,
        
        /// <summary>
        /// bad zip path error
        /// </summary>
        pzeErrorZipPath = 221,
        
        /// <summary>
        /// unknown
        /// </summary>
        pzeErrorUnknown = 222,
        
        /// <summary>
        /// zip file format error
        /// </summary>
        pzeErrorUnzipGeneric = 224,
        
        /// <summary>
        /// severe zip file format error write to stdout
        /// </summary>
        pzeErrorUnzipSevere = 225,
        
        /// <summary>
        /// out of memory error
        /// </summary>
        pzeErrorUnzipMem = 226,
        
        /// <summary>
        /// memory allocation failed
        /// </summary>
        pzeErrorUnzipAllocate = 227,
        
        /// <summary>
        /// Error decompressing
        /// </summary>
        pzeErrorUnzipMemDecom = 228,
        
        /// <summary>
        /// Out or memory
        /// </summary>
        pzeErrorMemMem = 229,
        
        /// <summary>
        /// Data corrupted
        /// </summary>
        pzeErrorZipNotFound = 231,
        
        /// <summary>
        /// Conflicting command line options
        /// </summary>
        pzeErrorInvalidOptions = 232,
        
        /// <summary>
        /// No match
        /// </summary>
        pzeErrorNoMatch = 233,
        
        /// <summary>
        /// Disk Full
        /// </summary>
        pzeErrorDiskFull = 234,
        
        /// <summary>
        /// End of archive or enough data
        /// </summary>
        pzeErrorEndOfArchive = 235,
        
        /// <summary>
        /// Compression method not supported
        /// </summary>
        pzeErrorUnsupported = 237,
        
        /// <summary>
        /// Bad or missing password
        /// </summary>
        pzeErrorBadPassword = 238,
        
        /// <summary>
        /// Cannot find zip
        /// </summary>
        pzeErrorUnzipNoZip = 239,
        
        /// <summary>
        /// Cannot open unzip dir
        /// </summary>
        pzeErrorNoExtractDir = 240,
        
        /// <summary>
        /// Cannot open span file
        /// </summary>
        pzeErrorReadSpan = 241,
        
        /// <summary>
        /// Out of memory while doing multi disk
        /// </summary>
        pzeErrorReadSpanMem = 242,
        
        /// <summary>
        /// Multi disk problems
        /// </summary>
        pzeErrorReadSpanUnknown = 243,
        
        /// <summary>
        /// can't find spanning dll
        /// </summary>
        pzeErrorNoSpanDll = 244,
        
        /// <summary>
        /// Problem removing sfx stub
        /// </summary>
        pzeErrorRemoveSfxStub = 245,
        
        /// <summary>
        /// Problem creating an sfx file.
        /// </summary>
        pzeErrorCreateSfx = 246,
        
        /// <summary>
        /// Problem browsing for file
        /// </summary>
        pzeErrorBrowseForFile = 247,
        
        /// <summary>
        /// No files to span
        /// </summary>
        pzeErrorSpanNoFiles = 248,
        
        /// <summary>
        /// More than 99 files to span.
        /// </summary>
        pzeErrorSpanTooManyFiles = 249,
        
        /// <summary>
        /// Creating an output span file error.
        /// </summary>
        pzeErrorSpanCreatingOutput = 250,
        
        /// <summary>
        /// Error reading an input zip file.
        /// </summary>
        pzeErrorSpanReading = 251,
    }
}
