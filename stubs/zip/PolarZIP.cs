// Stand-in for the PolarZIP ActiveX control, which can't be had here (and Mono hosts no ActiveX).
// A small working zip engine behind the control's interface IPolarZIP (008_POLARZIPLib): the
// host AxPolarZIP (001_AxPOLARZIPLib) creates it where AxHost can't create the control. Add and
// Extract do the real work with System.IO.Compression, with the properties DapZip sets, and raise
// the control's events to the sinks advised on its connection point; the members nobody here
// calls throw NotSupportedException.
namespace PolarZipEngine
{
    using System;
    using System.Collections.Generic;
    using System.IO;
    using System.IO.Compression;
    using System.Linq;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;
    using System.Text.RegularExpressions;
    using POLARZIPLib;

    public class PolarZIP : IPolarZIP, IConnectionPointContainer, IConnectionPoint
    {
        private readonly Dictionary<int, _IPolarZIPEvents> sinks = new Dictionary<int, _IPolarZIPEvents>();
        private int lastCookie;
        private pzePolarZipErrorConstants lastError;
        private string lastErrorText = "";

        public bool Enabled { get; set; } = true;
        public string ZipFileName { get; set; } = "";
        public string SourceDirectory { get; set; } = "";
        public string TemporaryPath { get; set; } = "";
        public string ExtractDirectory { get; set; } = "";
        /// <summary>A file spec relative to SourceDirectory ("\*.*", "sub\*.txt"); for Extract a pattern on the stored names.</summary>
        public string FilesToProcess { get; set; } = "";
        public bool StorePaths { get; set; }
        public bool RecurseSubDirectories { get; set; }

        /// <summary>
        /// Zips the files FilesToProcess names under SourceDirectory into ZipFileName (added to it,
        /// replacing entries of the same name, when it exists), stored with their paths relative to
        /// SourceDirectory when StorePaths is set. The archive is built in TemporaryPath (default:
        /// the zip's folder) and copied over ZipFileName at the end. Returns 0 or the error code.
        /// </summary>
        public int Add()
        {
            Started();
            string temp = null;
            try
            {
                string zipFile = Local(ZipFileName), source = Local(SourceDirectory);
                if (!Directory.Exists(source)) return Fail(pzePolarZipErrorConstants.pzeErrorSourceDir, "Source directory not found: " + SourceDirectory);
                source = Path.GetFullPath(source);
                string tempDir = TemporaryPath != "" ? Local(TemporaryPath) : Path.GetDirectoryName(Path.GetFullPath(zipFile));
                if (!Directory.Exists(tempDir)) return Fail(pzePolarZipErrorConstants.pzeErrorTempPath, "Temporary path not found: " + tempDir);
                string spec = FilesToProcess.Replace('\\', '/').TrimStart('/');
                string folder = Path.Combine(source, Path.GetDirectoryName(spec) ?? "");
                string[] files = Directory.Exists(folder) ? Directory.GetFiles(folder, AllFiles(Path.GetFileName(spec)), RecurseSubDirectories ? SearchOption.AllDirectories : SearchOption.TopDirectoryOnly) : new string[0];
                if (files.Length == 0) return Fail(pzePolarZipErrorConstants.pzeErrorNothingToDo, "Nothing to do: no file matches " + FilesToProcess);
                temp = Path.Combine(tempDir, Path.GetRandomFileName());
                if (File.Exists(zipFile)) File.Copy(zipFile, temp);
                var added = new Dictionary<string, int>();
                using (var zip = new ZipArchive(File.Open(temp, FileMode.OpenOrCreate), ZipArchiveMode.Update))
                {
                    foreach (string file in files)
                    {
                        string name = StorePaths ? file.Substring(source.Length).Replace('\\', '/').TrimStart('/') : Path.GetFileName(file);
                        string comment = "";
                        var attributes = (pfaFileAttributes)File.GetAttributes(file);
                        DateTime modified = File.GetLastWriteTime(file);
                        var method = pcmCompressionMethod.pcmlDeflated;
                        bool encrypted = false;
                        foreach (var sink in Sinks) sink.FileStartedCompressing(ref name, ref comment, file, (int)new FileInfo(file).Length, ref attributes, ref modified, ref method, ref encrypted);
                        zip.GetEntry(name)?.Delete();
                        var entry = zip.CreateEntry(name, method == pcmCompressionMethod.pcmStored ? System.IO.Compression.CompressionLevel.NoCompression : System.IO.Compression.CompressionLevel.Optimal);
                        entry.LastWriteTime = modified;
                        using (var from = File.OpenRead(file))
                        using (var to = entry.Open())
                            added[name] = Copy(from, to);
                    }
                }
                using (var zip = ZipFile.OpenRead(temp))
                    foreach (var entry in zip.Entries.Where(e => added.ContainsKey(e.FullName)))
                        foreach (var sink in Sinks) sink.FileCompressed(entry.FullName, (int)entry.Length, (int)entry.CompressedLength, added[entry.FullName]);
                File.Copy(temp, zipFile, true);
                return (int)pzePolarZipErrorConstants.pzeErrorNone;
            }
            catch (Exception e)
            {
                return Fail(pzePolarZipErrorConstants.pzeErrorWriting, e.Message);
            }
            finally
            {
                if (temp != null) File.Delete(temp);
                Ended();
            }
        }

        /// <summary>
        /// Extracts the entries of ZipFileName whose stored names match FilesToProcess ("*.*" or
        /// empty: all) into ExtractDirectory with their stored paths, overwriting files there.
        /// Entries that would land outside ExtractDirectory are skipped. Returns 0 or the error code.
        /// </summary>
        public int Extract()
        {
            Started();
            try
            {
                string zipFile = Local(ZipFileName);
                if (!File.Exists(zipFile)) return Fail(pzePolarZipErrorConstants.pzeErrorUnzipNoZip, "Cannot find zip file: " + ZipFileName);
                string root = Path.GetFullPath(Directory.CreateDirectory(Local(ExtractDirectory)).FullName).TrimEnd(Path.DirectorySeparatorChar) + Path.DirectorySeparatorChar;
                var pattern = new Regex("^" + Regex.Escape(AllFiles(FilesToProcess)).Replace(@"\*", ".*").Replace(@"\?", ".") + "$", RegexOptions.IgnoreCase);
                using (var zip = ZipFile.OpenRead(zipFile))
                {
                    foreach (var entry in zip.Entries.Where(e => e.Name != "" && pattern.IsMatch(e.FullName)))
                    {
                        string target = Path.GetFullPath(Path.Combine(root, entry.FullName));
                        if (!target.StartsWith(root)) continue;
                        Directory.CreateDirectory(Path.GetDirectoryName(target));
                        int crc;
                        using (var from = entry.Open())
                        using (var to = File.Create(target))
                            crc = Copy(from, to);
                        File.SetLastWriteTime(target, entry.LastWriteTime.DateTime);
                        foreach (var sink in Sinks) sink.FileDecompressed(entry.FullName, (int)entry.Length, (int)entry.CompressedLength, crc);
                    }
                }
                return (int)pzePolarZipErrorConstants.pzeErrorNone;
            }
            catch (Exception e)
            {
                return Fail(pzePolarZipErrorConstants.pzeErrorUnzipGeneric, e.Message);
            }
            finally
            {
                Ended();
            }
        }

        public void GetLastError(out pzePolarZipErrorConstants pErrorCode, out string pDescription)
        {
            pErrorCode = lastError;
            pDescription = lastErrorText;
        }

        private IEnumerable<_IPolarZIPEvents> Sinks => sinks.Values.ToList();

        private void Started()
        {
            lastError = pzePolarZipErrorConstants.pzeErrorNone;
            lastErrorText = "";
            foreach (var sink in Sinks) sink.ProcessStarted();
        }

        private void Ended()
        {
            foreach (var sink in Sinks) sink.ProcessEnded();
        }

        private int Fail(pzePolarZipErrorConstants code, string text)
        {
            lastError = code;
            lastErrorText = text;
            foreach (var sink in Sinks) sink.OnError((int)code, text);
            return (int)code;
        }

        /// <summary>The callers' paths are Windows paths: "\" separates folders here too.</summary>
        private static string Local(string path) => path.Replace('\\', Path.DirectorySeparatorChar);

        /// <summary>"*.*" means every file, as on Windows (also names without a dot).</summary>
        private static string AllFiles(string pattern) => pattern == "" || pattern == "*.*" ? "*" : pattern;

        private static readonly uint[] CrcTable = Enumerable.Range(0, 256).Select(n =>
        {
            uint c = (uint)n;
            for (int k = 0; k < 8; k++) c = (c & 1) != 0 ? 0xEDB88320u ^ (c >> 1) : c >> 1;
            return c;
        }).ToArray();

        /// <summary>Copies the stream and returns the CRC-32 of what it copied.</summary>
        private static int Copy(Stream from, Stream to)
        {
            uint crc = 0xFFFFFFFFu;
            var buffer = new byte[81920];
            int n;
            while ((n = from.Read(buffer, 0, buffer.Length)) > 0)
            {
                to.Write(buffer, 0, n);
                for (int i = 0; i < n; i++) crc = CrcTable[(crc ^ buffer[i]) & 0xFF] ^ (crc >> 8);
            }
            return unchecked((int)~crc);
        }

        // The control's one connection point, for _IPolarZIPEvents sinks.
        public void FindConnectionPoint(ref Guid riid, out IConnectionPoint ppCP)
        {
            if (riid != typeof(_IPolarZIPEvents).GUID) throw new COMException("No such connection point", unchecked((int)0x80040200));
            ppCP = this;
        }

        public void EnumConnectionPoints(out IEnumConnectionPoints ppEnum) => throw No();
        public void GetConnectionInterface(out Guid pIID) => pIID = typeof(_IPolarZIPEvents).GUID;
        public void GetConnectionPointContainer(out IConnectionPointContainer ppCPC) => ppCPC = this;
        /// <summary>
        /// The sink is cast straight to _IPolarZIPEvents, so a sink lacking that interface throws
        /// InvalidCastException here. The COM IConnectionPoint contract instead has Advise fail
        /// with CONNECT_E_CANNOTCONNECT.
        /// </summary>
        public void Advise(object pUnkSink, out int pdwCookie) => sinks.Add(pdwCookie = ++lastCookie, (_IPolarZIPEvents)pUnkSink);
        /// <summary>
        /// A cookie that isn't held is ignored here, because Dictionary.Remove just returns false.
        /// The COM IConnectionPoint contract has Unadvise report CONNECT_E_NOCONNECTION for such a
        /// cookie.
        /// </summary>
        public void Unadvise(int dwCookie) => sinks.Remove(dwCookie);
        public void EnumConnections(out IEnumConnections ppEnum) => throw No();

        private static Exception No([CallerMemberName] string member = "") => new NotSupportedException(member + " is not supported by the zip stand-in");

        // Not used by the programs here.
        public int CompressionLevel { get => throw No(); set => throw No(); }
        public bool ConvertCRLFtoLF { get => throw No(); set => throw No(); }
        public bool ConvertLFtoCRLF { get => throw No(); set => throw No(); }
        public bool ConvertSpacesToUnderscores { get => throw No(); set => throw No(); }
        public bool UsePassword { get => throw No(); set => throw No(); }
        public bool Overwrite { get => throw No(); set => throw No(); }
        public bool IncludeDirectoryEntries { get => throw No(); set => throw No(); }
        public bool IncludeHiddenFiles { get => throw No(); set => throw No(); }
        public bool IncludeVolumeLabel { get => throw No(); set => throw No(); }
        public string Password { get => throw No(); set => throw No(); }
        public bool MultiDiskCreate { get => throw No(); set => throw No(); }
        public bool MultiDiskUseDefaultDialogs { get => throw No(); set => throw No(); }
        public bool MultiDiskEraseDisks { get => throw No(); set => throw No(); }
        public int MultiDiskFreeOnFirstDisk { get => throw No(); set => throw No(); }
        public int MultiDiskMaxVolumeSize { get => throw No(); set => throw No(); }
        public int MultiDiskMinimumFreeOnDisk { get => throw No(); set => throw No(); }
        public string MultiDiskDialogCaption { get => throw No(); set => throw No(); }
        public string NoCompressSuffixes { get => throw No(); set => throw No(); }
        public string PolarZipSpanDllDirectory { get => throw No(); set => throw No(); }
        public System.DateTime SkipFilesAfterDate { get => throw No(); set => throw No(); }
        public System.DateTime SkipFilesBeforeDate { get => throw No(); set => throw No(); }
        public string SfxFileName { get => throw No(); set => throw No(); }
        public string SfxReadmeFile { get => throw No(); set => throw No(); }
        public string SfxDefaultUnzipToFolder { get => throw No(); set => throw No(); }
        public pfbSfxExistingFileBehavior SfxExistingFileBehavior { get => throw No(); set => throw No(); }
        public bool SfxShowDialogs { get => throw No(); set => throw No(); }
        public bool RestoreVolumeLabel { get => throw No(); set => throw No(); }
        public bool AllowErrorReporting { get => throw No(); set => throw No(); }
        public int MemoryCompressionLevel { get => throw No(); set => throw No(); }
        public bool SkipIfOlder { get => throw No(); set => throw No(); }
        public bool SkipIfNotExisting { get => throw No(); set => throw No(); }
        public int SkipFilesLargerThan { get => throw No(); set => throw No(); }
        public int SkipFilesSmallerThan { get => throw No(); set => throw No(); }
        public pfaFileAttributes RequiredFileAttributes { get => throw No(); set => throw No(); }
        public pfaFileAttributes ExcludedFileAttributes { get => throw No(); set => throw No(); }
        public bool SkipIfExisting { get => throw No(); set => throw No(); }
        public string FilesToExclude { get => throw No(); set => throw No(); }
        public void AddFilesToProcess(string sFiles) => throw No();
        public void AddFilesToExclude(string sFiles) => throw No();
        public int List() => throw No();
        public int Move() => throw No();
        public int Delete() => throw No();
        public bool CompressToFile(string sFilename, string sInternalName, object vtSource) => throw No();
        public bool UncompressFile(string sFilename, string sInternalName, out object vtDest) => throw No();
        public bool CompressBufferToFile(string sFilename, string sInternalName, int lBuffer, int lLength) => throw No();
        public bool UncompressFileToBuffer(string sFilename, string sInternalName, out int lBuffer, out int lLength) => throw No();
        public bool SetSfxExecuteAfter(string sVerb, string sFile, string sParameters, string sDirectory, int nShowCmd) => throw No();
        public int CreateSFXFromZip(string strZipFileName) => throw No();
        public int CreateZipFromMultiFileArchive(string strInFile, string strOutFile) => throw No();
        public string GetArchiveComment(string strZipFileName) => throw No();
        public int SetArchiveComment(string strZipFileName, string strComment) => throw No();
        public int RemoveSFXStubFromZip(string strZipFileName) => throw No();
        public bool Compress(object vtSource, out object pvtDest, bool fEndOfData) => throw No();
        public bool Uncompress(object vtSource, out object pvtDest, bool fEndOfData) => throw No();
        public bool CompressBuffer(int lSource, int lSrcLen, out int plDest, out int plDestLen, bool fEndOfData) => throw No();
        public bool UncompressBuffer(int lSource, int lSrcLen, out int plDest, out int plDestLen, bool fEndOfData) => throw No();
        public int CalculateCRC(object vtData, int lPreviousCRC) => throw No();
        public int CalculateBufferCRC(int pBuffer, int lBufferLength, int lPreviousCRC) => throw No();
        public string BrowseForFolder(int hWindowHandle, string strTitle) => throw No();
        public int TestArchive(string strZipFileName) => throw No();
        public void AboutBox() => throw No();
        public int TimeStampArchive(string strZipFileName) => throw No();
        public int CreateMultiDiskArchiveFromZip(string strSourceFile, string strDestinationFile) => throw No();
        public int FixZipFile(string strZipName, bool bHarder) => throw No();
    }
}
