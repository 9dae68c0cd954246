namespace SolreLor
{
    using System;
    using System.Runtime.InteropServices;

    /// <summary>
    /// The FTP component's event (source) interface. The wrapper's AxXceedFtpEventMulticaster and
    /// DXceedFtpEvents_SinkHelper implement it; the IID is the one DXceedFtpEvents_EventProvider asks
    /// the component's connection point container for. Parameter names follow the wrapper.
    /// </summary>
    [Guid("FF8DA183-3574-11D4-8068-0060082AE372")]
    public interface DXceedFtpEvents
    {
        void Disconnected();
        void FileMatched(string sFilename, DateTime dtDate, int lFileSize, EXFFolderItemType eItemType, string sUserData, ref bool bSkipFile);
        void FileTransferStatus(string sLocalFilename, string sRemoteFilename, int lFileSize, int lBytesTransferred, short nBytesPercent, int lTotalSize, int lTotalBytesTransferred, short nTotalBytesPercent, int lTotalFiles, int lTotalFilesTransferred, short nTotalFilesPercent, int lBytesPerSecond, int lTotalBytesPerSecond);
        void ListingFolderItem(string sName, DateTime dtDate, int lFileSize, EXFFolderItemType eItemType, string sUserData);
        void LoggingCommandLine(string sLine, EXFCommandType eCommandType);
        void ParsingListLine(string sLineToParse, ref string sName, ref DateTime dtDate, ref int lFileSize, ref EXFFolderItemType eItemType, ref string sUserData, ref bool bParsed);
        void ProcessCompleted(EXFState eCompletedState, EXFError eResult);
        void ReceivingFile(string sRemoteFilename, ref string sLocalFilename, int lFileSize);
        void ReceivingMemoryFileData(string sRemoteFilename, int lFileSize, ref object vaData, bool bEndOfData);
        void ReplacingFile(ref string sFilename, DateTime dtDate, int lFileSize, string sRemoteFilename, ref EXFReplaceAction eAction);
        void ScanningFolder(string sFolder, ref bool bSkipFolder);
        void SendingFile(string sLocalFilename, ref string sRemoteFilename, int lFileSize);
        void SkippingFile(string sLocalFilename, string sRemoteFilename, EXFError eSkippingReason);
        void AccountRequired(ref string sAccountName);
        void PasswordRequired(ref string sPassword);
    }

    /// <summary>
    /// The add/remove pairs DXceedFtpEvents_EventProvider implements, one per event.
    /// </summary>
    [ComVisible(false)]
    public interface DXceedFtpEvents_Event
    {
        void add_Disconnected(DXceedFtpEvents_DisconnectedEventHandler handler);
        void remove_Disconnected(DXceedFtpEvents_DisconnectedEventHandler handler);
        void add_FileMatched(DXceedFtpEvents_FileMatchedEventHandler handler);
        void remove_FileMatched(DXceedFtpEvents_FileMatchedEventHandler handler);
        void add_FileTransferStatus(DXceedFtpEvents_FileTransferStatusEventHandler handler);
        void remove_FileTransferStatus(DXceedFtpEvents_FileTransferStatusEventHandler handler);
        void add_ListingFolderItem(DXceedFtpEvents_ListingFolderItemEventHandler handler);
        void remove_ListingFolderItem(DXceedFtpEvents_ListingFolderItemEventHandler handler);
        void add_LoggingCommandLine(DXceedFtpEvents_LoggingCommandLineEventHandler handler);
        void remove_LoggingCommandLine(DXceedFtpEvents_LoggingCommandLineEventHandler handler);
        void add_ParsingListLine(DXceedFtpEvents_ParsingListLineEventHandler handler);
        void remove_ParsingListLine(DXceedFtpEvents_ParsingListLineEventHandler handler);
        void add_ProcessCompleted(DXceedFtpEvents_ProcessCompletedEventHandler handler);
        void remove_ProcessCompleted(DXceedFtpEvents_ProcessCompletedEventHandler handler);
        void add_ReceivingFile(DXceedFtpEvents_ReceivingFileEventHandler handler);
        void remove_ReceivingFile(DXceedFtpEvents_ReceivingFileEventHandler handler);
        void add_ReceivingMemoryFileData(DXceedFtpEvents_ReceivingMemoryFileDataEventHandler handler);
        void remove_ReceivingMemoryFileData(DXceedFtpEvents_ReceivingMemoryFileDataEventHandler handler);
        void add_ReplacingFile(DXceedFtpEvents_ReplacingFileEventHandler handler);
        void remove_ReplacingFile(DXceedFtpEvents_ReplacingFileEventHandler handler);
        void add_ScanningFolder(DXceedFtpEvents_ScanningFolderEventHandler handler);
        void remove_ScanningFolder(DXceedFtpEvents_ScanningFolderEventHandler handler);
        void add_SendingFile(DXceedFtpEvents_SendingFileEventHandler handler);
        void remove_SendingFile(DXceedFtpEvents_SendingFileEventHandler handler);
        void add_SkippingFile(DXceedFtpEvents_SkippingFileEventHandler handler);
        void remove_SkippingFile(DXceedFtpEvents_SkippingFileEventHandler handler);
        void add_AccountRequired(DXceedFtpEvents_AccountRequiredEventHandler handler);
        void remove_AccountRequired(DXceedFtpEvents_AccountRequiredEventHandler handler);
        void add_PasswordRequired(DXceedFtpEvents_PasswordRequiredEventHandler handler);
        void remove_PasswordRequired(DXceedFtpEvents_PasswordRequiredEventHandler handler);
    }

    // One delegate per event, in the form DXceedFtpEvents_SinkHelper invokes them.
    public delegate void DXceedFtpEvents_DisconnectedEventHandler();
    public delegate void DXceedFtpEvents_FileMatchedEventHandler(string sFilename, DateTime dtDate, int lFileSize, EXFFolderItemType eItemType, string sUserData, ref bool bSkipFile);
    public delegate void DXceedFtpEvents_FileTransferStatusEventHandler(string sLocalFilename, string sRemoteFilename, int lFileSize, int lBytesTransferred, short nBytesPercent, int lTotalSize, int lTotalBytesTransferred, short nTotalBytesPercent, int lTotalFiles, int lTotalFilesTransferred, short nTotalFilesPercent, int lBytesPerSecond, int lTotalBytesPerSecond);
    public delegate void DXceedFtpEvents_ListingFolderItemEventHandler(string sName, DateTime dtDate, int lFileSize, EXFFolderItemType eItemType, string sUserData);
    public delegate void DXceedFtpEvents_LoggingCommandLineEventHandler(string sLine, EXFCommandType eCommandType);
    public delegate void DXceedFtpEvents_ParsingListLineEventHandler(string sLineToParse, ref string sName, ref DateTime dtDate, ref int lFileSize, ref EXFFolderItemType eItemType, ref string sUserData, ref bool bParsed);
    public delegate void DXceedFtpEvents_ProcessCompletedEventHandler(EXFState eCompletedState, EXFError eResult);
    public delegate void DXceedFtpEvents_ReceivingFileEventHandler(string sRemoteFilename, ref string sLocalFilename, int lFileSize);
    public delegate void DXceedFtpEvents_ReceivingMemoryFileDataEventHandler(string sRemoteFilename, int lFileSize, ref object vaData, bool bEndOfData);
    public delegate void DXceedFtpEvents_ReplacingFileEventHandler(ref string sFilename, DateTime dtDate, int lFileSize, string sRemoteFilename, ref EXFReplaceAction eAction);
    public delegate void DXceedFtpEvents_ScanningFolderEventHandler(string sFolder, ref bool bSkipFolder);
    public delegate void DXceedFtpEvents_SendingFileEventHandler(string sLocalFilename, ref string sRemoteFilename, int lFileSize);
    public delegate void DXceedFtpEvents_SkippingFileEventHandler(string sLocalFilename, string sRemoteFilename, EXFError eSkippingReason);
    public delegate void DXceedFtpEvents_AccountRequiredEventHandler(ref string sAccountName);
    public delegate void DXceedFtpEvents_PasswordRequiredEventHandler(ref string sPassword);
}
