/*
 * Wraps a COM FTP control in a class derived from the SolreLor.Hosting AxHost, exposing the
 * control's properties, methods and events as ordinary .NET members. The using alias makes the
 * name AxHost resolve to that class rather than to System.Windows.Forms.AxHost. AttachInterfaces
 * casts the object from GetOcx to SolreLor.IXceedFtp and stores it in ocx. Every property and
 * method checks that field, throws InvalidActiveXStateException while it is null, and otherwise
 * forwards the call unchanged. CreateSink connects an AxXceedFtpEventMulticaster to the control
 * through a ConnectionPointCookie, so the control's callbacks reach the RaiseOn methods and then
 * the public events. DetachSink disconnects that cookie, and exceptions in attach, sink creation
 * and detach are caught and dropped.
 */
using System;
using System.ComponentModel;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using System.Runtime.CompilerServices;
using AxHost = SolreLor.Hosting.AxHost; // the stand-in host: no ActiveX runtime here


namespace AxSolreLor
{
	/// <summary>
	/// Represents the Xceed FTP OCX. Wraps IXceedFtp
	/// </summary>
	[DesignTimeVisible(true)]
	[AxHost.ClsidAttribute("{ff8da190-3574-11d4-8068-0060082ae372}")]
	public class AxXceedFtp : AxHost
	{
		/// <summary>
		/// Typed interface to the hosted control. It is null from construction until
		/// AttachInterfaces succeeds, and every member below checks it before touching the control.
		/// If the cast in AttachInterfaces throws, it stays null, so each later call fails with
		/// InvalidActiveXStateException rather than a NullReferenceException.
		/// </summary>
		private SolreLor.IXceedFtp ocx = null;

		/// <summary>
		/// Receives the control's callbacks and forwards them to the internal RaiseOn methods. It
		/// is held in a field so this control keeps a reference to the sink for as long as the
		/// connection exists.
		/// </summary>
		private AxXceedFtpEventMulticaster eventMulticaster;
		/// <summary>
		/// Created in CreateSink and disconnected in DetachSink. It keeps its previous value, null
		/// at first, if CreateSink throws before the assignment completes.
		/// </summary>
		private AxHost.ConnectionPointCookie cookie;

		/// <summary>
		/// The id given to the base constructor is the same string as the Clsid attribute on the
		/// class, without braces, so a change to one has to be matched in the other.
		/// </summary>
		public AxXceedFtp()
			: base("ff8da190-3574-11d4-8068-0060082ae372")
		{
			// Registers AboutBox as the about-box callback. Because AboutBox throws while ocx is
			// null, invoking the callback before the interface is attached raises
			// InvalidActiveXStateException.
			SetAboutBoxDelegate(new AxHost.AboutBoxDelegate(AboutBox));
		}

		///
		/// Summary of Abort
		///
		[Browsable(false)] 
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)] 
		[DispId(1900)] 
		public virtual bool Abort
		{
			
			// Every accessor and method in this class follows one pattern. While ocx is null, it
			// rejects the call with InvalidActiveXStateException naming the member and the kind of
			// access: PropertyGet, PropertySet or MethodInvoke. Otherwise it forwards to the
			// control with no caching, so each read reflects the control at that moment.
			get
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("Abort", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.Abort;
			}
			
			// Writes go straight to the control and nothing is stored on this wrapper, so there is
			// no local copy that could be read back while ocx is null.
			set
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("Abort", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.Abort = value;
			}
		}

		///
		/// Summary of AccountName
		///
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)] 
		[DispId(105)] 
		public virtual string AccountName
		{
			
			get
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("AccountName", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.AccountName;
			}
			
			set
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("AccountName", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.AccountName = value;
			}
		}

		///
		/// Summary of AllocateStorage
		///
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)] 
		[DispId(400)] 
		public virtual bool AllocateStorage
		{
			
			get
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("AllocateStorage", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.AllocateStorage;
			}
			
			set
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("AllocateStorage", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.AllocateStorage = value;
			}
		}

		///
		/// Summary of BackgroundProcessing
		///
		[DispId(401)] 
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)] 
		public virtual bool BackgroundProcessing
		{
			
			get
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("BackgroundProcessing", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.BackgroundProcessing;
			}
			
			set
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("BackgroundProcessing", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.BackgroundProcessing = value;
			}
		}

		///
		/// Summary of CommandLogFilename
		///
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)] 
		[DispId(402)] 
		public virtual string CommandLogFilename
		{
			
			get
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("CommandLogFilename", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.CommandLogFilename;
			}
			
			set
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("CommandLogFilename", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.CommandLogFilename = value;
			}
		}

		///
		/// Summary of CurrentFolder
		///
		[DispId(200)] 
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)] 
		[Browsable(false)] 
		public virtual string CurrentFolder
		{
			
			// Read-only, because no setter is declared, so assigning CurrentFolder does not
			// compile. Each read queries the control again.
			get
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("CurrentFolder", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.CurrentFolder;
			}
		}

		///
		/// Summary of CurrentState
		///
		[DispId(403)] 
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)] 
		[Browsable(false)] 
		public virtual SolreLor.EXFState CurrentState
		{
			
			// Getter only; the EXFState value comes straight from the control with no mapping or
			// caching here.
			get
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("CurrentState", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.CurrentState;
			}
		}

		///
		/// Summary of EventFilter
		///
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)] 
		[DispId(404)] 
		public virtual SolreLor.EXFEvents EventFilter
		{
			
			// The EXFEvents value passes through unchanged. The RaiseOn methods below do no
			// filtering of their own, so every callback the control delivers is raised as an
			// event.
			get
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("EventFilter", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.EventFilter;
			}
			
			set
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("EventFilter", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.EventFilter = value;
			}
		}

		///
		/// Summary of ListParsingFlags
		///
		[DispId(201)] 
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)] 
		public virtual SolreLor.EXFListParsingFlags ListParsingFlags
		{
			
			get
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("ListParsingFlags", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.ListParsingFlags;
			}
			
			set
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("ListParsingFlags", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.ListParsingFlags = value;
			}
		}

		///
		/// Summary of LocalDataAddress
		///
		[DispId(300)] 
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)] 
		public virtual string LocalDataAddress
		{
			
			get
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("LocalDataAddress", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.LocalDataAddress;
			}
			
			set
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("LocalDataAddress", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.LocalDataAddress = value;
			}
		}

		///
		/// Summary of LocalDataPort
		///
		[DispId(301)] 
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)] 
		public virtual short LocalDataPort
		{
			
			get
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("LocalDataPort", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				// Ports travel as short, so only values from -32768 to 32767 can be expressed
				// here. ServerPort, RemoteDataPort and FirewallPort use the same type.
				return ocx.LocalDataPort;
			}
			
			set
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("LocalDataPort", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.LocalDataPort = value;
			}
		}

		///
		/// Summary of PassiveMode
		///
		[DispId(304)] 
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)] 
		public virtual bool PassiveMode
		{
			
			get
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("PassiveMode", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.PassiveMode;
			}
			
			set
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("PassiveMode", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.PassiveMode = value;
			}
		}

		///
		/// Summary of Password
		///
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)] 
		[DispId(101)] 
		public virtual string Password
		{
			
			get
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("Password", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.Password;
			}
			
			set
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("Password", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.Password = value;
			}
		}

		///
		/// Summary of RemoteDataAddress
		///
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)] 
		[Browsable(false)] 
		[DispId(302)] 
		public virtual string RemoteDataAddress
		{
			
			get
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("RemoteDataAddress", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				// Getter only, like RemoteDataPort below; neither can be assigned through the
				// wrapper.
				return ocx.RemoteDataAddress;
			}
		}

		///
		/// Summary of RemoteDataPort
		///
		[DispId(303)] 
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)] 
		[Browsable(false)] 
		public virtual short RemoteDataPort
		{
			
			get
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("RemoteDataPort", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.RemoteDataPort;
			}
		}

		///
		/// Summary of RepresentationType
		///
		[DispId(405)] 
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)] 
		public virtual SolreLor.EXFRepresentationType RepresentationType
		{
			
			get
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("RepresentationType", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.RepresentationType;
			}
			
			set
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("RepresentationType", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.RepresentationType = value;
			}
		}

		///
		/// Summary of SendTypeCommand
		///
		[DispId(406)] 
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)] 
		public virtual bool SendTypeCommand
		{
			
			get
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("SendTypeCommand", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.SendTypeCommand;
			}
			
			set
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("SendTypeCommand", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.SendTypeCommand = value;
			}
		}

		///
		/// Summary of ServerAddress
		///
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)] 
		[DispId(102)] 
		public virtual string ServerAddress
		{
			
			get
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("ServerAddress", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.ServerAddress;
			}
			
			set
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("ServerAddress", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.ServerAddress = value;
			}
		}

		///
		/// Summary of ServerPort
		///
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)] 
		[DispId(103)] 
		public virtual short ServerPort
		{
			
			get
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("ServerPort", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.ServerPort;
			}
			
			set
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("ServerPort", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.ServerPort = value;
			}
		}

		///
		/// Summary of UserName
		///
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)] 
		[DispId(100)] 
		public virtual string UserName
		{
			
			get
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("UserName", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.UserName;
			}
			
			set
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("UserName", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.UserName = value;
			}
		}

		///
		/// Summary of FirewallType
		///
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)] 
		[DispId(500)] 
		public virtual SolreLor.EXFFirewallType FirewallType
		{
			
			get
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("FirewallType", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.FirewallType;
			}
			
			set
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("FirewallType", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.FirewallType = value;
			}
		}

		///
		/// Summary of FirewallAddress
		///
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)] 
		[DispId(501)] 
		public virtual string FirewallAddress
		{
			
			get
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("FirewallAddress", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.FirewallAddress;
			}
			
			set
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("FirewallAddress", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.FirewallAddress = value;
			}
		}

		///
		/// Summary of FirewallPort
		///
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)] 
		[DispId(502)] 
		public virtual short FirewallPort
		{
			
			get
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("FirewallPort", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.FirewallPort;
			}
			
			set
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("FirewallPort", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.FirewallPort = value;
			}
		}

		///
		/// Summary of FirewallUserName
		///
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)] 
		[DispId(503)] 
		public virtual string FirewallUserName
		{
			
			get
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("FirewallUserName", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.FirewallUserName;
			}
			
			set
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("FirewallUserName", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.FirewallUserName = value;
			}
		}

		///
		/// Summary of FirewallPassword
		///
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)] 
		[DispId(504)] 
		public virtual string FirewallPassword
		{
			
			get
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("FirewallPassword", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.FirewallPassword;
			}
			
			set
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("FirewallPassword", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.FirewallPassword = value;
			}
		}

		///
		/// Summary of AutoRefreshCurrentFolder
		///
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)] 
		[Browsable(false)] 
		[DispId(202)] 
		public virtual bool AutoRefreshCurrentFolder
		{
			
			get
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("AutoRefreshCurrentFolder", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.AutoRefreshCurrentFolder;
			}
			
			set
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("AutoRefreshCurrentFolder", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.AutoRefreshCurrentFolder = value;
			}
		}

		///
		/// Summary of KeepAliveInterval
		///
		[DispId(407)] 
		[Browsable(false)] 
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)] 
		public virtual int KeepAliveInterval
		{
			
			get
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("KeepAliveInterval", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.KeepAliveInterval;
			}
			
			set
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("KeepAliveInterval", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.KeepAliveInterval = value;
			}
		}

		///
		/// Summary of SendTelnetSignals
		///
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)] 
		[DispId(408)] 
		[Browsable(false)] 
		public virtual bool SendTelnetSignals
		{
			
			get
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("SendTelnetSignals", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.SendTelnetSignals;
			}
			
			set
			{
				if(ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("SendTelnetSignals", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.SendTelnetSignals = value;
			}
		}

		///
		/// Summary of SendMemoryFileData
		///
		public virtual void SendMemoryFileData(ref Object vaData, bool bEndOfData)
		{
			// vaData is passed by reference, so the control may replace the caller's variable.
			// Read it again after the call instead of reusing an earlier copy.
			if(ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("SendMemoryFileData", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			ocx.SendMemoryFileData(ref vaData, bEndOfData);
		}

		///
		/// Summary of Disconnected
		///
		public event System.EventHandler Disconnected;
		/// <summary>
		/// Called from AxXceedFtpEventMulticaster.Disconnected with this control as sender and a
		/// new EventArgs. With no subscriber, the notification is simply dropped.
		/// </summary>
		internal void RaiseOnDisconnected(object sender, System.EventArgs e)
		{
			// Each RaiseOn method tests the event field for null before invoking it, because
			// invoking a null delegate would throw NullReferenceException inside the callback from
			// the control.
			if(Disconnected != null)
			{
				Disconnected(sender,e);
			}
		}

		///
		/// Summary of FileMatched
		///
		public event DXceedFtpEvents_FileMatchedEventHandler FileMatched;
		/// <summary>
		/// All handlers share one event-args object, and the multicaster reads e.pbCancelOperation
		/// back after they run, so the last handler to write it sets the value returned. Changes to
		/// e.vaFolderItem or e.vaItemProperties are not copied back.
		/// </summary>
		internal void RaiseOnFileMatched(object sender, DXceedFtpEvents_FileMatchedEvent e)
		{
			if(FileMatched != null)
			{
				FileMatched(sender,e);
			}
		}

		///
		/// Summary of FileTransferStatus
		///
		public event DXceedFtpEvents_FileTransferStatusEventHandler FileTransferStatus;
		/// <summary>
		/// Notification only: the multicaster copies nothing back from e, so changing its fields
		/// has no effect on what the control receives.
		/// </summary>
		internal void RaiseOnFileTransferStatus(object sender, DXceedFtpEvents_FileTransferStatusEvent e)
		{
			if(FileTransferStatus != null)
			{
				FileTransferStatus(sender,e);
			}
		}

		///
		/// Summary of ListingFolderItem
		///
		public event DXceedFtpEvents_ListingFolderItemEventHandler ListingFolderItem;
		/// <summary>
		/// The multicaster returns e.bCancelOperation to the control even when nobody subscribes.
		/// It is then false because the field is never initialized, so a handler must set it to
		/// true for true to be returned.
		/// </summary>
		internal void RaiseOnListingFolderItem(object sender, DXceedFtpEvents_ListingFolderItemEvent e)
		{
			if(ListingFolderItem != null)
			{
				ListingFolderItem(sender,e);
			}
		}

		///
		/// Summary of LoggingCommandLine
		///
		public event DXceedFtpEvents_LoggingCommandLineEventHandler LoggingCommandLine;
		/// <summary>
		/// Notification only; e.sCommandLine is the string the control passed, and nothing flows
		/// back.
		/// </summary>
		internal void RaiseOnLoggingCommandLine(object sender, DXceedFtpEvents_LoggingCommandLineEvent e)
		{
			if(LoggingCommandLine != null)
			{
				LoggingCommandLine(sender,e);
			}
		}

		///
		/// Summary of ParsingListLine
		///
		public event DXceedFtpEvents_ParsingListLineEventHandler ParsingListLine;
		/// <summary>
		/// Only e.pbItemRecognized is copied back to the control's ref argument. The multicaster
		/// never assigns vaItemProperties, so a handler replacing e.vaItemProperties leaves the
		/// control's argument as it was.
		/// </summary>
		internal void RaiseOnParsingListLine(object sender, DXceedFtpEvents_ParsingListLineEvent e)
		{
			if(ParsingListLine != null)
			{
				ParsingListLine(sender,e);
			}
		}

		///
		/// Summary of ProcessCompleted
		///
		public event DXceedFtpEvents_ProcessCompletedEventHandler ProcessCompleted;
		/// <summary>
		/// e.eStatus has the EXFError type that GetResultDescription accepts, so a handler can pass
		/// it there to obtain the control's text for that code.
		/// </summary>
		internal void RaiseOnProcessCompleted(object sender, DXceedFtpEvents_ProcessCompletedEvent e)
		{
			if(ProcessCompleted != null)
			{
				ProcessCompleted(sender,e);
			}
		}

		///
		/// Summary of ReceivingFile
		///
		public event DXceedFtpEvents_ReceivingFileEventHandler ReceivingFile;
		/// <summary>
		/// Two values flow back after the handlers run: e.bCancelOperation and e.lOffset. With no
		/// handler, both keep their field defaults, so the control receives false and 0.
		/// </summary>
		internal void RaiseOnReceivingFile(object sender, DXceedFtpEvents_ReceivingFileEvent e)
		{
			if(ReceivingFile != null)
			{
				ReceivingFile(sender,e);
			}
		}

		///
		/// Summary of ReceivingMemoryFileData
		///
		public event DXceedFtpEvents_ReceivingMemoryFileDataEventHandler ReceivingMemoryFileData;
		/// <summary>
		/// e.vaData is the object the control passed. Only e.bCancelOperation returns to the
		/// control, and it is false unless a handler sets it.
		/// </summary>
		internal void RaiseOnReceivingMemoryFileData(object sender, DXceedFtpEvents_ReceivingMemoryFileDataEvent e)
		{
			if(ReceivingMemoryFileData != null)
			{
				ReceivingMemoryFileData(sender,e);
			}
		}

		///
		/// Summary of ReplacingFile
		///
		public event DXceedFtpEvents_ReplacingFileEventHandler ReplacingFile;
		/// <summary>
		/// Only e.bCancelOperation is returned, false by default. The folder item and properties
		/// are copied into e but never back, so edits to them have no effect on the control.
		/// </summary>
		internal void RaiseOnReplacingFile(object sender, DXceedFtpEvents_ReplacingFileEvent e)
		{
			if(ReplacingFile != null)
			{
				ReplacingFile(sender,e);
			}
		}

		///
		/// Summary of ScanningFolder
		///
		public event DXceedFtpEvents_ScanningFolderEventHandler ScanningFolder;
		/// <summary>
		/// Here the object field is written back: the multicaster assigns e.vaFolderList to the
		/// control's ref argument, so a handler may replace the list. With no handler, the original
		/// object is returned unchanged.
		/// </summary>
		internal void RaiseOnScanningFolder(object sender, DXceedFtpEvents_ScanningFolderEvent e)
		{
			if(ScanningFolder != null)
			{
				ScanningFolder(sender,e);
			}
		}

		///
		/// Summary of SendingFile
		///
		public event DXceedFtpEvents_SendingFileEventHandler SendingFile;
		/// <summary>
		/// Mirrors ReceivingFile: e.bCancelOperation and e.lOffset go back to the control, as false
		/// and 0 when no handler sets them.
		/// </summary>
		internal void RaiseOnSendingFile(object sender, DXceedFtpEvents_SendingFileEvent e)
		{
			if(SendingFile != null)
			{
				SendingFile(sender,e);
			}
		}

		///
		/// Summary of SkippingFile
		///
		public event DXceedFtpEvents_SkippingFileEventHandler SkippingFile;
		/// <summary>
		/// e.pbKeepLooping starts with the value the control passed and is copied back after the
		/// handlers run. With no handler, the control gets its own value back unchanged.
		/// </summary>
		internal void RaiseOnSkippingFile(object sender, DXceedFtpEvents_SkippingFileEvent e)
		{
			if(SkippingFile != null)
			{
				SkippingFile(sender,e);
			}
		}

		///
		/// Summary of AccountRequired
		///
		public event DXceedFtpEvents_AccountRequiredEventHandler AccountRequired;
		/// <summary>
		/// The event args start empty. Whatever e.sAccountName holds after the handlers run is
		/// returned, which is null if no handler assigns it.
		/// </summary>
		internal void RaiseOnAccountRequired(object sender, DXceedFtpEvents_AccountRequiredEvent e)
		{
			if(AccountRequired != null)
			{
				AccountRequired(sender,e);
			}
		}

		///
		/// Summary of PasswordRequired
		///
		public event DXceedFtpEvents_PasswordRequiredEventHandler PasswordRequired;
		/// <summary>
		/// e.sUserName carries the name the control passed. e.sPassword is returned, and it is null
		/// when no handler fills it in.
		/// </summary>
		internal void RaiseOnPasswordRequired(object sender, DXceedFtpEvents_PasswordRequiredEvent e)
		{
			if(PasswordRequired != null)
			{
				PasswordRequired(sender,e);
			}
		}
		///
		/// Summary of License
		///
		public virtual bool License(string sLicense)
		{
			if(ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("License", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// The control's bool result is returned as is; the wrapper adds no check of its own.
			bool ret = ocx.License(sLicense);
			return ret;
			
		}

		///
		/// Summary of GetResultDescription
		///
		public virtual string GetResultDescription(SolreLor.EXFError eResultCode)
		{
			if(ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("GetResultDescription", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			return ocx.GetResultDescription(eResultCode);
			
		}
		///
		/// Summary of SendMemoryFileEx
		///
		public virtual void SendMemoryFileEx(string sRemoteFilename, bool bAppend, int lSize)
		{
			if(ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("SendMemoryFileEx", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			ocx.SendMemoryFileEx(sRemoteFilename, bAppend, lSize);
			
		}
		///
		/// Summary of ChangeCurrentFolder
		///
		public virtual void ChangeCurrentFolder(string sFolder)
		{
			if(ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("ChangeCurrentFolder", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			ocx.ChangeCurrentFolder(sFolder);
			
		}
		///
		/// Summary of ChangeToParentFolder
		///
		public virtual void ChangeToParentFolder()
		{
			if(ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("ChangeToParentFolder", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			ocx.ChangeToParentFolder();
			
		}
		///
		/// Summary of ChangeUser
		///
		public virtual void ChangeUser(string sUserName, string sPassword)
		{
			if(ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("ChangeUser", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			ocx.ChangeUser(sUserName, sPassword);
			
		}
		///
		/// Summary of Connect
		///
		public virtual void Connect()
		{
			if(ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("Connect", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			ocx.Connect();
			
		}
		///
		/// Summary of CreateFolder
		///
		public virtual void CreateFolder(string sNewFolder)
		{
			if(ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("CreateFolder", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			ocx.CreateFolder(sNewFolder);
			
		}
		///
		/// Summary of DeleteFile
		///
		public virtual void DeleteFile(string sFilename)
		{
			if(ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("DeleteFile", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			ocx.DeleteFile(sFilename);
			
		}
		///
		/// Summary of Disconnect
		///
		public virtual void Disconnect()
		{
			if(ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("Disconnect", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			ocx.Disconnect();
			
		}
		///
		/// Summary of GetFolderContents
		///
		public virtual object GetFolderContents(string sFolderMask, SolreLor.EXFContentsFormat eFormat)
		{
			if(ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("GetFolderContents", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// The result is returned untyped as object with no conversion here, so callers must
			// cast it to whatever the chosen eFormat yields.
			return ocx.GetFolderContents(sFolderMask, eFormat);
			
		}
		///
		/// Summary of ListFolderContents
		///
		public virtual void ListFolderContents(string sFolderMask)
		{
			if(ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("ListFolderContents", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			ocx.ListFolderContents(sFolderMask);
			
		}
		///
		/// Summary of ReceiveFile
		///
		public virtual void ReceiveFile(string sRemoteFilename, int lRemoteOffset, string sLocalFilename)
		{
			if(ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("ReceiveFile", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// lRemoteOffset is an int, so no offset above 2147483647 can be expressed through this
			// wrapper; SendFile's lLocalOffset and the lSize of the memory-file methods share that
			// limit.
			ocx.ReceiveFile(sRemoteFilename, lRemoteOffset, sLocalFilename);
			
		}
		///
		/// Summary of ReceiveMemoryFile
		///
		public virtual void ReceiveMemoryFile(string sRemoteFilename, int lRemoteOffset, SolreLor.EXFReceiveMemoryOptions eReceiveMemOptions)
		{
			if(ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("ReceiveMemoryFile", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			ocx.ReceiveMemoryFile(sRemoteFilename, lRemoteOffset, eReceiveMemOptions);
			
		}
		///
		/// Summary of ReceiveMultipleFiles
		///
		public virtual void ReceiveMultipleFiles(string sRemoteFileMask, string sLocalFolder, bool bProcessSubfolders)
		{
			if(ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("ReceiveMultipleFiles", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			ocx.ReceiveMultipleFiles(sRemoteFileMask, sLocalFolder, bProcessSubfolders);
			
		}
		///
		/// Summary of RemoveFolder
		///
		public virtual void RemoveFolder(string sFolder)
		{
			if(ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("RemoveFolder", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			ocx.RemoveFolder(sFolder);
			
		}
		///
		/// Summary of RenameFile
		///
		public virtual void RenameFile(string sFilename, string sNewFilename)
		{
			if(ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("RenameFile", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			ocx.RenameFile(sFilename, sNewFilename);
			
		}
		///
		/// Summary of SendCommand
		///
		public virtual string SendCommand(string sCommand)
		{
			if(ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("SendCommand", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// The string comes straight from the control's SendCommand; the wrapper neither parses
			// nor checks it.
			return ocx.SendCommand(sCommand);
			
		}
		///
		/// Summary of SendFile
		///
		public virtual void SendFile(string sLocalFilename, int lLocalOffset, string sRemoteFilename, bool bAppend)
		{
			if(ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("SendFile", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			ocx.SendFile(sLocalFilename, lLocalOffset, sRemoteFilename, bAppend);
			
		}
		///
		/// Summary of SendMemoryFile
		///
		public virtual void SendMemoryFile(string sRemoteFilename, bool bAppend, int lSize)
		{
			if(ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("SendMemoryFile", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// Same signature and forwarding as SendMemoryFileEx, but it calls the control's
			// SendMemoryFile method instead.
			ocx.SendMemoryFile(sRemoteFilename, bAppend, lSize);
			
		}
		///
		/// Summary of SendMultipleFiles
		///
		public virtual void SendMultipleFiles(string sLocalFileMask, string sRemoteFolder, bool bAppend, bool bProcessSubfolders)
		{
			if(ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("SendMultipleFiles", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			ocx.SendMultipleFiles(sLocalFileMask, sRemoteFolder, bAppend, bProcessSubfolders);
			
		}
		///
		/// Summary of AboutBox
		///
		public virtual void AboutBox()
		{
			if(ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("AboutBox", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			ocx.AboutBox();
			
		}
		/// <summary>
		/// The steps must run in order: the multicaster must exist before the cookie is built
		/// around it. ocx must already be set by AttachInterfaces, since it is passed as the object
		/// being connected. Any exception is caught and discarded, and a field whose assignment did
		/// not complete keeps its earlier value.
		/// </summary>
		protected override void CreateSink()
		{
			try
			{
				// Passing this lets the multicaster's callbacks reach the internal RaiseOn
				// methods. Its constructor throws ArgumentNullException for a null parent, which
				// the catch below would absorb.
				eventMulticaster = new AxXceedFtpEventMulticaster(this);
				// Connects ocx as the source and the multicaster as the sink for
				// SolreLor.DXceedFtpEvents. The resulting cookie is what DetachSink uses to
				// disconnect.
				cookie = new AxHost.ConnectionPointCookie(ocx, eventMulticaster, typeof(SolreLor.DXceedFtpEvents));
			}
			catch(Exception)
			{
			}
		}

		protected override void DetachSink()
		{
			try
			{
				// If CreateSink never assigned cookie, this call on null throws
				// NullReferenceException. The catch absorbs it, so DetachSink does not throw in
				// either case.
				cookie.Disconnect();
			}
			catch (Exception)
			{
			}
		}

		/// <summary>
		/// Obtains the IXceedFtp interface once the control is connected.
		/// </summary>		
		protected override void AttachInterfaces()
		{
			try
			{
				// If the object does not implement SolreLor.IXceedFtp, the cast throws
				// InvalidCastException. That exception is discarded and ocx keeps its earlier
				// value, null at first. A null from GetOcx casts to null without throwing, so in
				// both cases the next member access raises InvalidActiveXStateException.
				ocx = (SolreLor.IXceedFtp)GetOcx();
			}
			catch(Exception)
			{
			}
		}
	}
}
