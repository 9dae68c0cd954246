using System;
using System.Windows.Forms;
using System.Runtime.InteropServices;

namespace AxSolreLor
{
	/// <summary>
	/// The DXceedFtpEvents interface prototypes
	/// </summary>	
	[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
	[Guid("ff8da191-3574-11d4-8068-0060082ae372")]
	 public interface DXceedFtpEvents
	{
		/// <summary>
		/// The DispIds here must match the component's event dispatch IDs. Renumbering one would
		/// route that event to the wrong method, or drop it.
		/// </summary>
		[DispId(600)]
		void Disconnected();
		[DispId(601)]
		void FileMatched(ref object vaFolderItem, ref object vaItemProperties, ref bool pbCancelOperation);
		/// <summary>
		/// Offsets and byte counts are int, so they top out at Int32.MaxValue.
		/// </summary>
		[DispId(602)]
		void FileTransferStatus(SolreLor.EXFTransferDirection eTransferDirection, int lFirstByte, int lBytesTransferred, bool bMemoryFile, string sLocalFilename, string sRemoteFilename);
		/// <summary>
		/// out parameters must be assigned on every path back to COM. The multicaster always copies
		/// them from the event args after raising the event.
		/// </summary>
		[DispId(603)]
		void ListingFolderItem(string sFolderItem, out bool bCancelOperation);
		[DispId(604)]
		void LoggingCommandLine(string sCommandLine);
		[DispId(605)]
		void ParsingListLine(string sLine, ref object vaItemProperties, ref bool pbItemRecognized);
		[DispId(606)]
		void ProcessCompleted(SolreLor.EXFError eStatus);
		[DispId(607)]
		void ReceivingFile(int lFileSize, string sLocalFilename, bool bAppend, out bool bCancelOperation, out int lOffset);
		[DispId(608)]
		void ReceivingMemoryFileData(ref object vaData, bool bEndOfData, out bool bCancelOperation);
		[DispId(609)]
		void ReplacingFile(ref object vaFolderItem, ref object vaItemProperties, out bool bCancelOperation);
		[DispId(610)]
		void ScanningFolder(string sFolder, ref object vaFolderList);
		[DispId(611)]
		void SendingFile(int lFileSize, string sLocalFilename, bool bAppend, out bool bCancelOperation, out int lOffset);
		[DispId(612)]
		void SkippingFile(ref object vaFolderItem, ref object vaItemProperties, ref bool pbKeepLooping);
		[DispId(613)]
		void AccountRequired(out string sAccountName);
		[DispId(614)]
		void PasswordRequired(string sUserName, out string sPassword);
	}



	/// <summary>
	/// Multicasts the COM event to the appropriate .NET delegate.
	/// </summary>	
	[ClassInterface(ClassInterfaceType.None)]
	[ComSourceInterfaces(typeof(SolreLor.DXceedFtpEvents))]
	public class AxXceedFtpEventMulticaster : MarshalByRefObject, DXceedFtpEvents
	{
		/// <summary>
		/// The control that owns this sink. Each event is forwarded to it, and it is set once in
		/// the constructor.
		/// </summary>
		AxXceedFtp parent;

		public AxXceedFtpEventMulticaster(AxXceedFtp parent)
		{
			// A null parent would make every event handler below throw inside a COM callback, so
			// it is rejected up front.
			if(parent == null)
			{
				throw new ArgumentNullException();
			}

			this.parent = parent;
		}

		///
		/// A function that handles the Disconnected COM event.
		///
		public void Disconnected()
		{
			parent.RaiseOnDisconnected(parent,new System.EventArgs());
		}
		///
		/// A function that handles the FileMatched COM event.
		///
		public void FileMatched(ref object vaFolderItem, ref object vaItemProperties, ref bool pbCancelOperation)
		{
			// Only pbCancelOperation is copied back after the handlers run. If a handler replaces
			// vaFolderItem or vaItemProperties on the args, that change does not reach the
			// component.
			DXceedFtpEvents_FileMatchedEvent e =new DXceedFtpEvents_FileMatchedEvent(vaFolderItem, vaItemProperties, pbCancelOperation);
			parent.RaiseOnFileMatched(parent,e);
			// With no handlers attached, the value the component passed in is returned unchanged.
			pbCancelOperation = e.pbCancelOperation;
		}

		///
		/// A function that handles the FileTransferStatus COM event.
		///
		public void FileTransferStatus(SolreLor.EXFTransferDirection eTransferDirection, int lFirstByte, int lBytesTransferred, bool bMemoryFile, string sLocalFilename, string sRemoteFilename)
		{
			DXceedFtpEvents_FileTransferStatusEvent e =new DXceedFtpEvents_FileTransferStatusEvent(eTransferDirection, lFirstByte, lBytesTransferred, bMemoryFile, sLocalFilename, sRemoteFilename);
			parent.RaiseOnFileTransferStatus(parent,e);
		}

		///
		/// A function that handles the ListingFolderItem COM event.
		///
		public void ListingFolderItem(string sFolderItem, out bool bCancelOperation)
		{
			// bCancelOperation starts as false in the args. With no handler attached, the listing
			// continues.
			DXceedFtpEvents_ListingFolderItemEvent e =new DXceedFtpEvents_ListingFolderItemEvent(sFolderItem);
			parent.RaiseOnListingFolderItem(parent,e);
			// Out value back to COM: it is whatever the last handler left in the args.
			bCancelOperation = e.bCancelOperation;
		}

		///
		/// A function that handles the LoggingCommandLine COM event.
		///
		public void LoggingCommandLine(string sCommandLine)
		{
			DXceedFtpEvents_LoggingCommandLineEvent e =new DXceedFtpEvents_LoggingCommandLineEvent(sCommandLine);
			parent.RaiseOnLoggingCommandLine(parent,e);
		}

		///
		/// A function that handles the ParsingListLine COM event.
		///
		public void ParsingListLine(string sLine, ref object vaItemProperties, ref bool pbItemRecognized)
		{
			DXceedFtpEvents_ParsingListLineEvent e =new DXceedFtpEvents_ParsingListLineEvent(sLine, vaItemProperties, pbItemRecognized);
			parent.RaiseOnParsingListLine(parent,e);
			// Only the recognised flag is returned. Changes to vaItemProperties made through the
			// args are not copied back.
			pbItemRecognized = e.pbItemRecognized;
		}

		///
		/// A function that handles the ProcessCompleted COM event.
		///
		public void ProcessCompleted(SolreLor.EXFError eStatus)
		{
			DXceedFtpEvents_ProcessCompletedEvent e =new DXceedFtpEvents_ProcessCompletedEvent(eStatus);
			parent.RaiseOnProcessCompleted(parent,e);
		}

		///
		/// A function that handles the ReceivingFile COM event.
		///
		public void ReceivingFile(int lFileSize, string sLocalFilename, bool bAppend, out bool bCancelOperation, out int lOffset)
		{
			// bCancelOperation and lOffset default to false and 0, so with no handler the transfer
			// goes ahead from offset 0.
			DXceedFtpEvents_ReceivingFileEvent e =new DXceedFtpEvents_ReceivingFileEvent(lFileSize, sLocalFilename, bAppend);
			parent.RaiseOnReceivingFile(parent,e);
			bCancelOperation = e.bCancelOperation;
			// The offset a handler sets, for example to resume, is handed back to the component as
			// the starting position.
			lOffset = e.lOffset;
		}

		///
		/// A function that handles the ReceivingMemoryFileData COM event.
		///
		public void ReceivingMemoryFileData(ref object vaData, bool bEndOfData, out bool bCancelOperation)
		{
			DXceedFtpEvents_ReceivingMemoryFileDataEvent e =new DXceedFtpEvents_ReceivingMemoryFileDataEvent(vaData, bEndOfData);
			parent.RaiseOnReceivingMemoryFileData(parent,e);
			// With no handler attached, the transfer is not cancelled, and the data in vaData is
			// simply dropped.
			bCancelOperation = e.bCancelOperation;
		}

		///
		/// A function that handles the ReplacingFile COM event.
		///
		public void ReplacingFile(ref object vaFolderItem, ref object vaItemProperties, out bool bCancelOperation)
		{
			DXceedFtpEvents_ReplacingFileEvent e =new DXceedFtpEvents_ReplacingFileEvent(vaFolderItem, vaItemProperties);
			parent.RaiseOnReplacingFile(parent,e);
			bCancelOperation = e.bCancelOperation;
		}

		///
		/// A function that handles the ScanningFolder COM event.
		///
		public void ScanningFolder(string sFolder, ref object vaFolderList)
		{
			DXceedFtpEvents_ScanningFolderEvent e =new DXceedFtpEvents_ScanningFolderEvent(sFolder, vaFolderList);
			parent.RaiseOnScanningFolder(parent,e);
			// ScanningFolder is the only event that writes a by-reference object back. A handler
			// may replace the folder list that the component uses next.
			vaFolderList = e.vaFolderList;
		}

		///
		/// A function that handles the SendingFile COM event.
		///
		public void SendingFile(int lFileSize, string sLocalFilename, bool bAppend, out bool bCancelOperation, out int lOffset)
		{
			// Same defaults as ReceivingFile: no cancel, and offset 0 unless a handler sets one.
			DXceedFtpEvents_SendingFileEvent e =new DXceedFtpEvents_SendingFileEvent(lFileSize, sLocalFilename, bAppend);
			parent.RaiseOnSendingFile(parent,e);
			bCancelOperation = e.bCancelOperation;
			lOffset = e.lOffset;
		}

		///
		/// A function that handles the SkippingFile COM event.
		///
		public void SkippingFile(ref object vaFolderItem, ref object vaItemProperties, ref bool pbKeepLooping)
		{
			DXceedFtpEvents_SkippingFileEvent e =new DXceedFtpEvents_SkippingFileEvent(vaFolderItem, vaItemProperties, pbKeepLooping);
			parent.RaiseOnSkippingFile(parent,e);
			// pbKeepLooping is returned unchanged unless a handler clears it.
			pbKeepLooping = e.pbKeepLooping;
		}

		///
		/// A function that handles the AccountRequired COM event.
		///
		public void AccountRequired(out string sAccountName)
		{
			DXceedFtpEvents_AccountRequiredEvent e =new DXceedFtpEvents_AccountRequiredEvent();
			parent.RaiseOnAccountRequired(parent,e);
			// If no handler sets sAccountName, a null string is returned to the component.
			sAccountName = e.sAccountName;
		}

		///
		/// A function that handles the PasswordRequired COM event.
		///
		public void PasswordRequired(string sUserName, out string sPassword)
		{
			DXceedFtpEvents_PasswordRequiredEvent e =new DXceedFtpEvents_PasswordRequiredEvent(sUserName);
			parent.RaiseOnPasswordRequired(parent,e);
			// If no handler answers, sPassword goes back as null. What the component does with a
			// null password is up to it.
			sPassword = e.sPassword;
		}

	}

	/// <summary>
	/// Class that holds the parameters of the COM event FileMatched
	/// </summary>	
	public class DXceedFtpEvents_FileMatchedEvent : System.EventArgs
	{
		public System.Object vaFolderItem;

		public System.Object vaItemProperties;

		public bool pbCancelOperation;

		public DXceedFtpEvents_FileMatchedEvent(System.Object vaFolderItem, System.Object vaItemProperties, bool pbCancelOperation)
		{
			this.vaFolderItem = vaFolderItem;
			this.vaItemProperties = vaItemProperties;
			this.pbCancelOperation = pbCancelOperation;
		}
	}
	/// <summary>
	/// Delegate to handle the COM event FileMatched
	/// </summary>	
	public delegate void DXceedFtpEvents_FileMatchedEventHandler(object sender, DXceedFtpEvents_FileMatchedEvent e);

	/// <summary>
	/// Class that holds the parameters of the COM event FileTransferStatus
	/// </summary>	
	public class DXceedFtpEvents_FileTransferStatusEvent : System.EventArgs
	{
		public SolreLor.EXFTransferDirection eTransferDirection;

		public int lFirstByte;

		public int lBytesTransferred;

		public bool bMemoryFile;

		public string sLocalFilename;

		public string sRemoteFilename;

		public DXceedFtpEvents_FileTransferStatusEvent(SolreLor.EXFTransferDirection eTransferDirection, int lFirstByte, int lBytesTransferred, bool bMemoryFile, string sLocalFilename, string sRemoteFilename)
		{
			this.eTransferDirection = eTransferDirection;
			this.lFirstByte = lFirstByte;
			this.lBytesTransferred = lBytesTransferred;
			this.bMemoryFile = bMemoryFile;
			this.sLocalFilename = sLocalFilename;
			this.sRemoteFilename = sRemoteFilename;
		}
	}
	/// <summary>
	/// Delegate to handle the COM event FileTransferStatus
	/// </summary>	
	public delegate void DXceedFtpEvents_FileTransferStatusEventHandler(object sender, DXceedFtpEvents_FileTransferStatusEvent e);

	/// <summary>
	/// Class that holds the parameters of the COM event ListingFolderItem
	/// </summary>	
	public class DXceedFtpEvents_ListingFolderItemEvent : System.EventArgs
	{
		public string sFolderItem;
		/// <summary>
		/// Starts as false, and is read back by the multicaster after the handlers have run.
		/// </summary>
		public bool bCancelOperation;

		public DXceedFtpEvents_ListingFolderItemEvent(string sFolderItem)
		{
			this.sFolderItem = sFolderItem;
		}
	}
	/// <summary>
	/// Delegate to handle the COM event ListingFolderItem
	/// </summary>	
	public delegate void DXceedFtpEvents_ListingFolderItemEventHandler(object sender, DXceedFtpEvents_ListingFolderItemEvent e);

	/// <summary>
	/// Class that holds the parameters of the COM event LoggingCommandLine
	/// </summary>	
	public class DXceedFtpEvents_LoggingCommandLineEvent : System.EventArgs
	{
		public string sCommandLine;

		public DXceedFtpEvents_LoggingCommandLineEvent(string sCommandLine)
		{
			this.sCommandLine = sCommandLine;
		}
	}
	/// <summary>
	/// Delegate to handle the COM event LoggingCommandLine
	/// </summary>	
	public delegate void DXceedFtpEvents_LoggingCommandLineEventHandler(object sender, DXceedFtpEvents_LoggingCommandLineEvent e);

	/// <summary>
	/// Class that holds the parameters of the COM event ParsingListLine
	/// </summary>	
	public class DXceedFtpEvents_ParsingListLineEvent : System.EventArgs
	{
		public string sLine;

		public System.Object vaItemProperties;

		public bool pbItemRecognized;

		public DXceedFtpEvents_ParsingListLineEvent(string sLine, System.Object vaItemProperties, bool pbItemRecognized)
		{
			this.sLine = sLine;
			this.vaItemProperties = vaItemProperties;
			this.pbItemRecognized = pbItemRecognized;
		}
	}
	/// <summary>
	/// Delegate to handle the COM event ParsingListLine
	/// </summary>	
	public delegate void DXceedFtpEvents_ParsingListLineEventHandler(object sender, DXceedFtpEvents_ParsingListLineEvent e);

	/// <summary>
	/// Class that holds the parameters of the COM event ProcessCompleted
	/// </summary>	
	public class DXceedFtpEvents_ProcessCompletedEvent : System.EventArgs
	{
		public SolreLor.EXFError eStatus;

		public DXceedFtpEvents_ProcessCompletedEvent(SolreLor.EXFError eStatus)
		{
			this.eStatus = eStatus;
		}
	}
	/// <summary>
	/// Delegate to handle the COM event ProcessCompleted
	/// </summary>	
	public delegate void DXceedFtpEvents_ProcessCompletedEventHandler(object sender, DXceedFtpEvents_ProcessCompletedEvent e);

	/// <summary>
	/// Class that holds the parameters of the COM event ReceivingFile
	/// </summary>	
	public class DXceedFtpEvents_ReceivingFileEvent : System.EventArgs
	{
		public int lFileSize;
		/// <summary>
		/// Both outputs start at their defaults, false and 0, until a handler sets them.
		/// </summary>
		public bool bCancelOperation;
		public int lOffset;

		public string sLocalFilename;

		public bool bAppend;

		public DXceedFtpEvents_ReceivingFileEvent(int lFileSize, string sLocalFilename, bool bAppend)
		{
			this.lFileSize = lFileSize;
			this.sLocalFilename = sLocalFilename;
			this.bAppend = bAppend;
		}
	}
	/// <summary>
	/// Delegate to handle the COM event ReceivingFile
	/// </summary>	
	public delegate void DXceedFtpEvents_ReceivingFileEventHandler(object sender, DXceedFtpEvents_ReceivingFileEvent e);

	/// <summary>
	/// Class that holds the parameters of the COM event ReceivingMemoryFileData
	/// </summary>	
	public class DXceedFtpEvents_ReceivingMemoryFileDataEvent : System.EventArgs
	{
		public System.Object vaData;

		public bool bEndOfData;

		/// <summary>
		/// Set this to true to stop the memory transfer. It is read once the handlers return.
		/// </summary>
		public bool bCancelOperation;

		public DXceedFtpEvents_ReceivingMemoryFileDataEvent(System.Object vaData, bool bEndOfData)
		{
			this.vaData = vaData;
			this.bEndOfData = bEndOfData;
		}
	}
	/// <summary>
	/// Delegate to handle the COM event ReceivingMemoryFileData
	/// </summary>	
	public delegate void DXceedFtpEvents_ReceivingMemoryFileDataEventHandler(object sender, DXceedFtpEvents_ReceivingMemoryFileDataEvent e);

	/// <summary>
	/// Class that holds the parameters of the COM event ReplacingFile
	/// </summary>	
	public class DXceedFtpEvents_ReplacingFileEvent : System.EventArgs
	{
		public System.Object vaFolderItem;

		public System.Object vaItemProperties;

		public bool bCancelOperation;

		public DXceedFtpEvents_ReplacingFileEvent(System.Object vaFolderItem, System.Object vaItemProperties)
		{
			this.vaFolderItem = vaFolderItem;
			this.vaItemProperties = vaItemProperties;
		}
	}
	/// <summary>
	/// Delegate to handle the COM event ReplacingFile
	/// </summary>	
	public delegate void DXceedFtpEvents_ReplacingFileEventHandler(object sender, DXceedFtpEvents_ReplacingFileEvent e);

	/// <summary>
	/// Class that holds the parameters of the COM event ScanningFolder
	/// </summary>	
	public class DXceedFtpEvents_ScanningFolderEvent : System.EventArgs
	{
		public string sFolder;

		public System.Object vaFolderList;

		public DXceedFtpEvents_ScanningFolderEvent(string sFolder, System.Object vaFolderList)
		{
			this.sFolder = sFolder;
			this.vaFolderList = vaFolderList;
		}
	}
	/// <summary>
	/// Delegate to handle the COM event ScanningFolder
	/// </summary>	
	public delegate void DXceedFtpEvents_ScanningFolderEventHandler(object sender, DXceedFtpEvents_ScanningFolderEvent e);

	/// <summary>
	/// Class that holds the parameters of the COM event SendingFile
	/// </summary>	
	public class DXceedFtpEvents_SendingFileEvent : System.EventArgs
	{
		public int lFileSize;

		public string sLocalFilename;

		public bool bAppend;
		/// <summary>
		/// Output fields read back by the multicaster, the same as for ReceivingFile.
		/// </summary>
		public bool bCancelOperation;
		public int lOffset;

		public DXceedFtpEvents_SendingFileEvent(int lFileSize, string sLocalFilename, bool bAppend)
		{
			this.lFileSize = lFileSize;
			this.sLocalFilename = sLocalFilename;
			this.bAppend = bAppend;
		}
	}
	/// <summary>
	/// Delegate to handle the COM event SendingFile
	/// </summary>	
	public delegate void DXceedFtpEvents_SendingFileEventHandler(object sender, DXceedFtpEvents_SendingFileEvent e);

	/// <summary>
	/// Class that holds the parameters of the COM event SkippingFile
	/// </summary>	
	public class DXceedFtpEvents_SkippingFileEvent : System.EventArgs
	{
		public System.Object vaFolderItem;

		public System.Object vaItemProperties;

		public bool pbKeepLooping;

		public DXceedFtpEvents_SkippingFileEvent(System.Object vaFolderItem, System.Object vaItemProperties, bool pbKeepLooping)
		{
			this.vaFolderItem = vaFolderItem;
			this.vaItemProperties = vaItemProperties;
			this.pbKeepLooping = pbKeepLooping;
		}
	}
	/// <summary>
	/// Delegate to handle the COM event SkippingFile
	/// </summary>	
	public delegate void DXceedFtpEvents_SkippingFileEventHandler(object sender, DXceedFtpEvents_SkippingFileEvent e);

	/// <summary>
	/// Class that holds the parameters of the COM event AccountRequired
	/// </summary>	
	public class DXceedFtpEvents_AccountRequiredEvent : System.EventArgs
	{
		/// <summary>
		/// Output only. It must be set by a handler, or a null account name goes back to the
		/// component.
		/// </summary>
		public string sAccountName;

		public DXceedFtpEvents_AccountRequiredEvent()
		{
		}
	}
	/// <summary>
	/// Delegate to handle the COM event AccountRequired
	/// </summary>	
	public delegate void DXceedFtpEvents_AccountRequiredEventHandler(object sender, DXceedFtpEvents_AccountRequiredEvent e);

	/// <summary>
	/// Class that holds the parameters of the COM event PasswordRequired
	/// </summary>	
	public class DXceedFtpEvents_PasswordRequiredEvent : System.EventArgs
	{
		public string sUserName;

		/// <summary>
		/// Output only. It is returned as null when no handler fills it in.
		/// </summary>
		public string sPassword;

		public DXceedFtpEvents_PasswordRequiredEvent(string sUserName)
		{
			this.sUserName = sUserName;
		}
	}
	/// <summary>
	/// Delegate to handle the COM event PasswordRequired
	/// </summary>	
	public delegate void DXceedFtpEvents_PasswordRequiredEventHandler(object sender, DXceedFtpEvents_PasswordRequiredEvent e);
}
