namespace POLARZIPLib {
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// Defines file attributes supported by PolarZIP.
    /// 
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("33F55C88-025F-4811-ACE1-94957E5B853F")]
    public enum pfaFileAttributes {
        
        /// <summary>
        /// No attribute specified.
        /// </summary>
        pfaNone = 0,
        
        /// <summary>
        /// The file has is ReadOnly.
        /// </summary>
        pfaReadOnly = 1,
        
        /// <summary>
        /// The file is Hidden.
        /// </summary>
        pfaHidden = 2,
        
        /// <summary>
        /// The file is a System file.
        /// </summary>
        pfaSystem = 4,
        
        /// <summary>
        /// The 'file' is a volume label.
        /// </summary>
        pfaVolume = 8,
        
        /// <summary>
        /// The 'file' is a container (folder).
        /// </summary>
        pfaFolder = 16,
        
        /// <summary>
        /// The 'file' has the Archive bit set.
        /// </summary>
        pfaArchive = 32,
        
        /// <summary>
        /// The 'file' is encrypted.
        /// </summary>
        pfaEncrypted = 64,
        
        /// <summary>
        /// The 'file' is Normal.
        /// </summary>
        pfaNormal = 128,
        
        /// <summary>
        /// The 'file' is temporary.
        /// </summary>
        pfaTemporary = 256,
        
        /// <summary>
        /// The 'file' is compressed.
        /// </summary>
        pfaCompressed = 2048,
    }
}
