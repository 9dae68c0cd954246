namespace SolreLor
{
    // The FTP component's enumerations, with the members its callers name (GALLETO's FormMain2,
    // the wrapper) and those the component's stand-in reports. The others carry no member used
    // anywhere, so they are declared as types only.

    public enum EXFState
    {
        exfNotInitialized = 0,  // not connected
        exfReady,               // connected and idle
        exfBusy,                // a command or transfer is running
        exfError                // connected, the last command failed
    }

    public enum EXFError
    {
        exfSuccess = 0,
        exfNotConnected = unchecked((int)0x80042001),    // Disconnect ignores it (FormMain2.Disconnect)
        exfConnectionFailed = unchecked((int)0x80042002),
        exfLocalFileError = unchecked((int)0x80042003),
        exfTemporaryReply = unchecked((int)0x80042004),  // the server answered 4xx
        exfServerRefused = unchecked((int)0x80042005)    // the server answered 5xx; SendFile is not retried
    }

    public enum EXFFirewallType { exfFirewallTypeNone = 0 }
    public enum EXFRepresentationType { exfRepresentationBinary = 0 }
    public enum EXFEvents { }
    public enum EXFListParsingFlags { }
    public enum EXFContentsFormat { }
    public enum EXFReceiveMemoryOptions { }
    public enum EXFReplaceAction { }
    public enum EXFCommandType { }
    public enum EXFFolderItemType { }
}
