/*
 * Hosts a COM FTP component in Windows Forms and carries its callbacks into .NET events. The
 * native control calls the DXceedFtpEvents methods of AxXceedFtpEventMulticaster. Each method
 * packs its arguments into an event object of the matching class and passes it to its parent
 * AxXceedFtp through a RaiseOn method. It then copies the fields a handler may have changed back
 * into the caller's ref parameters, so handlers answer the component by writing to the event
 * object. AxXceedQuickFtp is a separate AxHost that forwards transfer calls straight to the native
 * interface it gets in AttachInterfaces, and every call throws InvalidActiveXStateException until
 * that interface is attached.
 */
namespace AxSolreLor
{
    using Microsoft.Win32;
    using System;
    using System.ComponentModel;
    using System.ComponentModel.Design;
    using System.Runtime.InteropServices;
    using System.Windows.Forms;
    using SolreLor;

    /// <summary>
    /// Each delegate pairs with the event class of the same stem, and the multicaster passes that
    /// event object to the parent's RaiseOn method of the same name.
    /// </summary>
    public delegate void DXceedFtpEvents_AccountRequiredEventHandler(object sender,
        DXceedFtpEvents_AccountRequiredEvent e);

    public delegate void DXceedFtpEvents_FileMatchedEventHandler(object sender,
        DXceedFtpEvents_FileMatchedEvent e);

    public delegate void DXceedFtpEvents_FileTransferStatusEventHandler(object sender,
        DXceedFtpEvents_FileTransferStatusEvent e);

    public delegate void DXceedFtpEvents_ListingFolderItemEventHandler(object sender,
        DXceedFtpEvents_ListingFolderItemEvent e);

    public delegate void DXceedFtpEvents_LoggingCommandLineEventHandler(object sender,
        DXceedFtpEvents_LoggingCommandLineEvent e);

    public delegate void DXceedFtpEvents_ParsingListLineEventHandler(object sender,
        DXceedFtpEvents_ParsingListLineEvent e);

    public delegate void DXceedFtpEvents_PasswordRequiredEventHandler(object sender,
        DXceedFtpEvents_PasswordRequiredEvent e);

    public delegate void DXceedFtpEvents_ProcessCompletedEventHandler(object sender,
        DXceedFtpEvents_ProcessCompletedEvent e);

    public delegate void DXceedFtpEvents_ReceivingFileEventHandler(object sender,
        DXceedFtpEvents_ReceivingFileEvent e);

    public delegate void DXceedFtpEvents_ReceivingMemoryFileDataEventHandler(object sender,
        DXceedFtpEvents_ReceivingMemoryFileDataEvent e);

    public delegate void DXceedFtpEvents_ReplacingFileEventHandler(object sender,
        DXceedFtpEvents_ReplacingFileEvent e);

    public delegate void DXceedFtpEvents_ScanningFolderEventHandler(object sender, 
        DXceedFtpEvents_ScanningFolderEvent e);

    public delegate void DXceedFtpEvents_SendingFileEventHandler(object sender,
        DXceedFtpEvents_SendingFileEvent e);

    public delegate void DXceedFtpEvents_SkippingFileEventHandler(object sender,
        DXceedFtpEvents_SkippingFileEvent e);

    /// <summary>
    /// Only bSkipFile travels back to the component: FileMatched copies it into its ref parameter
    /// after raising, and edits to the other fields are dropped.
    /// </summary>
    public class DXceedFtpEvents_FileMatchedEvent
    {
        public string sFilename;
        public System.DateTime dtDate;
        /// <summary>
        /// Held as a signed 32-bit int, so it can carry sizes up to 2,147,483,647 bytes.
        /// </summary>
        public int lFileSize;
        public SolreLor.EXFFolderItemType eItemType;
        public string sUserData;
        public bool bSkipFile;

        public DXceedFtpEvents_FileMatchedEvent( string sFilename, System.DateTime dtDate, int lFileSize, SolreLor.EXFFolderItemType eItemType, string sUserData, bool bSkipFile )
        {
            this.sFilename = sFilename;
            this.dtDate = dtDate;
            this.lFileSize = lFileSize;
            this.eItemType = eItemType;
            this.sUserData = sUserData;
            this.bSkipFile = bSkipFile;
        }
    }

    /// <summary>
    /// Progress snapshot built from by-value arguments; FileTransferStatus copies nothing back, so
    /// changing these fields has no effect on the transfer.
    /// </summary>
    public class DXceedFtpEvents_FileTransferStatusEvent
    {
        public string sLocalFilename;
        public string sRemoteFilename;
        public int lFileSize;
        public int lBytesTransferred;
        /// <summary>
        /// The percentages are short values taken as given by the component; nothing here computes
        /// them from the byte counts.
        /// </summary>
        public short nBytesPercent;
        public int lTotalSize;
        public int lTotalBytesTransferred;
        public short nTotalBytesPercent;
        public int lTotalFiles;
        public int lTotalFilesTransferred;
        public short nTotalFilesPercent;
        public int lBytesPerSecond;
        public int lTotalBytesPerSecond;

        public DXceedFtpEvents_FileTransferStatusEvent( string sLocalFilename, string sRemoteFilename, int lFileSize, int lBytesTransferred, short nBytesPercent, int lTotalSize, int lTotalBytesTransferred, short nTotalBytesPercent, int lTotalFiles, int lTotalFilesTransferred, short nTotalFilesPercent, int lBytesPerSecond, int lTotalBytesPerSecond )
        {
            this.sLocalFilename = sLocalFilename;
            this.sRemoteFilename = sRemoteFilename;
            this.lFileSize = lFileSize;
            this.lBytesTransferred = lBytesTransferred;
            this.nBytesPercent = nBytesPercent;
            this.lTotalSize = lTotalSize;
            this.lTotalBytesTransferred = lTotalBytesTransferred;
            this.nTotalBytesPercent = nTotalBytesPercent;
            this.lTotalFiles = lTotalFiles;
            this.lTotalFilesTransferred = lTotalFilesTransferred;
            this.nTotalFilesPercent = nTotalFilesPercent;
            this.lBytesPerSecond = lBytesPerSecond;
            this.lTotalBytesPerSecond = lTotalBytesPerSecond;
        }
    }

    /// <summary>
    /// Notice-only: ListingFolderItem returns none of these fields to the component.
    /// </summary>
    public class DXceedFtpEvents_ListingFolderItemEvent
    {
        public string sName;
        public System.DateTime dtDate;
        public int lFileSize;
        public SolreLor.EXFFolderItemType eItemType;
        public string sUserData;

        public DXceedFtpEvents_ListingFolderItemEvent( string sName, System.DateTime dtDate, int lFileSize, SolreLor.EXFFolderItemType eItemType, string sUserData )
        {
            this.sName = sName;
            this.dtDate = dtDate;
            this.lFileSize = lFileSize;
            this.eItemType = eItemType;
            this.sUserData = sUserData;
        }
    }

    /// <summary>
    /// Notice-only: LoggingCommandLine passes the line and its command type, and nothing is
    /// returned.
    /// </summary>
    public class DXceedFtpEvents_LoggingCommandLineEvent
    {
        public string sLine;
        public SolreLor.EXFCommandType eCommandType;

        public DXceedFtpEvents_LoggingCommandLineEvent( string sLine, SolreLor.EXFCommandType eCommandType )
        {
            this.sLine = sLine;
            this.eCommandType = eCommandType;
        }
    }

    /// <summary>
    /// Apart from sLineToParse, every field is copied back by ParsingListLine, so a handler that
    /// parses the line fills in the item fields and sets bParsed in the same object.
    /// </summary>
    public class DXceedFtpEvents_ParsingListLineEvent
    {
        public string sLineToParse;
        public string sName;
        public System.DateTime dtDate;
        public int lFileSize;
        public SolreLor.EXFFolderItemType eItemType;
        public string sUserData;
        /// <summary>
        /// Starts with the value the component passed in; whatever the handler leaves here after
        /// raising becomes the ref result.
        /// </summary>
        public bool bParsed;

        public DXceedFtpEvents_ParsingListLineEvent( string sLineToParse, string sName, System.DateTime dtDate, int lFileSize, SolreLor.EXFFolderItemType eItemType, string sUserData, bool bParsed )
        {
            this.sLineToParse = sLineToParse;
            this.sName = sName;
            this.dtDate = dtDate;
            this.lFileSize = lFileSize;
            this.eItemType = eItemType;
            this.sUserData = sUserData;
            this.bParsed = bParsed;
        }
    }

    /// <summary>
    /// Carries the final state and result code; ProcessCompleted copies nothing back.
    /// </summary>
    public class DXceedFtpEvents_ProcessCompletedEvent
    {
        public SolreLor.EXFState eCompletedState;
        public SolreLor.EXFError eResult;

        public DXceedFtpEvents_ProcessCompletedEvent( SolreLor.EXFState eCompletedState, SolreLor.EXFError eResult )
        {
            this.eCompletedState = eCompletedState;
            this.eResult = eResult;
        }
    }

    /// <summary>
    /// Only sLocalFilename is returned, so a handler can redirect where the received file is
    /// written but cannot alter the remote name or size.
    /// </summary>
    public class DXceedFtpEvents_ReceivingFileEvent
    {
        public string sRemoteFilename;
        public string sLocalFilename;
        public int lFileSize;

        public DXceedFtpEvents_ReceivingFileEvent( string sRemoteFilename, string sLocalFilename, int lFileSize )
        {
            this.sRemoteFilename = sRemoteFilename;
            this.sLocalFilename = sLocalFilename;
            this.lFileSize = lFileSize;
        }
    }

    /// <summary>
    /// vaData is the only field copied back; bEndOfData, the name and the size are for reading
    /// only.
    /// </summary>
    public class DXceedFtpEvents_ReceivingMemoryFileDataEvent
    {
        public string sRemoteFilename;
        public int lFileSize;
        /// <summary>
        /// Typed as object because it crosses the COM boundary as a variant; a handler may replace
        /// it and ReceivingMemoryFileData passes the replacement back.
        /// </summary>
        public object vaData;
        public bool bEndOfData;

        public DXceedFtpEvents_ReceivingMemoryFileDataEvent( string sRemoteFilename, int lFileSize, object vaData, bool bEndOfData )
        {
            this.sRemoteFilename = sRemoteFilename;
            this.lFileSize = lFileSize;
            this.vaData = vaData;
            this.bEndOfData = bEndOfData;
        }
    }

    /// <summary>
    /// sFilename and eAction are returned by ReplacingFile; dtDate, lFileSize and sRemoteFilename
    /// are copied in only.
    /// </summary>
    public class DXceedFtpEvents_ReplacingFileEvent
    {
        public string sFilename;
        public System.DateTime dtDate;
        public int lFileSize;
        public string sRemoteFilename;
        public SolreLor.EXFReplaceAction eAction;

        public DXceedFtpEvents_ReplacingFileEvent( string sFilename, System.DateTime dtDate, int lFileSize, string sRemoteFilename, SolreLor.EXFReplaceAction eAction )
        {
            this.sFilename = sFilename;
            this.dtDate = dtDate;
            this.lFileSize = lFileSize;
            this.sRemoteFilename = sRemoteFilename;
            this.eAction = eAction;
        }
    }

    /// <summary>
    /// Setting bSkipFolder in a handler is passed back to the component through ScanningFolder's
    /// ref parameter.
    /// </summary>
    public class DXceedFtpEvents_ScanningFolderEvent
    {
        public string sFolder;
        public bool bSkipFolder;

        public DXceedFtpEvents_ScanningFolderEvent( string sFolder, bool bSkipFolder ) 
        {
            this.sFolder = sFolder;
            this.bSkipFolder = bSkipFolder;
        }
    }

    /// <summary>
    /// Only sRemoteFilename is returned, so a handler may change the name the file is sent under.
    /// </summary>
    public class DXceedFtpEvents_SendingFileEvent
    {
        public string sLocalFilename;
        public string sRemoteFilename;
        public int lFileSize;

        public DXceedFtpEvents_SendingFileEvent( string sLocalFilename, string sRemoteFilename, int lFileSize )
        {
            this.sLocalFilename = sLocalFilename;
            this.sRemoteFilename = sRemoteFilename;
            this.lFileSize = lFileSize;
        }
    }

    /// <summary>
    /// Reports why a file was skipped; SkippingFile copies nothing back.
    /// </summary>
    public class DXceedFtpEvents_SkippingFileEvent
    {
        public string sLocalFilename;
        public string sRemoteFilename;
        public SolreLor.EXFError eSkippingReason;

        public DXceedFtpEvents_SkippingFileEvent( string sLocalFilename, string sRemoteFilename, SolreLor.EXFError eSkippingReason )
        {
            this.sLocalFilename = sLocalFilename;
            this.sRemoteFilename = sRemoteFilename;
            this.eSkippingReason = eSkippingReason;
        }
    }

    /// <summary>
    /// Starts with the account name the component supplied; the handler's value replaces it in
    /// AccountRequired's ref parameter.
    /// </summary>
    public class DXceedFtpEvents_AccountRequiredEvent
    {
        public string sAccountName;

        public DXceedFtpEvents_AccountRequiredEvent( string sAccountName )
        {
            this.sAccountName = sAccountName;
        }
    }

    /// <summary>
    /// Starts with the password the component supplied; the value left here after raising is
    /// returned through PasswordRequired's ref parameter.
    /// </summary>
    public class DXceedFtpEvents_PasswordRequiredEvent
    {
        public string sPassword;

        public DXceedFtpEvents_PasswordRequiredEvent( string sPassword )
        {
            this.sPassword = sPassword;
        }
    }

    /// <summary>
    /// ClassInterfaceType.None keeps COM from generating a class interface, so COM callers reach
    /// this object only through the DXceedFtpEvents interface it implements.
    /// </summary>
    [ClassInterface( ClassInterfaceType.None )]
    public class AxXceedFtpEventMulticaster : SolreLor.DXceedFtpEvents
   {
        /// <summary>
        /// Every forwarded call uses this object both as the target of the RaiseOn call and as the
        /// sender, so a null parent fails on the first callback.
        /// </summary>
        private AxXceedFtp parent;

        public AxXceedFtpEventMulticaster( AxXceedFtp parent)
        {
            this.parent = parent;
        }

        /// <summary>
        /// The callback has no arguments, so a fresh empty EventArgs is raised.
        /// </summary>
        public virtual void Disconnected()
        {
           System.EventArgs e = new System.EventArgs();
           parent.RaiseOnDisconnected( parent, e );
        }

        /// <summary>
        /// Order matters: the event is built from the incoming values, raised, and only then is
        /// bSkipFile read back, so the handler's choice reaches the ref parameter. If no handler
        /// changes the field, the original value goes back.
        /// </summary>
        public virtual void FileMatched( string sFilename, System.DateTime dtDate, int lFileSize, SolreLor.EXFFolderItemType eItemType, string sUserData, ref bool bSkipFile )
        {
            DXceedFtpEvents_FileMatchedEvent e = new DXceedFtpEvents_FileMatchedEvent( sFilename, dtDate, lFileSize, eItemType, sUserData, bSkipFile );
            parent.RaiseOnFileMatched( parent, e );
            bSkipFile = e.bSkipFile;
        }
        /// <summary>
        /// All thirteen arguments are by value, so the event is raised and nothing is copied back.
        /// </summary>
        public virtual void FileTransferStatus( string sLocalFilename, string sRemoteFilename, int lFileSize, int lBytesTransferred, short nBytesPercent, int lTotalSize, int lTotalBytesTransferred, short nTotalBytesPercent, int lTotalFiles, int lTotalFilesTransferred, short nTotalFilesPercent, int lBytesPerSecond, int lTotalBytesPerSecond )
        {
            DXceedFtpEvents_FileTransferStatusEvent e = new DXceedFtpEvents_FileTransferStatusEvent( sLocalFilename, sRemoteFilename, lFileSize, lBytesTransferred, nBytesPercent, lTotalSize, lTotalBytesTransferred, nTotalBytesPercent, lTotalFiles, lTotalFilesTransferred, nTotalFilesPercent, lBytesPerSecond, lTotalBytesPerSecond );
            parent.RaiseOnFileTransferStatus( parent, e );
       }

        public virtual void ListingFolderItem( string sName, System.DateTime dtDate, int lFileSize, SolreLor.EXFFolderItemType eItemType, string sUserData )
        {
            DXceedFtpEvents_ListingFolderItemEvent e = new DXceedFtpEvents_ListingFolderItemEvent( sName, dtDate, lFileSize, eItemType, sUserData );
            parent.RaiseOnListingFolderItem( parent, e );
        }

        public virtual void LoggingCommandLine( string sLine, SolreLor.EXFCommandType eCommandType )
        {
            DXceedFtpEvents_LoggingCommandLineEvent e = new DXceedFtpEvents_LoggingCommandLineEvent( sLine, eCommandType );
            parent.RaiseOnLoggingCommandLine( parent, e );
        }

        /// <summary>
        /// The six ref parameters are written back in turn from the event after raising. Fields a
        /// handler leaves alone keep the values the event was built from, so with bParsed passed in
        /// as false and nothing set, false is returned.
        /// </summary>
        public virtual void ParsingListLine( string sLineToParse, ref string sName, ref System.DateTime dtDate, ref int lFileSize, ref SolreLor.EXFFolderItemType eItemType, ref string sUserData, ref bool bParsed )
        {
            DXceedFtpEvents_ParsingListLineEvent e = new DXceedFtpEvents_ParsingListLineEvent( sLineToParse, sName, dtDate, lFileSize, eItemType, sUserData, bParsed );
            parent.RaiseOnParsingListLine( parent, e );
            sName = e.sName;
            dtDate = e.dtDate;
            lFileSize = e.lFileSize;
            eItemType = e.eItemType;
            sUserData = e.sUserData;
            bParsed = e.bParsed;
        }

        public virtual void ProcessCompleted( SolreLor.EXFState eCompletedState, SolreLor.EXFError eResult )
        {
            DXceedFtpEvents_ProcessCompletedEvent e = new DXceedFtpEvents_ProcessCompletedEvent( eCompletedState, eResult );
            parent.RaiseOnProcessCompleted( parent, e );
        }

        /// <summary>
        /// sLocalFilename is the only ref parameter; the remote name and size go into the event but
        /// are not read back.
        /// </summary>
        public virtual void ReceivingFile( string sRemoteFilename, ref string sLocalFilename, int lFileSize )
        {
            DXceedFtpEvents_ReceivingFileEvent e = new DXceedFtpEvents_ReceivingFileEvent( sRemoteFilename, sLocalFilename, lFileSize );
            parent.RaiseOnReceivingFile( parent, e );
            sLocalFilename = e.sLocalFilename;
        }

        /// <summary>
        /// The data object is copied back after raising, so a handler that swaps vaData hands its
        /// own object to the component; bEndOfData only tells the handler whether this is the last
        /// block.
        /// </summary>
        public virtual void ReceivingMemoryFileData( string sRemoteFilename, int lFileSize, ref object vaData, bool bEndOfData )
        {
            DXceedFtpEvents_ReceivingMemoryFileDataEvent e = new DXceedFtpEvents_ReceivingMemoryFileDataEvent( sRemoteFilename, lFileSize, vaData, bEndOfData );
            parent.RaiseOnReceivingMemoryFileData( parent, e );
            vaData = e.vaData;
        }

        /// <summary>
        /// Two of the five arguments are ref, and exactly those two, sFilename and eAction, are
        /// read back from the event after raising.
        /// </summary>
        public virtual void ReplacingFile( ref string sFilename, System.DateTime dtDate, int lFileSize, string sRemoteFilename, ref SolreLor.EXFReplaceAction eAction )
        {
            DXceedFtpEvents_ReplacingFileEvent e = new DXceedFtpEvents_ReplacingFileEvent( sFilename, dtDate, lFileSize, sRemoteFilename, eAction );
            parent.RaiseOnReplacingFile( parent, e );
            sFilename = e.sFilename;
            eAction = e.eAction;
        }

        /// <summary>
        /// Same pattern as FileMatched: the skip flag is built in, raised, then read back into the
        /// ref parameter.
        /// </summary>
        public virtual void ScanningFolder( string sFolder, ref bool bSkipFolder )
        {
            DXceedFtpEvents_ScanningFolderEvent e = new DXceedFtpEvents_ScanningFolderEvent( sFolder, bSkipFolder );
            parent.RaiseOnScanningFolder( parent, e );
            bSkipFolder = e.bSkipFolder;
        }

        /// <summary>
        /// The remote name is the only value returned; the local name and size are informational.
        /// </summary>
        public virtual void SendingFile( string sLocalFilename, ref string sRemoteFilename, int lFileSize ) 
        {
            DXceedFtpEvents_SendingFileEvent e = new DXceedFtpEvents_SendingFileEvent( sLocalFilename, sRemoteFilename, lFileSize );
            parent.RaiseOnSendingFile( parent, e );
            sRemoteFilename = e.sRemoteFilename;
        }

        /// <summary>
        /// All arguments are by value, so raising is the whole job.
        /// </summary>
        public virtual void SkippingFile( string sLocalFilename, string sRemoteFilename, SolreLor.EXFError eSkippingReason )
        {
            DXceedFtpEvents_SkippingFileEvent e = new DXceedFtpEvents_SkippingFileEvent( sLocalFilename, sRemoteFilename, eSkippingReason );
            parent.RaiseOnSkippingFile( parent, e );
        }

        /// <summary>
        /// Round trip of one string: the incoming account name seeds the event and the handler's
        /// value is written back.
        /// </summary>
        public virtual void AccountRequired( ref string sAccountName )
        {
            DXceedFtpEvents_AccountRequiredEvent e = new DXceedFtpEvents_AccountRequiredEvent( sAccountName );
            parent.RaiseOnAccountRequired( parent, e );
            sAccountName = e.sAccountName;
        }

        /// <summary>
        /// Same round trip as AccountRequired, for the password.
        /// </summary>
        public virtual void PasswordRequired( ref string sPassword )
        {
            DXceedFtpEvents_PasswordRequiredEvent e = new DXceedFtpEvents_PasswordRequiredEvent( sPassword );
            parent.RaiseOnPasswordRequired( parent, e );
            sPassword = e.sPassword;
        }
    }

    /// <summary>
    /// DesignTimeVisible lets the control appear in the forms designer, and ClsidAttribute names
    /// the COM class the host creates.
    /// </summary>
    [
        DesignTimeVisible(true), 
        System.Windows.Forms.AxHost.ClsidAttribute( "{ff8da193-3574-11d4-8068-0060082ae372}")
    ]
    public class AxXceedQuickFtp : System.Windows.Forms.AxHost
    {
        /// <summary>
        /// Null until AttachInterfaces manages the cast; each public method checks it first and
        /// throws rather than calling through null.
        /// </summary>
        private SolreLor.IXceedQuickFtp ocx;

        /// <summary>
        /// The base constructor receives the same class identifier, written without braces, which
        /// AxHost uses to create the COM control.
        /// </summary>
        public AxXceedQuickFtp() : 
                base("ff8da193-3574-11d4-8068-0060082ae372")
        {
        }

        /// <summary>
        /// Every transfer method follows the same shape: throw InvalidActiveXStateException naming
        /// the method and MethodInvoke when the native interface is missing, otherwise forward all
        /// arguments unchanged.
        /// </summary>
        public virtual void ReceiveFile( string sServerAddress, int lServerPort, string sUserName, string sPassword, string sRemoteFilename, string sLocalFilename, bool bAsciiTransfer)
        {
            if (ocx == null) 
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ReceiveFile", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.ReceiveFile( sServerAddress, lServerPort, sUserName, sPassword, sRemoteFilename, sLocalFilename, bAsciiTransfer );
        }
        
        /// <summary>
        /// Forwards a mask-based download; bProcessSubfolders and sLocalFolder go to the native
        /// call exactly as given.
        /// </summary>
        public virtual void ReceiveMultipleFiles( string sServerAddress, int lServerPort, string sUserName, string sPassword, string sRemoteFileMask, bool bProcessSubfolders, string sLocalFolder, bool bAsciiTransfer )
        {
            if (ocx == null) 
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ReceiveMultipleFiles", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.ReceiveMultipleFiles( sServerAddress, lServerPort, sUserName, sPassword, sRemoteFileMask, bProcessSubfolders, sLocalFolder, bAsciiTransfer );
        }
        
        /// <summary>
        /// Single-file upload, the mirror of ReceiveFile, with local and remote names in the
        /// opposite order.
        /// </summary>
        public virtual void SendFile( string sServerAddress, int lServerPort, string sUserName, string sPassword, string sLocalFilename, string sRemoteFilename, bool bAsciiTransfer )
        {
            if (ocx == null) 
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SendFile", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.SendFile( sServerAddress, lServerPort, sUserName, sPassword, sLocalFilename, sRemoteFilename, bAsciiTransfer );
        }
        
        /// <summary>
        /// Mask-based upload, the mirror of ReceiveMultipleFiles, with local mask and remote folder
        /// swapped in.
        /// </summary>
        public virtual void SendMultipleFiles( string sServerAddress, int lServerPort, string sUserName, string sPassword, string sLocalFileMask, bool bProcessSubfolders, string sRemoteFolder, bool bAsciiTransfer )
        {
            if (ocx == null) 
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("SendMultipleFiles", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.SendMultipleFiles( sServerAddress, lServerPort, sUserName, sPassword, sLocalFileMask, bProcessSubfolders, sRemoteFolder, bAsciiTransfer );
        }

        /// <summary>
        /// Returns whatever boolean the native License call returns; like the other methods it
        /// throws before the call if the interface is not attached.
        /// </summary>
        public virtual bool License( string sLicense )
        {
            if (ocx == null) 
            {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("License", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool sstemp = ocx.License( sLicense );
            return sstemp;
        }
    
        /// <summary>
        /// AxHost calls this once the underlying control exists. GetOcx returns that object and it
        /// is cast to the quick FTP interface. Any exception from the cast is caught and dropped,
        /// so ocx stays null and later method calls throw InvalidActiveXStateException.
        /// </summary>
        protected override void AttachInterfaces()
        {
            try
            {
                this.ocx = (SolreLor.IXceedQuickFtp) this.GetOcx();
            }
            catch (System.Exception)
            {
            }
        }
    }
}
