/*
 * Receives the callbacks declared by DXceedFtpEvents and passes each one on to a delegate kept in
 * a public field with a matching name. Each interface method checks its own field and, when a
 * delegate is set, calls it with the same arguments in the same order; when the field is null the
 * call does nothing. Ref parameters pass straight through, so any value a handler writes into them
 * is what the caller sees after the method returns. The fields share no other state, and no method
 * depends on another having run first.
 */
namespace SolreLor
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// ClassInterfaceType.None stops COM from generating a class interface, so the type is reached
    /// through COM only via the interfaces it implements. FHidden marks it as hidden in type
    /// library browsers.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None), TypeLibType(TypeLibTypeFlags.FHidden)]
    public sealed class DXceedFtpEvents_SinkHelper : DXceedFtpEvents
    {
        /// <summary>
        /// Each delegate field is public and may be set, replaced or cleared at any time, and a
        /// null field turns the matching callback into a no-op. A multicast delegate runs every
        /// handler in its list, and for ref parameters each handler sees the value left by the one
        /// before it.
        /// </summary>
        public DXceedFtpEvents_DisconnectedEventHandler m_DisconnectedDelegate;
        public DXceedFtpEvents_FileMatchedEventHandler m_FileMatchedDelegate;
        public DXceedFtpEvents_FileTransferStatusEventHandler m_FileTransferStatusDelegate;
        public DXceedFtpEvents_ListingFolderItemEventHandler m_ListingFolderItemDelegate;
        public DXceedFtpEvents_LoggingCommandLineEventHandler m_LoggingCommandLineDelegate;
        public DXceedFtpEvents_ParsingListLineEventHandler m_ParsingListLineDelegate;
        public DXceedFtpEvents_ProcessCompletedEventHandler m_ProcessCompletedDelegate;
        public DXceedFtpEvents_ReceivingFileEventHandler m_ReceivingFileDelegate;
        public DXceedFtpEvents_ReceivingMemoryFileDataEventHandler m_ReceivingMemoryFileDataDelegate;
        public DXceedFtpEvents_ReplacingFileEventHandler m_ReplacingFileDelegate;
        public DXceedFtpEvents_ScanningFolderEventHandler m_ScanningFolderDelegate;
        public DXceedFtpEvents_SendingFileEventHandler m_SendingFileDelegate;
        public DXceedFtpEvents_SkippingFileEventHandler m_SkippingFileDelegate;
        public DXceedFtpEvents_AccountRequiredEventHandler m_AccountRequiredDelegate;
        public DXceedFtpEvents_PasswordRequiredEventHandler m_PasswordRequiredDelegate;
        /// <summary>
        /// Set to zero by the constructor and not read anywhere in this class.
        /// </summary>
        public int m_dwCookie;

        /// <summary>
        /// Internal, so instances can be created only by code in the same assembly. Reference
        /// fields would start null and the int would start at zero even without these assignments,
        /// so they only make the starting state explicit.
        /// </summary>
        internal DXceedFtpEvents_SinkHelper()
        {
            this.m_dwCookie = 0;
            this.m_DisconnectedDelegate = null;
            this.m_FileMatchedDelegate = null;
            this.m_FileTransferStatusDelegate = null;
            this.m_ListingFolderItemDelegate = null;
            this.m_LoggingCommandLineDelegate = null;
            this.m_ParsingListLineDelegate = null;
            this.m_ProcessCompletedDelegate = null;
            this.m_ReceivingFileDelegate = null;
            this.m_ReceivingMemoryFileDataDelegate = null;
            this.m_ReplacingFileDelegate = null;
            this.m_ScanningFolderDelegate = null;
            this.m_SendingFileDelegate = null;
            this.m_SkippingFileDelegate = null;
            this.m_AccountRequiredDelegate = null;
            this.m_PasswordRequiredDelegate = null;
        }

        /// <summary>
        /// Takes no arguments, so the handler learns only that the callback fired.
        /// </summary>
        public void Disconnected()
        {
            if (this.m_DisconnectedDelegate != null)
            {
                this.m_DisconnectedDelegate();
            }
        }

        /// <summary>
        /// blSkipItem is passed by ref so a handler can set it and have the new value returned to
        /// the caller. With no handler it keeps whatever value the caller supplied.
        /// </summary>
        public void FileMatched(string bstrFileName, System.DateTime dtFileDate, int lFileSize, EXFFolderItemType lItemType, string bstrItemDescription, ref bool blSkipItem)
        {
            if (this.m_FileMatchedDelegate != null)
            {
                this.m_FileMatchedDelegate(bstrFileName, dtFileDate, lFileSize, lItemType, bstrItemDescription, ref blSkipItem);
            }
        }

        /// <summary>
        /// All thirteen progress values are forwarded unchanged and in declaration order. Nothing
        /// here checks or recomputes the percentages or rates, so a handler sees exactly what the
        /// caller sent.
        /// </summary>
        public void FileTransferStatus(string bstrFileName, string bstrFolderPath, int lFileSize, int lFileBytesSent, short fPercentDoneFile, int lTotalFiles, int lFilesSent, short fPercentDoneAll, int lTotalBytes, int lBytesSent, short fPercentDoneBytes, int lFileRate, int lOverallRate)
        {
            if (this.m_FileTransferStatusDelegate != null)
            {
                this.m_FileTransferStatusDelegate(bstrFileName, bstrFolderPath, lFileSize, lFileBytesSent, fPercentDoneFile, lTotalFiles, lFilesSent, fPercentDoneAll, lTotalBytes, lBytesSent, fPercentDoneBytes, lFileRate, lOverallRate);
            }
        }

        public void ListingFolderItem(string bstrFileName, System.DateTime dtItemDate, int lItemSize, EXFFolderItemType lItemType, string bstrItemDescription)
        {
            if (this.m_ListingFolderItemDelegate != null)
            {
                this.m_ListingFolderItemDelegate(bstrFileName, dtItemDate, lItemSize, lItemType, bstrItemDescription);
            }
        }

        public void LoggingCommandLine(string bstrCommandLine, EXFCommandType lCommandType)
        {
            if (this.m_LoggingCommandLineDelegate != null)
            {
                this.m_LoggingCommandLineDelegate(bstrCommandLine, lCommandType);
            }
        }

        /// <summary>
        /// Only bstrLineString is passed in by value. The six ref arguments let a handler write the
        /// name, date, size, item type, description and skip flag back to the caller, and with no
        /// handler they come back exactly as passed.
        /// </summary>
        public void ParsingListLine(string bstrLineString, ref string pbstrFileName, ref System.DateTime pdtItemDate, ref int plItemSize, ref EXFFolderItemType plItemType, ref string pbstrItemDescription, ref bool pblSkipLine)
        {
            if (this.m_ParsingListLineDelegate != null)
            {
                this.m_ParsingListLineDelegate(bstrLineString, ref pbstrFileName, ref pdtItemDate, ref plItemSize, ref plItemType, ref pbstrItemDescription, ref pblSkipLine);
            }
        }

        public void ProcessCompleted(EXFState lFinalState, EXFError lErrorCode)
        {
            if (this.m_ProcessCompletedDelegate != null)
            {
                this.m_ProcessCompletedDelegate(lFinalState, lErrorCode);
            }
        }

        /// <summary>
        /// pbstrDestFile is by ref, so a handler may replace the destination path and the caller
        /// receives the new string.
        /// </summary>
        public void ReceivingFile(string bstrSourceFile, ref string pbstrDestFile, int lFileSize)
        {
            if (this.m_ReceivingFileDelegate != null)
            {
                this.m_ReceivingFileDelegate(bstrSourceFile, ref pbstrDestFile, lFileSize);
            }
        }

        /// <summary>
        /// pvarBytes is an object passed by ref, so a handler may read it or replace it.
        /// blLastChunk is forwarded unchanged.
        /// </summary>
        public void ReceivingMemoryFileData(string bstrSourceFile, int lFileSize, ref object pvarBytes, bool blLastChunk)
        {
            if (this.m_ReceivingMemoryFileDataDelegate != null)
            {
                this.m_ReceivingMemoryFileDataDelegate(bstrSourceFile, lFileSize, ref pvarBytes, blLastChunk);
            }
        }

        /// <summary>
        /// Both bstrDestinationFile and leAction are by ref, so a handler can change the target
        /// path and the chosen EXFReplaceAction. bstrDestinationDate arrives as a string, while
        /// dtSourceDate is a DateTime.
        /// </summary>
        public void ReplacingFile(ref string bstrDestinationFile, System.DateTime dtSourceDate, int lSourceSize, string bstrDestinationDate, ref EXFReplaceAction leAction)
        {
            if (this.m_ReplacingFileDelegate != null)
            {
                this.m_ReplacingFileDelegate(ref bstrDestinationFile, dtSourceDate, lSourceSize, bstrDestinationDate, ref leAction);
            }
        }

        /// <summary>
        /// blStopScanning goes back to the caller by ref, holding whatever the last handler set, or
        /// the caller's own value if no handler ran.
        /// </summary>
        public void ScanningFolder(string bstrFolderPath, ref bool blStopScanning)
        {
            if (this.m_ScanningFolderDelegate != null)
            {
                this.m_ScanningFolderDelegate(bstrFolderPath, ref blStopScanning);
            }
        }

        public void SendingFile(string bstrSourceFile, ref string pbstrDestFile, int lFileSize)
        {
            if (this.m_SendingFileDelegate != null)
            {
                this.m_SendingFileDelegate(bstrSourceFile, ref pbstrDestFile, lFileSize);
            }
        }

        public void SkippingFile(string bstrFileName, string bstrItemPath, EXFError lSkipReason)
        {
            if (this.m_SkippingFileDelegate != null)
            {
                this.m_SkippingFileDelegate(bstrFileName, bstrItemPath, lSkipReason);
            }
        }

        /// <summary>
        /// The account string is by ref, so whatever a handler assigns is what the caller receives.
        /// Without a handler it is returned unchanged.
        /// </summary>
        public void AccountRequired(ref string pbstrAccount)
        {
            if (this.m_AccountRequiredDelegate != null)
            {
                this.m_AccountRequiredDelegate(ref pbstrAccount);
            }
        }

        /// <summary>
        /// As with the account callback, the password reaches the caller only through the ref
        /// argument, and it stays as passed when no delegate is set.
        /// </summary>
        public void PasswordRequired(ref string pbstrPassword)
        {
            if (this.m_PasswordRequiredDelegate != null)
            {
                this.m_PasswordRequiredDelegate(ref pbstrPassword);
            }
        }
    }
}
