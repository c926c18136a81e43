namespace POLARZIPLib {
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// When building a self-extracting executable with PolarZIP, some output disks may accidentally have leftover extraction 
    /// code from a previous build. When a new file is added, this will cause identification problems during extraction.  
    /// Use one of these constants to configure how the file should be handled.
    /// 
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("F77A6F60-9F39-4A99-837A-DCA17A89C4D5")]
    public enum pfbSfxExistingFileBehavior {
        
        /// <summary>
        /// Skip writing the file if it already exists, even if it's the correct file. This is the best strategy in most cases.
        /// </summary>
        pfbSfx_SKIP = 1,
        
        /// <summary>
        /// Overwrites any file that already exists. This is usually a bad idea. 
        /// </summary>
        pfbSfx_OVERWRITE = 2,
    }
}
