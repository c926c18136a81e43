/*
 * Wraps a zip-processing ActiveX control in a Windows Forms AxHost, so callers can set archive
 * options, run archive and buffer operations, and receive progress events as ordinary .NET
 * members. Every property and method forwards to the IPolarZIP interface held in ocx, and throws
 * InvalidActiveXStateException while that reference is null. Nothing works until AxHost has
 * created the control, or until CreateHandle has fallen back to the managed engine. Events run the
 * other way: CreateSink advises a multicaster on the control's _IPolarZIPEvents connection point,
 * and DetachSink undoes whichever advise path CreateSink took. The internal Raise methods at the
 * end fire the public events to subscribers.
 */
using System;
using System.ComponentModel;
using System.Runtime.InteropServices;
using System.Windows.Forms;

namespace AxPOLARZIPLib{

	/// <summary>
	/// Makes the host visible to the designer. The Clsid attribute carries the same class ID string
	/// that the constructor passes to AxHost, and the DefaultEvent attribute names ProcessStarted
	/// as the event a designer double-click wires up.
	/// </summary>
	[System.ComponentModel.DesignTimeVisibleAttribute(true)]
	[System.Windows.Forms.AxHost.ClsidAttribute("{9a00b901-d104-11d4-b8f7-080030001d26}")]
	[System.ComponentModel.DefaultEvent("ProcessStarted")]
	public class AxPolarZIP : System.Windows.Forms.AxHost
	{
		/// <summary>
		/// Interface to the running control, or to the managed engine on the fallback path. It
		/// stays null until AttachInterfaces or CreateHandle assigns it. Every wrapper member below
		/// checks it first, so touching a property before the handle exists raises
		/// InvalidActiveXStateException rather than a NullReferenceException.
		/// </summary>
		private POLARZIPLib.IPolarZIP ocx;
		
		/// <summary>
		/// Sink object advised on the control's event connection point. CreateSink builds a new one
		/// on each call and passes this host to its constructor.
		/// </summary>
		private AxPolarZIPEventMulticaster eventMulticaster;
		/// <summary>
		/// Connection used on the COM path only. It stays null when CreateSink takes the engine
		/// path, which uses engineEvents and engineCookie instead.
		/// </summary>
		private System.Windows.Forms.AxHost.ConnectionPointCookie cookie;

		/// <summary>
		/// Where AxHost can't create the ActiveX control (Mono has no ActiveX hosting), this
		/// managed engine class stands in for it. Its events reach the multicaster through the
		/// engine's own connection point and this cookie.
		/// </summary>
		private const string EngineTypeName = "PolarZipEngine.PolarZIP, PolarZipEngine";
		/// <summary>
		/// Set only on the engine path. DetachSink tests this field for null to decide which of the
		/// two connections to tear down, so it must remain null whenever the COM path was used.
		/// </summary>
		private System.Runtime.InteropServices.ComTypes.IConnectionPoint engineEvents;
		/// <summary>
		/// Token returned by Advise on the engine's connection point. Unadvise needs this exact
		/// value to remove the multicaster again.
		/// </summary>
		private int engineCookie;

		/// <summary>
		/// AxHost uses the class ID passed to the base constructor to create the control when the
		/// handle is made. The about-box delegate routes AxHost's about-box request to AboutBox
		/// below, which in turn needs ocx to be set.
		/// </summary>
		public AxPolarZIP() : base("9a00b901-d104-11d4-b8f7-080030001d26") 
		{
			SetAboutBoxDelegate(new AboutBoxDelegate(AboutBox));
		}

		/// <summary>
		/// -514 is the standard COM dispatch ID for the Enabled property. Unlike the custom
		/// properties below, this override works even before the control exists.
		/// </summary>
		[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
		[DispId(-514)]
		[Browsable(true)]
		public override bool Enabled {
			// Reads the control's own flag only when the control exists and AxHost reports its
			// property state as valid. Otherwise it returns the Control-level value, which the
			// setter keeps in step.
			get {
				if ((ocx != null) && base.PropsValid()) {
					return ocx.Enabled;
				}
				else {
					return base.Enabled;
				}
			}
			// Sets the base value first, so the Windows Forms state changes even with no control
			// yet. The control receives the value only if ocx is already set. A value given before
			// creation is not pushed to the control later by this code.
			set {
				base.Enabled = value;
				if (ocx != null) {
					ocx.Enabled = value;
				}
			}
		}
		
		/// <summary>
		/// Every custom property from here on follows one pattern. When ocx is null, both get and
		/// set throw InvalidActiveXStateException naming the property and the access kind.
		/// Otherwise the value passes straight to or from the control, with no checking, caching or
		/// conversion here. The Hidden serialization setting keeps the designer from writing these
		/// values into generated form code, so they have to be set at run time once the control
		/// exists.
		/// </summary>
		[DispId(1010)]
		[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
		public virtual string ExtractDirectory {
			get {
				if ((this.ocx == null)) {
					// The exception records the member name and whether a get or a set failed,
					// which tells the caller which access came too early.
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("ExtractDirectory", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet));
				}
				// Directory strings go to the control verbatim; null or empty values are not
				// filtered here.
				return this.ocx.ExtractDirectory;
			}
			set {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("ExtractDirectory", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet));
				}
				this.ocx.ExtractDirectory = value;
			}
		}
		
		[DispId(1007)]
		[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
		public virtual int CompressionLevel {
			get {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("CompressionLevel", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet));
				}
				return this.ocx.CompressionLevel;
			}
			set {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("CompressionLevel", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet));
				}
				this.ocx.CompressionLevel = value;
			}
		}
		
		[DispId(1027)]
		[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
		public virtual bool ConvertCRLFtoLF {
			get {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("ConvertCRLFtoLF", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet));
				}
				return this.ocx.ConvertCRLFtoLF;
			}
			set {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("ConvertCRLFtoLF", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet));
				}
				this.ocx.ConvertCRLFtoLF = value;
			}
		}

		[DispId(1026)]
		[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
		public virtual bool ConvertLFtoCRLF {
			get {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("ConvertLFtoCRLF", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet));
				}
				return this.ocx.ConvertLFtoCRLF;
			}
			set {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("ConvertLFtoCRLF", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet));
				}
				this.ocx.ConvertLFtoCRLF = value;
			}
		}
		
		[DispId(1030)]
		[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
		public virtual bool ConvertSpacesToUnderscores {
			get {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("ConvertSpacesToUnderscores", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet));
				}
				return this.ocx.ConvertSpacesToUnderscores;
			}
			set {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("ConvertSpacesToUnderscores", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet));
				}
				this.ocx.ConvertSpacesToUnderscores = value;
			}
		}
		
		[DispId(1014)]
		[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
		public virtual string SourceDirectory {
			get {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("SourceDirectory", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet));
				}
				return this.ocx.SourceDirectory;
			}
			set {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("SourceDirectory", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet));
				}
				this.ocx.SourceDirectory = value;
			}
		}
		
		[DispId(1005)]
		[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
		public virtual bool StorePaths {
			get {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("StorePaths", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet));
				}
				return this.ocx.StorePaths;
			}
			set {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("StorePaths", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet));
				}
				this.ocx.StorePaths = value;
			}
		}
		
		[DispId(1016)]
		[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
		public virtual string ZipFileName {
			get {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("ZipFileName", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet));
				}
				return this.ocx.ZipFileName;
			}
			set {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("ZipFileName", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet));
				}
				this.ocx.ZipFileName = value;
			}
		}
		
		[DispId(1006)]
		[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
		public virtual bool UsePassword {
			get {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("UsePassword", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet));
				}
				return this.ocx.UsePassword;
			}
			set {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("UsePassword", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet));
				}
				this.ocx.UsePassword = value;
			}
		}
		
		[DispId(1015)]
		[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
		public virtual string TemporaryPath {
			get {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("TemporaryPath", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet));
				}
				return this.ocx.TemporaryPath;
			}
			set {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("TemporaryPath", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet));
				}
				this.ocx.TemporaryPath = value;
			}
		}
		
		[DispId(1000)]
		[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
		public virtual bool Overwrite {
			get {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("Overwrite", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet));
				}
				return this.ocx.Overwrite;
			}
			set {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("Overwrite", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet));
				}
				this.ocx.Overwrite = value;
			}
		}
		
		[DispId(1001)]
		[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
		public virtual bool IncludeDirectoryEntries {
			get {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("IncludeDirectoryEntries", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet));
				}
				return this.ocx.IncludeDirectoryEntries;
			}
			set {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("IncludeDirectoryEntries", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet));
				}
				this.ocx.IncludeDirectoryEntries = value;
			}
		}
		
		[DispId(1002)]
		[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
		public virtual bool IncludeHiddenFiles {
			get {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("IncludeHiddenFiles", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet));
				}
				return this.ocx.IncludeHiddenFiles;
			}
			set {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("IncludeHiddenFiles", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet));
				}
				this.ocx.IncludeHiddenFiles = value;
			}
		}
		
		[DispId(1003)]
		[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
		public virtual bool IncludeVolumeLabel {
			get {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("IncludeVolumeLabel", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet));
				}
				return this.ocx.IncludeVolumeLabel;
			}
			set {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("IncludeVolumeLabel", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet));
				}
				this.ocx.IncludeVolumeLabel = value;
			}
		}
		
		[DispId(1013)]
		[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
		public virtual string Password {
			get {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("Password", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet));
				}
				return this.ocx.Password;
			}
			set {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("Password", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet));
				}
				this.ocx.Password = value;
			}
		}
		
		[DispId(1018)]
		[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
		public virtual bool MultiDiskCreate {
			get {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("MultiDiskCreate", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet));
				}
				return this.ocx.MultiDiskCreate;
			}
			set {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("MultiDiskCreate", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet));
				}
				this.ocx.MultiDiskCreate = value;
			}
		}
		
		[DispId(1019)]
		[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
		public virtual bool MultiDiskUseDefaultDialogs {
			get {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("MultiDiskUseDefaultDialogs", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet));
				}
				return this.ocx.MultiDiskUseDefaultDialogs;
			}
			set {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("MultiDiskUseDefaultDialogs", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet));
				}
				this.ocx.MultiDiskUseDefaultDialogs = value;
			}
		}
		
		[DispId(1031)]
		[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
		public virtual bool MultiDiskEraseDisks {
			get {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("MultiDiskEraseDisks", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet));
				}
				return this.ocx.MultiDiskEraseDisks;
			}
			set {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("MultiDiskEraseDisks", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet));
				}
				this.ocx.MultiDiskEraseDisks = value;
			}
		}
		
		[DispId(1022)]
		[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
		public virtual int MultiDiskFreeOnFirstDisk {
			get {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("MultiDiskFreeOnFirstDisk", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet));
				}
				return this.ocx.MultiDiskFreeOnFirstDisk;
			}
			set {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("MultiDiskFreeOnFirstDisk", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet));
				}
				this.ocx.MultiDiskFreeOnFirstDisk = value;
			}
		}
		
		[DispId(1021)]
		[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
		public virtual int MultiDiskMaxVolumeSize {
			get {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("MultiDiskMaxVolumeSize", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet));
				}
				return this.ocx.MultiDiskMaxVolumeSize;
			}
			set {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("MultiDiskMaxVolumeSize", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet));
				}
				this.ocx.MultiDiskMaxVolumeSize = value;
			}
		}
		
		[DispId(1023)]
		[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
		public virtual int MultiDiskMinimumFreeOnDisk {
			get {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("MultiDiskMinimumFreeOnDisk", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet));
				}
				return this.ocx.MultiDiskMinimumFreeOnDisk;
			}
			set {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("MultiDiskMinimumFreeOnDisk", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet));
				}
				this.ocx.MultiDiskMinimumFreeOnDisk = value;
			}
		}
		
		[DispId(1020)]
		[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
		public virtual string MultiDiskDialogCaption {
			get {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("MultiDiskDialogCaption", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet));
				}
				return this.ocx.MultiDiskDialogCaption;
			}
			set {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("MultiDiskDialogCaption", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet));
				}
				this.ocx.MultiDiskDialogCaption = value;
			}
		}
		
		[DispId(1004)]
		[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
		public virtual bool RecurseSubDirectories {
			get {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("RecurseSubDirectories", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet));
				}
				return this.ocx.RecurseSubDirectories;
			}
			set {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("RecurseSubDirectories", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet));
				}
				this.ocx.RecurseSubDirectories = value;
			}
		}
		
		[DispId(1012)]
		[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
		public virtual string NoCompressSuffixes {
			get {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("NoCompressSuffixes", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet));
				}
				return this.ocx.NoCompressSuffixes;
			}
			set {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("NoCompressSuffixes", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet));
				}
				this.ocx.NoCompressSuffixes = value;
			}
		}
		
		[DispId(1024)]
		[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
		public virtual string PolarZipSpanDllDirectory {
			get {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("PolarZipSpanDllDirectory", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet));
				}
				return this.ocx.PolarZipSpanDllDirectory;
			}
			set {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("PolarZipSpanDllDirectory", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet));
				}
				this.ocx.PolarZipSpanDllDirectory = value;
			}
		}
		
		[DispId(1029)]
		[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
		public virtual System.DateTime SkipFilesAfterDate {
			get {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("SkipFilesAfterDate", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet));
				}
				return this.ocx.SkipFilesAfterDate;
			}
			set {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("SkipFilesAfterDate", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet));
				}
				this.ocx.SkipFilesAfterDate = value;
			}
		}
		
		[DispId(1028)]
		[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
		public virtual System.DateTime SkipFilesBeforeDate {
			get {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("SkipFilesBeforeDate", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet));
				}
				return this.ocx.SkipFilesBeforeDate;
			}
			set {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("SkipFilesBeforeDate", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet));
				}
				this.ocx.SkipFilesBeforeDate = value;
			}
		}
		
		[DispId(1100)]
		[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
		public virtual string SfxFileName {
			get {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("SfxFileName", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet));
				}
				return this.ocx.SfxFileName;
			}
			set {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("SfxFileName", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet));
				}
				this.ocx.SfxFileName = value;
			}
		}
		
		[DispId(1101)]
		[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
		public virtual string SfxReadmeFile {
			get {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("SfxReadmeFile", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet));
				}
				return this.ocx.SfxReadmeFile;
			}
			set {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("SfxReadmeFile", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet));
				}
				this.ocx.SfxReadmeFile = value;
			}
		}
		
		[DispId(1103)]
		[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
		public virtual string SfxDefaultUnzipToFolder {
			get {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("SfxDefaultUnzipToFolder", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet));
				}
				return this.ocx.SfxDefaultUnzipToFolder;
			}
			set {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("SfxDefaultUnzipToFolder", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet));
				}
				this.ocx.SfxDefaultUnzipToFolder = value;
			}
		}
		
		[DispId(1104)]
		[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
		public virtual POLARZIPLib.pfbSfxExistingFileBehavior SfxExistingFileBehavior {
			get {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("SfxExistingFileBehavior", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet));
				}
				return this.ocx.SfxExistingFileBehavior;
			}
			set {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("SfxExistingFileBehavior", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet));
				}
				this.ocx.SfxExistingFileBehavior = value;
			}
		}
		
		[DispId(1105)]
		[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
		public virtual bool SfxShowDialogs {
			get {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("SfxShowDialogs", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet));
				}
				return this.ocx.SfxShowDialogs;
			}
			set {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("SfxShowDialogs", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet));
				}
				this.ocx.SfxShowDialogs = value;
			}
		}
		
		[DispId(1032)]
		[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
		public virtual bool RestoreVolumeLabel {
			get {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("RestoreVolumeLabel", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet));
				}
				return this.ocx.RestoreVolumeLabel;
			}
			set {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("RestoreVolumeLabel", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet));
				}
				this.ocx.RestoreVolumeLabel = value;
			}
		}
		
		[DispId(1)]
		[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
		public virtual bool AllowErrorReporting {
			get {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("AllowErrorReporting", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet));
				}
				return this.ocx.AllowErrorReporting;
			}
			set {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("AllowErrorReporting", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet));
				}
				this.ocx.AllowErrorReporting = value;
			}
		}
		
		[DispId(1106)]
		[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
		public virtual int MemoryCompressionLevel {
			get {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("MemoryCompressionLevel", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet));
				}
				return this.ocx.MemoryCompressionLevel;
			}
			set {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("MemoryCompressionLevel", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet));
				}
				this.ocx.MemoryCompressionLevel = value;
			}
		}
		
		[DispId(1107)]
		[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
		public virtual bool SkipIfOlder {
			get {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("SkipIfOlder", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet));
				}
				return this.ocx.SkipIfOlder;
			}
			set {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("SkipIfOlder", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet));
				}
				this.ocx.SkipIfOlder = value;
			}
		}
		
		[DispId(1108)]
		[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
		public virtual bool SkipIfNotExisting {
			get {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("SkipIfNotExisting", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet));
				}
				return this.ocx.SkipIfNotExisting;
			}
			set {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("SkipIfNotExisting", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet));
				}
				this.ocx.SkipIfNotExisting = value;
			}
		}
		
		[DispId(1110)]
		[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
		public virtual int SkipFilesLargerThan {
			get {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("SkipFilesLargerThan", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet));
				}
				return this.ocx.SkipFilesLargerThan;
			}
			set {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("SkipFilesLargerThan", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet));
				}
				this.ocx.SkipFilesLargerThan = value;
			}
		}
		
		[DispId(1111)]
		[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
		public virtual int SkipFilesSmallerThan {
			get {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("SkipFilesSmallerThan", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet));
				}
				return this.ocx.SkipFilesSmallerThan;
			}
			set {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("SkipFilesSmallerThan", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet));
				}
				this.ocx.SkipFilesSmallerThan = value;
			}
		}
		
		[DispId(1112)]
		[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
		public virtual POLARZIPLib.pfaFileAttributes RequiredFileAttributes {
			get {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("RequiredFileAttributes", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet));
				}
				return this.ocx.RequiredFileAttributes;
			}
			set {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("RequiredFileAttributes", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet));
				}
				this.ocx.RequiredFileAttributes = value;
			}
		}
		
		[DispId(1113)]
		[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
		public virtual POLARZIPLib.pfaFileAttributes ExcludedFileAttributes {
			get {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("ExcludedFileAttributes", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet));
				}
				return this.ocx.ExcludedFileAttributes;
			}
			set {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("ExcludedFileAttributes", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet));
				}
				this.ocx.ExcludedFileAttributes = value;
			}
		}
		
		[DispId(1114)]
		[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
		public virtual bool SkipIfExisting {
			get {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("SkipIfExisting", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet));
				}
				return this.ocx.SkipIfExisting;
			}
			set {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("SkipIfExisting", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet));
				}
				this.ocx.SkipIfExisting = value;
			}
		}
		
		[DispId(1115)]
		[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
		public virtual string FilesToProcess {
			get {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("FilesToProcess", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet));
				}
				return this.ocx.FilesToProcess;
			}
			set {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("FilesToProcess", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet));
				}
				this.ocx.FilesToProcess = value;
			}
		}
		
		[DispId(1116)]
		[DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
		public virtual string FilesToExclude {
			get {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("FilesToExclude", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet));
				}
				return this.ocx.FilesToExclude;
			}
			set {
				if ((this.ocx == null)) {
					throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("FilesToExclude", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet));
				}
				this.ocx.FilesToExclude = value;
			}
		}
		
		/// <summary>
		/// These events are fired only from the internal Raise methods at the end of the class.
		/// Each Raise method checks for subscribers first, so an event nobody handles is skipped.
		/// </summary>
		public event System.EventHandler ProcessStarted;
		
		public event System.EventHandler ProcessEnded;
		
		public event _IPolarZIPEvents_ProcessMessagesEventHandler ProcessMessages;
		
		public event _IPolarZIPEvents_OnErrorEventHandler OnError;
		
		public event System.EventHandler MultiDiskProcessStarted;
		
		public event System.EventHandler MultiDiskProcessEnded;
		
		public event _IPolarZIPEvents_OnMultiDiskMessageEventHandler OnMultiDiskMessage;
		
		public event _IPolarZIPEvents_MultiDiskActionEventHandler MultiDiskAction;
		
		public event _IPolarZIPEvents_FileInfoEventHandler FileInfo;
		
		public event _IPolarZIPEvents_FileStatusEventHandler FileStatus;
		
		public event _IPolarZIPEvents_FileCompressedEventHandler FileCompressed;
		
		public event _IPolarZIPEvents_FileDecompressedEventHandler FileDecompressed;
		
		public event _IPolarZIPEvents_FileStartedCompressingEventHandler FileStartedCompressing;
		
		public event _IPolarZIPEvents_FileStartedDecompressingEventHandler FileStartedDecompressing;
		
		public event _IPolarZIPEvents_SkippingFileEventHandler SkippingFile;
		
		public event _IPolarZIPEvents_RemovingFileEventHandler RemovingFile;
		
		public event _IPolarZIPEvents_TestingFileEventHandler TestingFile;
		
		public event _IPolarZIPEvents_AnalyzingZipContentsEventHandler AnalyzingZipContents;
		
		public event _IPolarZIPEvents_GlobalInfoEventHandler GlobalInfo;

		/// <summary>
		/// The operation methods from here on share the property pattern. They throw
		/// InvalidActiveXStateException with MethodInvoke when ocx is null; otherwise they call the
		/// control and return its result untouched. Return codes and booleans come from the
		/// control, and nothing here interprets them or turns them into exceptions.
		/// </summary>
		public virtual void AddFilesToProcess(string sFiles) {
			if ((this.ocx == null)) {
				throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddFilesToProcess", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke));
			}
			this.ocx.AddFilesToProcess(sFiles);
		}
		
		/// <summary>
		/// The string goes to the control in one call, and the wrapper keeps no list of its own.
		/// </summary>
		public virtual void AddFilesToExclude(string sFiles) {
			if ((this.ocx == null)) {
				throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("AddFilesToExclude", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke));
			}
			this.ocx.AddFilesToExclude(sFiles);
		}
		
		public virtual int List() {
			if ((this.ocx == null)) {
				throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("List", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke));
			}
			// The int comes straight from the control and is not examined before being returned.
			int Result = this.ocx.List();
			return Result;
		}
		
		public virtual int Move() {
			if ((this.ocx == null)) {
				throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("Move", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke));
			}
			int Result = this.ocx.Move();
			return Result;
		}
		
		public virtual int Delete() {
			if ((this.ocx == null)) {
				throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("Delete", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke));
			}
			int Result = this.ocx.Delete();
			return Result;
		}
		
		/// <summary>
		/// vtSource is an object so the control can receive whatever value the caller supplies; it
		/// is passed through without inspection.
		/// </summary>
		public virtual bool CompressToFile(string sFilename, string sInternalName, object vtSource) {
			if ((this.ocx == null)) {
				throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("CompressToFile", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke));
			}
			bool Result = this.ocx.CompressToFile(sFilename, sInternalName, vtSource);
			return Result;
		}
		
		/// <summary>
		/// vtDest is assigned only by the control. When ocx is null the throw happens before any
		/// assignment, which C# allows for out parameters.
		/// </summary>
		public virtual bool UncompressFile(string sFilename, string sInternalName, out object vtDest) {
			if ((this.ocx == null)) {
				throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("UncompressFile", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke));
			}
			bool Result = this.ocx.UncompressFile(sFilename, sInternalName, out vtDest);
			return Result;
		}
		
		/// <summary>
		/// lBuffer and lLength are plain ints forwarded unchanged. This wrapper neither reads nor
		/// allocates any memory for them.
		/// </summary>
		public virtual bool CompressBufferToFile(string sFilename, string sInternalName, int lBuffer, int lLength) {
			if ((this.ocx == null)) {
				throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("CompressBufferToFile", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke));
			}
			bool Result = this.ocx.CompressBufferToFile(sFilename, sInternalName, lBuffer, lLength);
			return Result;
		}
		
		/// <summary>
		/// Both out values are filled by the control alone; this method adds nothing to them.
		/// </summary>
		public virtual bool UncompressFileToBuffer(string sFilename, string sInternalName, out int lBuffer, out int lLength) {
			if ((this.ocx == null)) {
				throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("UncompressFileToBuffer", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke));
			}
			bool Result = this.ocx.UncompressFileToBuffer(sFilename, sInternalName, out lBuffer, out lLength);
			return Result;
		}
		
		/// <summary>
		/// nShowCmd and the four strings are forwarded as given, and the control's boolean is
		/// returned unchecked.
		/// </summary>
		public virtual bool SetSfxExecuteAfter(string sVerb, string sFile, string sParameters, string sDirectory, int nShowCmd) {
			if ((this.ocx == null)) {
				throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetSfxExecuteAfter", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke));
			}
			bool Result = this.ocx.SetSfxExecuteAfter(sVerb, sFile, sParameters, sDirectory, nShowCmd);
			return Result;
		}
		
		public virtual int CreateSFXFromZip(string strZipFileName) {
			if ((this.ocx == null)) {
				throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("CreateSFXFromZip", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke));
			}
			int Result = this.ocx.CreateSFXFromZip(strZipFileName);
			return Result;
		}
		
		public virtual int CreateZipFromMultiFileArchive(string strInFile, string strOutFile) {
			if ((this.ocx == null)) {
				throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("CreateZipFromMultiFileArchive", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke));
			}
			int Result = this.ocx.CreateZipFromMultiFileArchive(strInFile, strOutFile);
			return Result;
		}
		
		public virtual string GetArchiveComment(string strZipFileName) {
			if ((this.ocx == null)) {
				throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetArchiveComment", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke));
			}
			string Result = this.ocx.GetArchiveComment(strZipFileName);
			return Result;
		}
		
		public virtual int SetArchiveComment(string strZipFileName, string strComment) {
			if ((this.ocx == null)) {
				throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("SetArchiveComment", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke));
			}
			int Result = this.ocx.SetArchiveComment(strZipFileName, strComment);
			return Result;
		}
		
		public virtual int RemoveSFXStubFromZip(string strZipFileName) {
			if ((this.ocx == null)) {
				throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("RemoveSFXStubFromZip", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke));
			}
			int Result = this.ocx.RemoveSFXStubFromZip(strZipFileName);
			return Result;
		}
		
		/// <summary>
		/// Both outputs come from the control in one call. Like every wrapper here, it throws when
		/// ocx is null, so it cannot report a failure to create the control.
		/// </summary>
		public virtual void GetLastError(out POLARZIPLib.pzePolarZipErrorConstants pErrorCode, out string pDescription) {
			if ((this.ocx == null)) {
				throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("GetLastError", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke));
			}
			this.ocx.GetLastError(out pErrorCode, out pDescription);
		}
		
		/// <summary>
		/// fEndOfData is forwarded as given. This wrapper keeps no state between calls, so any
		/// state that spans repeated calls lives in the control.
		/// </summary>
		public virtual bool Compress(object vtSource, out object pvtDest, bool fEndOfData) {
			if ((this.ocx == null)) {
				throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("Compress", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke));
			}
			bool Result = this.ocx.Compress(vtSource, out pvtDest, fEndOfData);
			return Result;
		}
		
		public virtual bool Uncompress(object vtSource, out object pvtDest, bool fEndOfData) {
			if ((this.ocx == null)) {
				throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("Uncompress", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke));
			}
			bool Result = this.ocx.Uncompress(vtSource, out pvtDest, fEndOfData);
			return Result;
		}
		
		/// <summary>
		/// Like CompressBuffer's other int arguments, lSource is forwarded as a bare int; the out
		/// values are whatever the control writes.
		/// </summary>
		public virtual bool CompressBuffer(int lSource, int lSrcLen, out int plDest, out int plDestLen, bool fEndOfData) {
			if ((this.ocx == null)) {
				throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("CompressBuffer", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke));
			}
			bool Result = this.ocx.CompressBuffer(lSource, lSrcLen, out plDest, out plDestLen, fEndOfData);
			return Result;
		}
		
		public virtual bool UncompressBuffer(int lSource, int lSrcLen, out int plDest, out int plDestLen, bool fEndOfData) {
			if ((this.ocx == null)) {
				throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("UncompressBuffer", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke));
			}
			bool Result = this.ocx.UncompressBuffer(lSource, lSrcLen, out plDest, out plDestLen, fEndOfData);
			return Result;
		}
		
		/// <summary>
		/// lPreviousCRC is handed to the control unchanged, and the wrapper keeps no running value
		/// of its own.
		/// </summary>
		public virtual int CalculateCRC(object vtData, int lPreviousCRC) {
			if ((this.ocx == null)) {
				throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("CalculateCRC", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke));
			}
			int Result = this.ocx.CalculateCRC(vtData, lPreviousCRC);
			return Result;
		}
		
		public virtual int CalculateBufferCRC(int pBuffer, int lBufferLength, int lPreviousCRC) {
			if ((this.ocx == null)) {
				throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("CalculateBufferCRC", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke));
			}
			int Result = this.ocx.CalculateBufferCRC(pBuffer, lBufferLength, lPreviousCRC);
			return Result;
		}
		
		/// <summary>
		/// The window handle is typed as int and passed as is. Turning an IntPtr handle into that
		/// int is left to the caller.
		/// </summary>
		public virtual string BrowseForFolder(int hWindowHandle, string strTitle) {
			if ((this.ocx == null)) {
				throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("BrowseForFolder", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke));
			}
			string Result = this.ocx.BrowseForFolder(hWindowHandle, strTitle);
			return Result;
		}
		
		public virtual int TestArchive(string strZipFileName) {
			if ((this.ocx == null)) {
				throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("TestArchive", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke));
			}
			int Result = this.ocx.TestArchive(strZipFileName);
			return Result;
		}
		
		/// <summary>
		/// Also reached through the delegate registered in the constructor. It throws like the
		/// other methods if the control has not been created.
		/// </summary>
		public virtual void AboutBox() {
			if ((this.ocx == null)) {
				throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("AboutBox", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke));
			}
			this.ocx.AboutBox();
		}
		
		/// <summary>
		/// Add and Extract take no arguments here; they forward the call to the control and return
		/// its int as received.
		/// </summary>
		public virtual int Add() {
			if ((this.ocx == null)) {
				throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("Add", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke));
			}
			int Result = this.ocx.Add();
			return Result;
		}
		
		public virtual int Extract() {
			if ((this.ocx == null)) {
				throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("Extract", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke));
			}
			int Result = this.ocx.Extract();
			return Result;
		}
		
		public virtual int TimeStampArchive(string strZipFileName) {
			if ((this.ocx == null)) {
				throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("TimeStampArchive", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke));
			}
			int Result = this.ocx.TimeStampArchive(strZipFileName);
			return Result;
		}
		
		public virtual int CreateMultiDiskArchiveFromZip(string strSourceFile, string strDestinationFile) {
			if ((this.ocx == null)) {
				throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("CreateMultiDiskArchiveFromZip", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke));
			}
			int Result = this.ocx.CreateMultiDiskArchiveFromZip(strSourceFile, strDestinationFile);
			return Result;
		}
		
		/// <summary>
		/// bHarder is forwarded as given, and the int result is returned unchanged.
		/// </summary>
		public virtual int FixZipFile(string strZipName, bool bHarder) {
			if ((this.ocx == null)) {
				throw (new System.Windows.Forms.AxHost.InvalidActiveXStateException("FixZipFile", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke));
			}
			int Result = this.ocx.FixZipFile(strZipName, bHarder);
			return Result;
		}
		
		/// <summary>
		/// Connects event delivery. AxHost calls it after creating the control. CreateHandle also
		/// calls it directly on the engine path, where AxHost's usual sequence did not run.
		/// </summary>
		protected override void CreateSink()
		{
			// Any failure in this block is caught and dropped. The host then still offers its
			// properties and methods, but no events reach subscribers.
			try 
			{
				// A new multicaster is built on every call and replaces the field's earlier value.
				eventMulticaster = new AxPolarZIPEventMulticaster(this);
				// A managed engine is no COM object: AxHost's ConnectionPointCookie can't advise
				// it (and on Mono throws even from its finalizer), so the multicaster is advised
				// on the engine's connection point directly.
				if (!Marshal.IsComObject(this.ocx)) {
					// The IID asked for is the GUID of the event interface type. The engine must
					// implement IConnectionPointContainer, or the cast throws and the catch above
					// leaves events unconnected.
					Guid iid = typeof(POLARZIPLib._IPolarZIPEvents).GUID;
					((System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)this.ocx).FindConnectionPoint(ref iid, out engineEvents);
					// engineEvents is set just before this call, so from here on DetachSink treats
					// the host as being on the engine path.
					engineEvents.Advise(eventMulticaster, out engineCookie);
					// Returning here skips the AxHost cookie, so cookie stays null on this path.
					return;
				}
				// On the COM path, AxHost's helper finds the connection point and advises the
				// multicaster in one step. Its cookie is kept for DetachSink.
				cookie = new System.Windows.Forms.AxHost.ConnectionPointCookie(this.ocx, eventMulticaster, typeof(POLARZIPLib._IPolarZIPEvents));
			}
			catch(Exception ) {}

		}

		/// <summary>
		/// Undoes CreateSink. A non-null engineEvents marks the engine path, which is unadvised
		/// with the saved token; otherwise the AxHost cookie is disconnected.
		/// </summary>
		protected override void DetachSink() 
		{
			try
			{
				if (engineEvents != null) {
					engineEvents.Unadvise(engineCookie);
					// The early return keeps the engine path away from cookie, which is null
					// there.
					return;
				}
				// Any exception from either path is caught below, so detaching never passes an
				// error up to AxHost.
				cookie.Disconnect();
			}
			catch (Exception ) {}

		}
		
		/// <summary>
		/// AxHost creates the ActiveX control here. Where it can't (on Mono it throws
		/// NotSupportedException), the managed engine is created instead and hooked up as AxHost
		/// hooks the control; this host then has no window of its own, which the control's
		/// invisible zip work doesn't need.
		/// </summary>
		protected override void CreateHandle() {
			// On the normal path the base call creates the window and the control, and AxHost then
			// calls AttachInterfaces and CreateSink itself.
			try {
				base.CreateHandle();
			}
			catch (NotSupportedException) {
				// The null check stops a later handle creation from building a second engine and
				// advising a second sink.
				if (this.ocx == null) {
					// Type.GetType with throwOnError set to true throws if the type cannot be
					// loaded, and that exception is not caught here. The cast throws if the engine
					// does not implement IPolarZIP.
					this.ocx = (POLARZIPLib.IPolarZIP)Activator.CreateInstance(Type.GetType(EngineTypeName, true));
					// Must run after the assignment above, because CreateSink reads ocx to find
					// the engine's connection point.
					this.CreateSink();
				}
			}
		}

		/// <summary>
		/// AxHost calls this once the control exists. If GetOcx or the cast fails, the exception is
		/// dropped and ocx is not assigned, so the wrappers keep throwing
		/// InvalidActiveXStateException.
		/// </summary>
		protected override void AttachInterfaces() {
			try {
				this.ocx = ((POLARZIPLib.IPolarZIP)(this.GetOcx()));
			}
			catch (Exception ) {
			}
		}

		/// <summary>
		/// The Raise methods are internal so that code elsewhere in this assembly can fire the
		/// public events. Each passes sender and arguments through unchanged and does nothing when
		/// no handler is attached.
		/// </summary>
		internal void RaiseOnProcessStarted(object sender, System.EventArgs e)
		{
			if (this.ProcessStarted != null) 
				this.ProcessStarted(sender, e);
		}

		internal void RaiseOnProcessEnded(object sender, System.EventArgs e)
		{
			if (this.ProcessEnded != null) 
				this.ProcessEnded(sender, e);
		}

		/// <summary>
		/// The argument object reaches every handler as the same instance that was passed in.
		/// </summary>
		internal void RaiseOnProcessMessages(object sender, _IPolarZIPEvents_ProcessMessagesEvent e)
		{
			if (this.ProcessMessages != null) 
				this.ProcessMessages(sender, e);
		}

		/// <summary>
		/// Named RaiseOnOnError because the event it fires is itself called OnError.
		/// </summary>
		internal void RaiseOnOnError(object sender, _IPolarZIPEvents_OnErrorEvent e)
		{
			if (this.OnError != null) 
				this.OnError(sender, e);
		}

		internal void RaiseOnMultiDiskProcessStarted(object sender, System.EventArgs e)
		{
			if (this.MultiDiskProcessStarted != null) 
				this.MultiDiskProcessStarted(sender, e);
		}

		internal void RaiseOnMultiDiskProcessEnded(object sender, System.EventArgs e)
		{
			if (this.MultiDiskProcessEnded != null) 
				this.MultiDiskProcessEnded(sender, e);
		}

		internal void RaiseOnOnMultiDiskMessage(object sender, _IPolarZIPEvents_OnMultiDiskMessageEvent e)
		{
			if (this.OnMultiDiskMessage != null) 
				this.OnMultiDiskMessage(sender, e);
		}

		internal void RaiseOnMultiDiskAction(object sender, _IPolarZIPEvents_MultiDiskActionEvent e)
		{
			if (this.MultiDiskAction != null) 
				this.MultiDiskAction(sender, e);
		}

		/// <summary>
		/// Same pattern as the other Raise methods: one null check, then one direct call.
		/// </summary>
		internal void RaiseOnFileInfo(object sender, _IPolarZIPEvents_FileInfoEvent e)
		{
			if (this.FileInfo != null) 
				this.FileInfo(sender, e);
		}

		internal void RaiseOnFileStatus(object sender, _IPolarZIPEvents_FileStatusEvent e)
		{
			if (this.FileStatus != null) 
				this.FileStatus(sender, e);
		}

		internal void RaiseOnFileCompressed(object sender, _IPolarZIPEvents_FileCompressedEvent e)
		{
			if (this.FileCompressed != null) 
				this.FileCompressed(sender, e);
		}

		internal void RaiseOnFileDecompressed(object sender, _IPolarZIPEvents_FileDecompressedEvent e)
		{
			if (this.FileDecompressed != null) 
				this.FileDecompressed(sender, e);
		}

		internal void RaiseOnFileStartedCompressing(object sender, _IPolarZIPEvents_FileStartedCompressingEvent e)
		{
			if (this.FileStartedCompressing != null) 
				this.FileStartedCompressing(sender, e);
		}

		internal void RaiseOnFileStartedDecompressing(object sender, _IPolarZIPEvents_FileStartedDecompressingEvent e)
		{
			if (this.FileStartedDecompressing != null) 
				this.FileStartedDecompressing(sender, e);
		}

		/// <summary>
		/// Like the rest, it adds no filtering; every notification passed in reaches the handlers.
		/// </summary>
		internal void RaiseOnSkippingFile(object sender, _IPolarZIPEvents_SkippingFileEvent e)
		{
			if (this.SkippingFile != null) 
				this.SkippingFile(sender, e);
		}

		internal void RaiseOnRemovingFile(object sender, _IPolarZIPEvents_RemovingFileEvent e)
		{
			if (this.RemovingFile != null) 
				this.RemovingFile(sender, e);
		}

		internal void RaiseOnTestingFile(object sender, _IPolarZIPEvents_TestingFileEvent e)
		{
			if (this.TestingFile != null) 
				this.TestingFile(sender, e);
		}

		internal void RaiseOnAnalyzingZipContents(object sender, _IPolarZIPEvents_AnalyzingZipContentsEvent e)
		{
			if (this.AnalyzingZipContents != null) 
				this.AnalyzingZipContents(sender, e);
		}

		/// <summary>
		/// Like the other Raise methods, it runs handlers on whichever thread called it and does
		/// not marshal to the UI thread.
		/// </summary>
		internal void RaiseOnGlobalInfo(object sender, _IPolarZIPEvents_GlobalInfoEvent e)
		{
			if (this.GlobalInfo != null) 
				this.GlobalInfo(sender, e);
		}

	}
}
