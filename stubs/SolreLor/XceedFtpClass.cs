// Stand-in for the FTP component's class (outside code not available here), the one
// AxSolreLor.AxXceedFtp creates by its CLSID. The work is handed on to FluentFTP's FtpClient:
// commands run synchronously on the caller's thread, events reach the sinks advised on its
// DXceedFtpEvents connection point, and failures surface as COMException carrying an EXFError
// code, as GALLETO's FormMain2 reads them.
namespace SolreLor
{
    using System;
    using System.Collections.Generic;
    using System.IO;
    using System.Linq;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;
    using FluentFTP;
    using FluentFTP.Exceptions;

    [Guid("FF8DA190-3574-11D4-8068-0060082AE372"), ClassInterface(ClassInterfaceType.None)]
    public class XceedFtpClass : IXceedFtp, IConnectionPointContainer, IConnectionPoint, IDisposable
    {
        private FtpClient client;
        private EXFState state = EXFState.exfNotInitialized;
        private readonly Dictionary<int, DXceedFtpEvents> sinks = new Dictionary<int, DXceedFtpEvents>();
        private int lastCookie;

        public bool Abort { get; set; }
        public string AccountName { get; set; } = "";
        public bool AllocateStorage { get; set; }
        public bool BackgroundProcessing { get; set; }
        public string CommandLogFilename { get; set; } = "";
        public EXFEvents EventFilter { get; set; }
        public EXFListParsingFlags ListParsingFlags { get; set; }
        public string LocalDataAddress { get; set; } = "";
        public short LocalDataPort { get; set; }
        public bool PassiveMode { get; set; }
        public string Password { get; set; } = "";
        public EXFRepresentationType RepresentationType { get; set; }
        public bool SendTypeCommand { get; set; } = true;
        public string ServerAddress { get; set; } = "";
        public short ServerPort { get; set; } = 21;
        public string UserName { get; set; } = "";
        public EXFFirewallType FirewallType { get; set; }
        public string FirewallAddress { get; set; } = "";
        public short FirewallPort { get; set; }
        public string FirewallUserName { get; set; } = "";
        public string FirewallPassword { get; set; } = "";
        public bool AutoRefreshCurrentFolder { get; set; }
        public int KeepAliveInterval { get; set; }
        public bool SendTelnetSignals { get; set; }

        public EXFState CurrentState { get { return state; } }
        public string CurrentFolder { get { return Run(c => c.GetWorkingDirectory()); } }
        public string RemoteDataAddress { get { throw Unsupported(); } }
        public short RemoteDataPort { get { throw Unsupported(); } }

        /// <summary>Any key is taken: the library behind this stand-in needs none.</summary>
        public bool License(string sLicense) { return true; }

        public void Connect()
        {
            Dropped();
            client = new FtpClient(ServerAddress, UserName, Password, ServerPort);
            client.Config.DataConnectionType = PassiveMode ? FtpDataConnectionType.PASV : FtpDataConnectionType.PORT;
            client.Config.UploadDataType = client.Config.DownloadDataType =
                RepresentationType == EXFRepresentationType.exfRepresentationBinary ? FtpDataType.Binary : FtpDataType.ASCII;
            if (KeepAliveInterval > 0) client.Config.NoopInterval = KeepAliveInterval * 1000;
            try { client.Connect(); }
            catch (Exception ex)
            {
                client.Dispose();
                client = null;
                throw Map(ex);
            }
            state = EXFState.exfReady;
        }

        public void Disconnect()
        {
            Run(c => c.Disconnect());
            Dropped();
        }

        public void ChangeCurrentFolder(string sFolder) { Run(c => c.SetWorkingDirectory(Remote(sFolder))); }
        public void ChangeToParentFolder() { Run(c => c.SetWorkingDirectory("..")); }
        public void CreateFolder(string sNewFolder) { Run(c => c.CreateDirectory(Remote(sNewFolder))); }
        public void RemoveFolder(string sFolder) { Run(c => c.DeleteDirectory(Remote(sFolder))); }
        public void DeleteFile(string sFilename) { Run(c => c.DeleteFile(Remote(sFilename))); }
        public void RenameFile(string sFilename, string sNewFilename) { Run(c => c.Rename(Remote(sFilename), Remote(sNewFilename))); }
        public string SendCommand(string sCommand) { return Run(c => Reply(c.Execute(sCommand)).Message); }

        public void ReceiveFile(string sRemoteFilename, int lRemoteOffset, string sLocalFilename)
        {
            if (lRemoteOffset != 0) throw Unsupported();
            Run(c => Done(c.DownloadFile(sLocalFilename, Remote(sRemoteFilename))));
        }

        /// <summary>
        /// Sends the whole local file (FluentFTP sends streams from their start), raising SendingFile
        /// (whose handler may rename the target) and FileTransferStatus with the byte counts as
        /// FluentFTP reports them, then once more when the file is done.
        /// </summary>
        public void SendFile(string sLocalFilename, int lLocalOffset, string sRemoteFilename, bool bAppend)
        {
            if (lLocalOffset != 0) throw Unsupported();
            Run(c =>
            {
                FileStream data;
                try { data = File.OpenRead(sLocalFilename); }
                catch (Exception ex) { throw Error(EXFError.exfLocalFileError, ex.Message); }
                using (data)
                {
                    int size = (int)data.Length, rate = 0;
                    string target = sRemoteFilename;
                    Raise(s => s.SendingFile(sLocalFilename, ref target, size));
                    Action<int, int, int> status = (bytes, bps, files) =>
                    {
                        short pct = (short)(size == 0 ? 100 : (long)bytes * 100 / size);
                        rate = bps;
                        Raise(s => s.FileTransferStatus(sLocalFilename, target, size, bytes, pct, size, bytes, pct, 1, files, (short)(files * 100), bps, bps));
                    };
                    Done(c.UploadStream(data, Remote(target), bAppend ? FtpRemoteExists.AddToEnd : FtpRemoteExists.Overwrite, false,
                        p => status((int)p.TransferredBytes, (int)p.TransferSpeed, 0)));
                    status(size, rate, 1);
                }
            });
        }

        public string GetResultDescription(EXFError eResultCode)
        {
            switch (eResultCode)
            {
                case EXFError.exfSuccess: return "The operation succeeded.";
                case EXFError.exfNotConnected: return "Not connected to an FTP server.";
                case EXFError.exfConnectionFailed: return "The connection to the FTP server failed or was lost.";
                case EXFError.exfLocalFileError: return "The local file could not be read or written.";
                case EXFError.exfTemporaryReply: return "The FTP server could not carry out the command for now.";
                case EXFError.exfServerRefused: return "The FTP server refused the command.";
                default: return "Unknown result code " + (int)eResultCode + ".";
            }
        }

        // Members no caller uses through the wrapper.
        public void AboutBox() { throw Unsupported(); }
        public void ChangeUser(string sUserName, string sPassword) { throw Unsupported(); }
        public object GetFolderContents(string sFolderMask, EXFContentsFormat eFormat) { throw Unsupported(); }
        public void ListFolderContents(string sFolderMask) { throw Unsupported(); }
        public void ReceiveMemoryFile(string sRemoteFilename, int lRemoteOffset, EXFReceiveMemoryOptions eReceiveMemOptions) { throw Unsupported(); }
        public void ReceiveMultipleFiles(string sRemoteFileMask, string sLocalFolder, bool bProcessSubfolders) { throw Unsupported(); }
        public void SendMemoryFile(string sRemoteFilename, bool bAppend, int lSize) { throw Unsupported(); }
        public void SendMemoryFileData(ref object vaData, bool bEndOfData) { throw Unsupported(); }
        public void SendMemoryFileEx(string sRemoteFilename, bool bAppend, int lSize) { throw Unsupported(); }
        public void SendMultipleFiles(string sLocalFileMask, string sRemoteFolder, bool bAppend, bool bProcessSubfolders) { throw Unsupported(); }

        // --- running commands and reporting their failures ---

        private void Run(Action<FtpClient> op) { Run<object>(c => { op(c); return null; }); }

        private T Run<T>(Func<FtpClient, T> op)
        {
            if (client == null) throw Error(EXFError.exfNotConnected, "Not connected to an FTP server.");
            state = EXFState.exfBusy;
            try
            {
                T result = op(client);
                state = EXFState.exfReady;
                return result;
            }
            catch (Exception ex)
            {
                COMException error = Map(ex);
                if (client != null && client.IsConnected) state = EXFState.exfError;
                else Dropped();
                throw error;
            }
        }

        /// <summary>
        /// Turns a failure into the COMException callers read: a server reply gives its class
        /// (4xx, 5xx) and text, anything else counts as a failed connection.
        /// </summary>
        private static COMException Map(Exception ex)
        {
            for (Exception e = ex; ; e = e.InnerException)
            {
                if (e is COMException) return (COMException)e;
                if (e is FtpCommandException)
                    return Error(((FtpCommandException)e).CompletionCode.StartsWith("4") ? EXFError.exfTemporaryReply : EXFError.exfServerRefused, e.Message);
                if (e.InnerException == null) return Error(EXFError.exfConnectionFailed, e.Message);
            }
        }

        private void Dropped()
        {
            bool wasConnected = state != EXFState.exfNotInitialized;
            if (client != null) client.Dispose();
            client = null;
            state = EXFState.exfNotInitialized;
            if (wasConnected) Raise(s => s.Disconnected());
        }

        private static COMException Error(EXFError code, string message) { return new COMException(message, (int)code); }
        private static NotImplementedException Unsupported() { return new NotImplementedException("Not provided by the FTP component's stand-in."); }
        private static string Remote(string path) { return path.Replace('\\', '/'); }

        private static FtpReply Reply(FtpReply reply)
        {
            if (!reply.Success) throw new FtpCommandException(reply);
            return reply;
        }

        private static bool Done(FtpStatus status)
        {
            if (status != FtpStatus.Success) throw Error(EXFError.exfServerRefused, "The file was not transferred (" + status + ").");
            return true;
        }

        public void Dispose()
        {
            if (client != null) client.Dispose();
            client = null;
        }

        // --- the DXceedFtpEvents connection point ---

        /// <summary>
        /// Calls every advised sink. As over COM, where a sink's failure comes back only as an
        /// ignored HRESULT, an exception in a handler does not stop the command.
        /// </summary>
        private void Raise(Action<DXceedFtpEvents> call)
        {
            foreach (DXceedFtpEvents sink in sinks.Values.ToArray())
            {
                try { call(sink); }
                catch (Exception ex) { System.Diagnostics.Trace.WriteLine("FTP event handler failed: " + ex); }
            }
        }

        public void FindConnectionPoint(ref Guid riid, out IConnectionPoint ppCP)
        {
            if (riid != typeof(DXceedFtpEvents).GUID) throw new COMException("No such connection point.", unchecked((int)0x80040200));
            ppCP = this;
        }

        public void Advise(object pUnkSink, out int pdwCookie)
        {
            DXceedFtpEvents sink = pUnkSink as DXceedFtpEvents;
            if (sink == null) throw new COMException("The sink does not implement DXceedFtpEvents.", unchecked((int)0x80040202));
            pdwCookie = ++lastCookie;
            sinks.Add(pdwCookie, sink);
        }

        public void Unadvise(int dwCookie)
        {
            if (!sinks.Remove(dwCookie)) throw new COMException("Unknown connection cookie.", unchecked((int)0x80040200));
        }

        public void GetConnectionInterface(out Guid pIID) { pIID = typeof(DXceedFtpEvents).GUID; }
        public void GetConnectionPointContainer(out IConnectionPointContainer ppCPC) { ppCPC = this; }
        public void EnumConnectionPoints(out IEnumConnectionPoints ppEnum) { throw Unsupported(); }
        public void EnumConnections(out IEnumConnections ppEnum) { throw Unsupported(); }
    }
}
