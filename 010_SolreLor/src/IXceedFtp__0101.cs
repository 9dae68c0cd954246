/*
 * Declares a COM-imported dual interface that lets managed code drive a native file-transfer
 * component. Its members cover server, account and firewall settings, local and remote data
 * addresses and ports, folder commands, and file and memory transfers. Every member is
 * InternalCall, so the runtime forwards each call to the COM object and no managed body exists.
 * Strings cross as BSTRs. Code gets this interface by casting a COM object that implements it. The
 * declaration order fixes the vtable slots that follow those of the base interface
 * IXceedFtp__0102, and the DispId values serve late-bound IDispatch callers.
 */
namespace SolreLor
{
    /// <summary>
    /// The Guid is the interface ID that the runtime passes to QueryInterface when a COM object is
    /// cast to this type. If the object does not answer for that ID, the cast throws
    /// InvalidCastException. TypeLibType 4176 is 0x1000 + 0x40 + 0x10, which is FDispatchable,
    /// FDual and FHidden. So the interface is dual: each member can be reached both through its
    /// vtable slot and through IDispatch by its DispId, and it is hidden from type-library
    /// browsers.
    /// </summary>
    [global::System.Runtime.InteropServices.Guid("886E4B8F-D08F-4A8C-93D9-ED4E6DF362E3")]
    [global::System.Runtime.InteropServices.TypeLibType((short)4176)]
    [global::System.Runtime.InteropServices.ComImport]
    public interface IXceedFtp__0101 : IXceedFtp__0102
    {
        /// <summary>
        /// DispId -552 is the reserved OLE dispatch ID for an about box. TypeLibFunc 0x40 is
        /// FHidden, so browsers hide the method. The method takes no arguments, returns nothing,
        /// and is the first slot after the base interface's slots. Moving it, or any member below
        /// it, shifts every later vtable slot and breaks early-bound calls.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(-552)]
        [global::System.Runtime.InteropServices.TypeLibFunc((short)0x40)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void AboutBox();
    
        /// <summary>
        /// A read-write bool whose getter and setter share DispId 1900 and each take their own
        /// vtable slot, getter first. TypeLibFunc 0x400 is FNonBrowsable, so property browsers do
        /// not list it. A bool in a COM interface is marshaled by default as VARIANT_BOOL, a 16-bit
        /// value where true is -1 and false is 0.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1900)]
        bool Abort {[global::System.Runtime.InteropServices.DispId(1900), global::System.Runtime.InteropServices.TypeLibFunc((short)0x400), global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]get; [global::System.Runtime.InteropServices.DispId(1900), global::System.Runtime.InteropServices.TypeLibFunc((short)0x400), global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)][param: global::System.Runtime.InteropServices.In]set; }
    
        /// <summary>
        /// A read-write string under DispId 105, marshaled as a BSTR both ways. The [In] on the
        /// setter's value marks it as passed into the component only, so nothing is marshaled back
        /// to the caller.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(105)]
        string AccountName {[global::System.Runtime.InteropServices.DispId(105), global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)][return: global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]get; [global::System.Runtime.InteropServices.DispId(105), global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)][param: global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]set; }
    
        /// <summary>
        /// A read-write bool under DispId 400, with no TypeLibFunc flags, so it stays browsable. It
        /// occupies two adjacent vtable slots like every other read-write property here.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(400)]
        bool AllocateStorage {[global::System.Runtime.InteropServices.DispId(400), global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]get; [global::System.Runtime.InteropServices.DispId(400), global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)][param: global::System.Runtime.InteropServices.In]set; }
    
        /// <summary>
        /// A read-write bool under DispId 401. Its value is marshaled as a VARIANT_BOOL, so any
        /// nonzero value coming from the component reads as true in managed code.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(401)]
        bool BackgroundProcessing {[global::System.Runtime.InteropServices.DispId(401), global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]get; [global::System.Runtime.InteropServices.DispId(401), global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)][param: global::System.Runtime.InteropServices.In]set; }
    
        /// <summary>
        /// A read-write string under DispId 402, carried as a BSTR. It is the first of the
        /// 400-range DispIds to hold a name rather than a flag or an enumeration.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(402)]
        string CommandLogFilename {[global::System.Runtime.InteropServices.DispId(402), global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)][return: global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]get; [global::System.Runtime.InteropServices.DispId(402), global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)][param: global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]set; }
    
        /// <summary>
        /// Read-only: only a getter is declared, so managed code cannot assign it through this
        /// interface and gets a compile error if it tries. TypeLibFunc 0x400 marks the getter
        /// non-browsable, and the result arrives as a BSTR.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(200)]
        string CurrentFolder {[global::System.Runtime.InteropServices.DispId(200), global::System.Runtime.InteropServices.TypeLibFunc((short)0x400), global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)][return: global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]get; }
    
        /// <summary>
        /// A read-only value of the EXFState enumeration under DispId 403, marked non-browsable.
        /// Enumerations cross COM as their underlying integer. A value the component returns that
        /// has no named member still converts, and simply does not match any case.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(403)]
        EXFState CurrentState {[global::System.Runtime.InteropServices.DispId(403), global::System.Runtime.InteropServices.TypeLibFunc((short)0x400), global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]get; }
    
        /// <summary>
        /// A read-write EXFEvents value under DispId 404, passed as its underlying integer in both
        /// directions. The managed side performs no range check on what is set.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(404)]
        EXFEvents EventFilter {[global::System.Runtime.InteropServices.DispId(404), global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]get; [global::System.Runtime.InteropServices.DispId(404), global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)][param: global::System.Runtime.InteropServices.In]set; }
    
        /// <summary>
        /// A read-write EXFListParsingFlags value under DispId 201, which sits in the 200 range
        /// with CurrentFolder and AutoRefreshCurrentFolder. Like the other enumerations, it is sent
        /// to the component unchecked.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(201)]
        EXFListParsingFlags ListParsingFlags {[global::System.Runtime.InteropServices.DispId(201), global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]get; [global::System.Runtime.InteropServices.DispId(201), global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)][param: global::System.Runtime.InteropServices.In]set; }
    
        /// <summary>
        /// A read-write BSTR under DispId 300, the first of the 300-range data address and port
        /// members. Its pair for the port is LocalDataPort under DispId 301.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(300)]
        string LocalDataAddress {[global::System.Runtime.InteropServices.DispId(300), global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)][return: global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]get; [global::System.Runtime.InteropServices.DispId(300), global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)][param: global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]set; }
    
        /// <summary>
        /// A 16-bit signed short, so it holds only -32768 to 32767. A port such as 50000 does not
        /// fit directly: unchecked((short)50000) gives 50000 - 65536 = -15536, and reading the
        /// value back yields the negative number. ServerPort, FirewallPort and RemoteDataPort share
        /// this range.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(301)]
        short LocalDataPort {[global::System.Runtime.InteropServices.DispId(301), global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]get; [global::System.Runtime.InteropServices.DispId(301), global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)][param: global::System.Runtime.InteropServices.In]set; }
    
        /// <summary>
        /// A read-write bool under DispId 304. It is numbered after the remote data address and
        /// port (302 and 303) although it is declared after the local pair. Dispatch IDs and
        /// declaration order are independent: only the order decides vtable slots.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(304)]
        bool PassiveMode {[global::System.Runtime.InteropServices.DispId(304), global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]get; [global::System.Runtime.InteropServices.DispId(304), global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)][param: global::System.Runtime.InteropServices.In]set; }
    
        /// <summary>
        /// A read-write BSTR under DispId 101. Both a getter and a setter are declared, so code
        /// holding the interface can read the property as well as assign it.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(101)]
        string Password {[global::System.Runtime.InteropServices.DispId(101), global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)][return: global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]get; [global::System.Runtime.InteropServices.DispId(101), global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)][param: global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]set; }
    
        /// <summary>
        /// Read-only BSTR under DispId 302, marked non-browsable through TypeLibFunc 0x400. Managed
        /// code can only observe this address; it has no setter to change it.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(302)]
        string RemoteDataAddress {[global::System.Runtime.InteropServices.DispId(302), global::System.Runtime.InteropServices.TypeLibFunc((short)0x400), global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)][return: global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]get; }
    
        /// <summary>
        /// A read-only short under DispId 303, with the same -32768 to 32767 range as the other
        /// ports. A value above 32767 on the component side reads back negative; for example, 65535
        /// reads as -1.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(303)]
        short RemoteDataPort {[global::System.Runtime.InteropServices.DispId(303), global::System.Runtime.InteropServices.TypeLibFunc((short)0x400), global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]get; }
    
        /// <summary>
        /// A read-write EXFRepresentationType value under DispId 405. It is marshaled as the
        /// enumeration's underlying integer.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(405)]
        EXFRepresentationType RepresentationType {[global::System.Runtime.InteropServices.DispId(405), global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]get; [global::System.Runtime.InteropServices.DispId(405), global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)][param: global::System.Runtime.InteropServices.In]set; }
    
        /// <summary>
        /// A read-write bool under DispId 406, marshaled as a VARIANT_BOOL.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(406)]
        bool SendTypeCommand {[global::System.Runtime.InteropServices.DispId(406), global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]get; [global::System.Runtime.InteropServices.DispId(406), global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)][param: global::System.Runtime.InteropServices.In]set; }
    
        /// <summary>
        /// A read-write BSTR under DispId 102, one of the 100-range members together with UserName
        /// (100), Password (101), ServerPort (103) and AccountName (105).
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(102)]
        string ServerAddress {[global::System.Runtime.InteropServices.DispId(102), global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)][return: global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]get; [global::System.Runtime.InteropServices.DispId(102), global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)][param: global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]set; }
    
        /// <summary>
        /// A read-write short under DispId 103. Ports above 32767 must be written as the wrapped
        /// negative value. For example, unchecked((short)40000) is 40000 - 65536 = -25536.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(103)]
        short ServerPort {[global::System.Runtime.InteropServices.DispId(103), global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]get; [global::System.Runtime.InteropServices.DispId(103), global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)][param: global::System.Runtime.InteropServices.In]set; }
    
        /// <summary>
        /// A read-write BSTR under DispId 100, the lowest positive dispatch ID in the interface.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(100)]
        string UserName {[global::System.Runtime.InteropServices.DispId(100), global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)][return: global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]get; [global::System.Runtime.InteropServices.DispId(100), global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)][param: global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]set; }
    
        /// <summary>
        /// A read-write EXFFirewallType value under DispId 500, which starts the 500 range. The
        /// firewall address, port, user name and password follow at 501 to 504.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(500)]
        EXFFirewallType FirewallType {[global::System.Runtime.InteropServices.DispId(500), global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]get; [global::System.Runtime.InteropServices.DispId(500), global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)][param: global::System.Runtime.InteropServices.In]set; }
    
        /// <summary>
        /// A read-write BSTR under DispId 501, marshaled like the other string properties.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(501)]
        string FirewallAddress {[global::System.Runtime.InteropServices.DispId(501), global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)][return: global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]get; [global::System.Runtime.InteropServices.DispId(501), global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)][param: global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]set; }
    
        /// <summary>
        /// A read-write short under DispId 502, limited to -32768 to 32767 like the other port
        /// properties.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(502)]
        short FirewallPort {[global::System.Runtime.InteropServices.DispId(502), global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]get; [global::System.Runtime.InteropServices.DispId(502), global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)][param: global::System.Runtime.InteropServices.In]set; }
    
        /// <summary>
        /// A read-write BSTR under DispId 503.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(503)]
        string FirewallUserName {[global::System.Runtime.InteropServices.DispId(503), global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)][return: global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]get; [global::System.Runtime.InteropServices.DispId(503), global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)][param: global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]set; }
    
        /// <summary>
        /// A read-write BSTR under DispId 504. Like Password, it declares a getter as well as a
        /// setter.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(504)]
        string FirewallPassword {[global::System.Runtime.InteropServices.DispId(504), global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)][return: global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]get; [global::System.Runtime.InteropServices.DispId(504), global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)][param: global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]set; }
    
        /// <summary>
        /// Takes one BSTR argument under DispId 2000, which starts the 2000-range methods. Each
        /// method returns void in managed code. A failing HRESULT from the component is turned by
        /// the runtime into a thrown exception, because the signature is not marked PreserveSig.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(2000)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void ChangeCurrentFolder([global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]string sFolder);
    
        /// <summary>
        /// Takes no arguments under DispId 2001. As with every method here, any failure surfaces
        /// only as an exception mapped from the returned HRESULT.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(2001)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void ChangeToParentFolder();
    
        /// <summary>
        /// Takes two BSTR arguments, in the order user name then password, both marked [In].
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(2002)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void ChangeUser([global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]string sUserName, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]string sPassword);
    
        /// <summary>
        /// Takes no arguments under DispId 2003. The connection settings are not passed in the
        /// call, so the properties declared above are the only inputs this interface gives it.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(2003)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void Connect();
    
        /// <summary>
        /// Takes a single BSTR folder name under DispId 2004.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(2004)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void CreateFolder([global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]string sNewFolder);
    
        /// <summary>
        /// Takes a single BSTR file name under DispId 2005. Because the return is void, the caller
        /// learns of a failure only through an exception.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(2005)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void DeleteFile([global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]string sFilename);
    
        /// <summary>
        /// Takes no arguments under DispId 2006.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(2006)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void Disconnect();
    
        /// <summary>
        /// Returns an IDispatch pointer wrapped as a managed object. Callers must cast it to a
        /// known interface, or use late binding, to reach its members. The mask is a BSTR, and the
        /// format is an EXFContentsFormat passed as its integer value.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(2007)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return : global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)]
        object GetFolderContents([global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]string sFolderMask, [global::System.Runtime.InteropServices.In]EXFContentsFormat eFormat);
    
        /// <summary>
        /// Takes only a BSTR mask under DispId 2008 and returns nothing. Unlike GetFolderContents,
        /// no result object comes back from this call.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(2008)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void ListFolderContents([global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]string sFolderMask);
    
        /// <summary>
        /// The remote offset is a 32-bit signed int, so the largest offset it can express is
        /// 2147483647 bytes. The three arguments are, in order, the remote name, the offset and the
        /// local name.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(2009)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void ReceiveFile([global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]string sRemoteFilename, [global::System.Runtime.InteropServices.In]int lRemoteOffset, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]string sLocalFilename);
    
        /// <summary>
        /// Like ReceiveFile, but it takes an EXFReceiveMemoryOptions value instead of a local file
        /// name. The offset has the same 32-bit signed limit.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(2010)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void ReceiveMemoryFile([global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]string sRemoteFilename, [global::System.Runtime.InteropServices.In]int lRemoteOffset, [global::System.Runtime.InteropServices.In]EXFReceiveMemoryOptions eReceiveMemOptions);
    
        /// <summary>
        /// Takes a remote BSTR mask, a local BSTR folder, and a bool that is marshaled as a
        /// VARIANT_BOOL.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(2011)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void ReceiveMultipleFiles([global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]string sRemoteFileMask, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]string sLocalFolder, [global::System.Runtime.InteropServices.In]bool bProcessSubfolders);
    
        /// <summary>
        /// Takes one BSTR folder name under DispId 2012.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(2012)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void RemoveFolder([global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]string sFolder);
    
        /// <summary>
        /// Takes the current name and the new name as two BSTRs, in that order. Swapping them would
        /// still compile, since both are strings.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(2013)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void RenameFile([global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]string sFilename, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]string sNewFilename);
    
        /// <summary>
        /// The only method here besides GetResultDescription that returns a string. The BSTR result
        /// is converted to a managed string, and the command text is sent as a BSTR.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(2014)]
        [return: global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        string SendCommand([global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]string sCommand);
    
        /// <summary>
        /// Takes four arguments in this order: local name, 32-bit local offset, remote name, and an
        /// append flag. The two string arguments are adjacent in neither order nor type, so
        /// argument positions must be kept exactly.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(2015)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void SendFile([global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]string sLocalFilename, [global::System.Runtime.InteropServices.In]int lLocalOffset, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]string sRemoteFilename, [global::System.Runtime.InteropServices.In]bool bAppend);
    
        /// <summary>
        /// Takes a remote BSTR name, an append flag and a 32-bit size. The size cannot express more
        /// than 2147483647, and the marshaler does not reject negative values.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(2016)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void SendMemoryFile([global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]string sRemoteFilename, [global::System.Runtime.InteropServices.In]bool bAppend, [global::System.Runtime.InteropServices.In]int lSize);
    
        /// <summary>
        /// The data is passed by reference and marshaled as a VARIANT (UnmanagedType.Struct), so
        /// any object the marshaler can wrap in a VARIANT may be supplied. The bool flag travels
        /// with each call, separate from the data.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(2017)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void SendMemoryFileData([global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.Struct)]ref object vaData, [global::System.Runtime.InteropServices.In]bool bEndOfData);
    
        /// <summary>
        /// Takes a local BSTR mask, a remote BSTR folder, then two bools in the order append and
        /// process subfolders. Swapping the two bools compiles silently.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(2018)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void SendMultipleFiles([global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]string sLocalFileMask, [global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]string sRemoteFolder, [global::System.Runtime.InteropServices.In]bool bAppend, [global::System.Runtime.InteropServices.In]bool bProcessSubfolders);
    
        /// <summary>
        /// Returns a bool, marshaled from a VARIANT_BOOL, for the BSTR it is given. This differs
        /// from the void methods, where failure shows up only as an exception.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(2019)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool License([global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]string sLicense);
    
        /// <summary>
        /// Maps an EXFError value, passed as its integer, to a BSTR that becomes a managed string.
        /// An integer with no named EXFError member can still be cast and passed.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(2020)]
        [return: global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        string GetResultDescription([global::System.Runtime.InteropServices.In]EXFError eResultCode);
    
        /// <summary>
        /// A read-write bool under DispId 202, with both accessors marked non-browsable. It is
        /// declared after the 2000-range methods, so its two vtable slots follow
        /// GetResultDescription, whatever its dispatch ID.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(202)]
        bool AutoRefreshCurrentFolder {[global::System.Runtime.InteropServices.DispId(202), global::System.Runtime.InteropServices.TypeLibFunc((short)0x400), global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]get; [global::System.Runtime.InteropServices.DispId(202), global::System.Runtime.InteropServices.TypeLibFunc((short)0x400), global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)][param: global::System.Runtime.InteropServices.In]set; }
    
        /// <summary>
        /// Has the same signature as SendMemoryFile, under its own DispId 2021 and its own later
        /// vtable slot. Both a late-bound and an early-bound caller therefore reach it separately
        /// from SendMemoryFile.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(2021)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void SendMemoryFileEx([global::System.Runtime.InteropServices.In, global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]string sRemoteFilename, [global::System.Runtime.InteropServices.In]bool bAppend, [global::System.Runtime.InteropServices.In]int lSize);
    
        /// <summary>
        /// A read-write 32-bit int under DispId 407, marked non-browsable. It is the only int
        /// property in the interface, so it is not limited to the short range used by the ports.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(407)]
        int KeepAliveInterval {[global::System.Runtime.InteropServices.DispId(407), global::System.Runtime.InteropServices.TypeLibFunc((short)0x400), global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]get; [global::System.Runtime.InteropServices.DispId(407), global::System.Runtime.InteropServices.TypeLibFunc((short)0x400), global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)][param: global::System.Runtime.InteropServices.In]set; }
    
        /// <summary>
        /// A read-write non-browsable bool under DispId 408. It is the last member, so its getter
        /// and setter take the final two vtable slots of the interface.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(408)]
        bool SendTelnetSignals {[global::System.Runtime.InteropServices.DispId(408), global::System.Runtime.InteropServices.TypeLibFunc((short)0x400), global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]get; [global::System.Runtime.InteropServices.DispId(408), global::System.Runtime.InteropServices.TypeLibFunc((short)0x400), global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)][param: global::System.Runtime.InteropServices.In]set; }
    }
}
