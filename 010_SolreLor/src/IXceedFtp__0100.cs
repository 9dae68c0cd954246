/*
 * Declares a COM-imported dual interface, bound through its GUID, that exposes connection
 * settings, firewall settings, data-channel settings and file-transfer and folder operations. No
 * member has a managed body: the runtime routes each call either into the COM object's vtable, by
 * declaration order, or through IDispatch, by the DispIds. Strings cross as BSTRs and bools as
 * VARIANT_BOOLs. Failing calls come back as HRESULTs, which the runtime throws as exceptions.
 * Property values live only inside the COM object, so each get reads its current state.
 */
namespace SolreLor
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// TypeLibType 0x1050 combines the Dispatchable, Dual and Hidden flags, so callers may bind
    /// late by DispId or early by vtable slot. Early binding maps members to slots in declaration
    /// order, so inserting, removing or reordering a member or accessor shifts every later call
    /// onto the wrong slot.
    /// </summary>
    [ComImport, Guid("FF8DA182-3574-11D4-8068-0060082AE372"), TypeLibType(0x1050)]
    public interface IXceedFtp__0100 : IXceedFtp__0101
    {
        /// <summary>
        /// DispId -552 is the standard OLE DISPID_ABOUTBOX. TypeLibFunc 0x40 hides the method from
        /// type browsers but does not stop callers from invoking it.
        /// </summary>
        [DispId(-552), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), TypeLibFunc(0x40)]
        void AboutBox();
        /// <summary>
        /// The property keeps the same DispId on both accessors, as every property here does, so a
        /// late-bound get and put reach the same member.
        /// </summary>
        [DispId(0x76c)]
        bool Abort
        {
            // TypeLibFunc 0x400 marks the accessor non-browsable. This only affects designers and
            // object browsers, not whether it can be called.
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), TypeLibFunc(0x400), DispId(0x76c)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x76c), TypeLibFunc(0x400)]
            [param: In]
            set;
        }
        /// <summary>
        /// Values are marshalled as BSTR both ways. A get yields a fresh managed string copied from
        /// the returned BSTR, and a set passes the managed string in as a BSTR with [In] direction
        /// only.
        /// </summary>
        [DispId(0x69)]
        string AccountName
        {
            [return: MarshalAs(UnmanagedType.BStr)]
            [DispId(0x69), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [param: In, MarshalAs(UnmanagedType.BStr)]
            [DispId(0x69), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        /// <summary>
        /// Like the other bool members, the value crosses the COM boundary as a two-byte
        /// VARIANT_BOOL by default rather than as a Win32 BOOL.
        /// </summary>
        [DispId(400)]
        bool AllocateStorage
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(400)]
            get;
            [DispId(400), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [param: In]
            set;
        }
        [DispId(0x191)]
        bool BackgroundProcessing
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x191)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x191)]
            [param: In]
            set;
        }
        [DispId(0x192)]
        string CommandLogFilename
        {
            [return: MarshalAs(UnmanagedType.BStr)]
            [DispId(0x192), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [param: In, MarshalAs(UnmanagedType.BStr)]
            [DispId(0x192), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        /// <summary>
        /// The property has a getter only, so code that assigns to it will not compile. Its value
        /// can change only through the folder operations declared further down.
        /// </summary>
        [DispId(200)]
        string CurrentFolder
        {
            [return: MarshalAs(UnmanagedType.BStr)]
            [DispId(200), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), TypeLibFunc(0x400)]
            get;
        }
        /// <summary>
        /// The state is read-only and typed by the EXFState enum, which is marshalled as its
        /// underlying integer.
        /// </summary>
        [DispId(0x193)]
        EXFState CurrentState
        {
            [DispId(0x193), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), TypeLibFunc(0x400)]
            get;
        }
        /// <summary>
        /// The filter is an enum passed by value in both directions.
        /// </summary>
        [DispId(0x194)]
        EXFEvents EventFilter
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x194)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x194)]
            [param: In]
            set;
        }
        [DispId(0xc9)]
        EXFListParsingFlags ListParsingFlags
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0xc9)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0xc9)]
            [param: In]
            set;
        }
        [DispId(0x12c)]
        string LocalDataAddress
        {
            [return: MarshalAs(UnmanagedType.BStr)]
            [DispId(0x12c), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [param: In, MarshalAs(UnmanagedType.BStr)]
            [DispId(0x12c), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        /// <summary>
        /// short covers only -32768 to 32767, so a port above 32767 has to be passed in its
        /// unchecked form. For example, unchecked((short)50000) is -15536.
        /// </summary>
        [DispId(0x12d)]
        short LocalDataPort
        {
            [DispId(0x12d), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [DispId(0x12d), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [param: In]
            set;
        }
        [DispId(0x130)]
        bool PassiveMode
        {
            [DispId(0x130), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x130)]
            [param: In]
            set;
        }
        /// <summary>
        /// The password is passed to and from the COM object as a plain BSTR, like the other string
        /// properties.
        /// </summary>
        [DispId(0x65)]
        string Password
        {
            [return: MarshalAs(UnmanagedType.BStr)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x65)]
            get;
            [param: In, MarshalAs(UnmanagedType.BStr)]
            [DispId(0x65), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        /// <summary>
        /// This property and RemoteDataPort below have getters only and are non-browsable. They can
        /// be read but not set from managed code.
        /// </summary>
        [DispId(0x12e)]
        string RemoteDataAddress
        {
            [return: MarshalAs(UnmanagedType.BStr)]
            [TypeLibFunc(0x400), DispId(0x12e), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
        }
        [DispId(0x12f)]
        short RemoteDataPort
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x12f), TypeLibFunc(0x400)]
            get;
        }
        [DispId(0x195)]
        EXFRepresentationType RepresentationType
        {
            [DispId(0x195), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [DispId(0x195), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [param: In]
            set;
        }
        [DispId(0x196)]
        bool SendTypeCommand
        {
            [DispId(0x196), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x196)]
            [param: In]
            set;
        }
        /// <summary>
        /// Together with ServerPort, UserName and Password, this forms the block of connection
        /// settings with the low DispIds 100 to 0x67.
        /// </summary>
        [DispId(0x66)]
        string ServerAddress
        {
            [return: MarshalAs(UnmanagedType.BStr)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x66)]
            get;
            [param: In, MarshalAs(UnmanagedType.BStr)]
            [DispId(0x66), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        /// <summary>
        /// Like LocalDataPort, this is a 16-bit signed value, so ports from 32768 to 65535 need the
        /// unchecked negative form.
        /// </summary>
        [DispId(0x67)]
        short ServerPort
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x67)]
            get;
            [DispId(0x67), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [param: In]
            set;
        }
        [DispId(100)]
        string UserName
        {
            [return: MarshalAs(UnmanagedType.BStr)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(100)]
            get;
            [param: In, MarshalAs(UnmanagedType.BStr)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(100)]
            set;
        }
        /// <summary>
        /// The firewall type, address, port, user name and password occupy the contiguous DispIds
        /// 500 to 0x1f8.
        /// </summary>
        [DispId(500)]
        EXFFirewallType FirewallType
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(500)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(500)]
            [param: In]
            set;
        }
        [DispId(0x1f5)]
        string FirewallAddress
        {
            [return: MarshalAs(UnmanagedType.BStr)]
            [DispId(0x1f5), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [param: In, MarshalAs(UnmanagedType.BStr)]
            [DispId(0x1f5), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        /// <summary>
        /// This is a signed 16-bit port with the same range limit as ServerPort.
        /// </summary>
        [DispId(0x1f6)]
        short FirewallPort
        {
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x1f6)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x1f6)]
            [param: In]
            set;
        }
        [DispId(0x1f7)]
        string FirewallUserName
        {
            [return: MarshalAs(UnmanagedType.BStr)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x1f7)]
            get;
            [param: In, MarshalAs(UnmanagedType.BStr)]
            [DispId(0x1f7), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        [DispId(0x1f8)]
        string FirewallPassword
        {
            [return: MarshalAs(UnmanagedType.BStr)]
            [DispId(0x1f8), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [param: In, MarshalAs(UnmanagedType.BStr)]
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x1f8)]
            set;
        }
        /// <summary>
        /// Like every method here, this uses HRESULT translation rather than PreserveSig. A failing
        /// HRESULT surfaces as a COMException or a mapped exception instead of a return value.
        /// </summary>
        [DispId(0x7d0), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void ChangeCurrentFolder([In, MarshalAs(UnmanagedType.BStr)] string sFolder);
        [DispId(0x7d1), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void ChangeToParentFolder();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x7d2)]
        void ChangeUser([MarshalAs(UnmanagedType.BStr), In] string sUserName, [In, MarshalAs(UnmanagedType.BStr)] string sPassword);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x7d3)]
        void Connect();
        [DispId(0x7d4), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void CreateFolder([In, MarshalAs(UnmanagedType.BStr)] string sNewFolder);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x7d5)]
        void DeleteFile([In, MarshalAs(UnmanagedType.BStr)] string sFilename);
        [DispId(0x7d6), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void Disconnect();
        /// <summary>
        /// The result is marshalled as an IDispatch pointer and handed back as object, so callers
        /// get a runtime-callable wrapper. They reach its members late-bound or by casting to a
        /// matching interface.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x7d7)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        object GetFolderContents([In, MarshalAs(UnmanagedType.BStr)] string sFolderMask, [In] EXFContentsFormat eFormat);
        [DispId(0x7d8), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void ListFolderContents([In, MarshalAs(UnmanagedType.BStr)] string sFolderMask);
        /// <summary>
        /// The offset is a 32-bit signed int, so the largest offset that can be expressed is
        /// 2147483647 bytes.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x7d9)]
        void ReceiveFile([MarshalAs(UnmanagedType.BStr), In] string sRemoteFilename, [In] int lRemoteOffset, [In, MarshalAs(UnmanagedType.BStr)] string sLocalFilename);
        /// <summary>
        /// The receive options enum is passed by value after the remote name and offset, in the
        /// same parameter order the COM object expects.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x7da)]
        void ReceiveMemoryFile([In, MarshalAs(UnmanagedType.BStr)] string sRemoteFilename, [In] int lRemoteOffset, [In] EXFReceiveMemoryOptions eReceiveMemOptions);
        /// <summary>
        /// The bool flag is passed as VARIANT_BOOL. Only the mask and the local folder cross as
        /// BSTRs.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x7db)]
        void ReceiveMultipleFiles([In, MarshalAs(UnmanagedType.BStr)] string sRemoteFileMask, [In, MarshalAs(UnmanagedType.BStr)] string sLocalFolder, [In] bool bProcessSubfolders);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x7dc)]
        void RemoveFolder([In, MarshalAs(UnmanagedType.BStr)] string sFolder);
        [DispId(0x7dd), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void RenameFile([MarshalAs(UnmanagedType.BStr), In] string sFilename, [In, MarshalAs(UnmanagedType.BStr)] string sNewFilename);
        /// <summary>
        /// The returned string is the method's retval, copied out of the BSTR the COM object
        /// returns. A failing HRESULT throws instead of returning.
        /// </summary>
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispId(0x7de), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        string SendCommand([MarshalAs(UnmanagedType.BStr), In] string sCommand);
        /// <summary>
        /// Parameter order here is local name, local offset, remote name and then the append flag.
        /// Swapping the two string arguments compiles without error because both are strings.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x7df)]
        void SendFile([In, MarshalAs(UnmanagedType.BStr)] string sLocalFilename, [In] int lLocalOffset, [MarshalAs(UnmanagedType.BStr), In] string sRemoteFilename, [In] bool bAppend);
        [DispId(0x7e0), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void SendMemoryFile([In, MarshalAs(UnmanagedType.BStr)] string sRemoteFilename, [In] bool bAppend, [In] int lSize);
        /// <summary>
        /// MarshalAs Struct on an object parameter marshals it as a VARIANT, and ref passes a
        /// pointer to that VARIANT. The [In] attribute keeps the marshaller from copying the
        /// VARIANT back after the call.
        /// </summary>
        [DispId(0x7e1), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void SendMemoryFileData([In, MarshalAs(UnmanagedType.Struct)] ref object vaData, [In] bool bEndOfData);
        [DispId(0x7e2), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void SendMultipleFiles([In, MarshalAs(UnmanagedType.BStr)] string sLocalFileMask, [In, MarshalAs(UnmanagedType.BStr)] string sRemoteFolder, [In] bool bAppend, [In] bool bProcessSubfolders);
        /// <summary>
        /// The bool result comes from the method's retval as a VARIANT_BOOL, so a failing HRESULT
        /// throws instead of returning false.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x7e3)]
        bool License([MarshalAs(UnmanagedType.BStr), In] string sLicense);
        /// <summary>
        /// The error enum is passed by value, and the description comes back as a BSTR that the
        /// runtime copies into a managed string.
        /// </summary>
        [DispId(0x7e4), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetResultDescription([In] EXFError eResultCode);
        /// <summary>
        /// This property's DispId, 0xca, sits with ListParsingFlags, but its vtable slots come from
        /// its place here after the methods. Moving it up to match its DispId would break
        /// early-bound calls to it and to every member below.
        /// </summary>
        [DispId(0xca)]
        bool AutoRefreshCurrentFolder
        {
            [TypeLibFunc(0x400), DispId(0xca), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [TypeLibFunc(0x400), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0xca)]
            [param: In]
            set;
        }
        /// <summary>
        /// The signature matches SendMemoryFile but has a different DispId and a later vtable slot,
        /// so calls to the two reach separate COM entry points.
        /// </summary>
        [DispId(0x7e5), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void SendMemoryFileEx([MarshalAs(UnmanagedType.BStr), In] string sRemoteFilename, [In] bool bAppend, [In] int lSize);
        /// <summary>
        /// This is one of the few int properties. It carries a 32-bit signed value, and its
        /// accessors are marked non-browsable.
        /// </summary>
        [DispId(0x197)]
        int KeepAliveInterval
        {
            [TypeLibFunc(0x400), DispId(0x197), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), TypeLibFunc(0x400), DispId(0x197)]
            [param: In]
            set;
        }
        /// <summary>
        /// As the last declared member, its accessors take the final vtable slots of the interface,
        /// so new members can only be appended after it without disturbing existing slots.
        /// </summary>
        [DispId(0x198)]
        bool SendTelnetSignals
        {
            [TypeLibFunc(0x400), DispId(0x198), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [TypeLibFunc(0x400), DispId(0x198), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            [param: In]
            set;
        }
    }
}
