namespace SolreLor
{
    /// <summary>
    /// The FTP component's main interface, as the wrapper AxSolreLor.AxXceedFtp calls it (its
    /// "ocx" field) and as IXceedFtp__0102 re-declares it; the component's class implements it.
    /// </summary>
    public interface IXceedFtp
    {
        bool Abort { get; set; }
        string AccountName { get; set; }
        bool AllocateStorage { get; set; }
        bool BackgroundProcessing { get; set; }
        string CommandLogFilename { get; set; }
        string CurrentFolder { get; }
        EXFState CurrentState { get; }
        EXFEvents EventFilter { get; set; }
        EXFListParsingFlags ListParsingFlags { get; set; }
        string LocalDataAddress { get; set; }
        short LocalDataPort { get; set; }
        bool PassiveMode { get; set; }
        string Password { get; set; }
        string RemoteDataAddress { get; }
        short RemoteDataPort { get; }
        EXFRepresentationType RepresentationType { get; set; }
        bool SendTypeCommand { get; set; }
        string ServerAddress { get; set; }
        short ServerPort { get; set; }
        string UserName { get; set; }
        EXFFirewallType FirewallType { get; set; }
        string FirewallAddress { get; set; }
        short FirewallPort { get; set; }
        string FirewallUserName { get; set; }
        string FirewallPassword { get; set; }
        bool AutoRefreshCurrentFolder { get; set; }
        int KeepAliveInterval { get; set; }
        bool SendTelnetSignals { get; set; }

        void AboutBox();
        void ChangeCurrentFolder(string sFolder);
        void ChangeToParentFolder();
        void ChangeUser(string sUserName, string sPassword);
        void Connect();
        void CreateFolder(string sNewFolder);
        void DeleteFile(string sFilename);
        void Disconnect();
        object GetFolderContents(string sFolderMask, EXFContentsFormat eFormat);
        void ListFolderContents(string sFolderMask);
        void ReceiveFile(string sRemoteFilename, int lRemoteOffset, string sLocalFilename);
        void ReceiveMemoryFile(string sRemoteFilename, int lRemoteOffset, EXFReceiveMemoryOptions eReceiveMemOptions);
        void ReceiveMultipleFiles(string sRemoteFileMask, string sLocalFolder, bool bProcessSubfolders);
        void RemoveFolder(string sFolder);
        void RenameFile(string sFilename, string sNewFilename);
        string SendCommand(string sCommand);
        void SendFile(string sLocalFilename, int lLocalOffset, string sRemoteFilename, bool bAppend);
        void SendMemoryFile(string sRemoteFilename, bool bAppend, int lSize);
        void SendMemoryFileData(ref object vaData, bool bEndOfData);
        void SendMemoryFileEx(string sRemoteFilename, bool bAppend, int lSize);
        void SendMultipleFiles(string sLocalFileMask, string sRemoteFolder, bool bAppend, bool bProcessSubfolders);
        bool License(string sLicense);
        string GetResultDescription(EXFError eResultCode);
    }

    /// <summary>
    /// The one-call ("quick") FTP interface, as AxSolreLor.AxXceedQuickFtp calls it.
    /// </summary>
    public interface IXceedQuickFtp
    {
        bool License(string sLicense);
        void ReceiveFile(string sServerAddress, int lServerPort, string sUserName, string sPassword, string sRemoteFilename, string sLocalFilename, bool bAsciiTransfer);
        void ReceiveMultipleFiles(string sServerAddress, int lServerPort, string sUserName, string sPassword, string sRemoteFileMask, bool bProcessSubfolders, string sLocalFolder, bool bAsciiTransfer);
        void SendFile(string sServerAddress, int lServerPort, string sUserName, string sPassword, string sLocalFilename, string sRemoteFilename, bool bAsciiTransfer);
        void SendMultipleFiles(string sServerAddress, int lServerPort, string sUserName, string sPassword, string sLocalFileMask, bool bProcessSubfolders, string sRemoteFolder, bool bAsciiTransfer);
    }
}
