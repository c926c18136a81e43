namespace POLARZIPLib {
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// Defines the compression methods that are supported by PolarZIP. These are those defined by the PKWare specifications. 
    /// 
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("7ED3826F-0C3C-417C-8B8F-0DDAE3ED4451")]
    public enum pcmCompressionMethod {
        
        /// <summary>
        /// No Compression
        /// </summary>
        pcmStored = 0,
        
        /// <summary>
        /// LZ77 Compression
        /// </summary>
        pcmlDeflated = 8,
    }
}
