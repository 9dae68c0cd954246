/*
 * Declares how .NET code sees an unmanaged COM dual interface, identified by the GUID below, and
 * defines no behaviour of its own. Each member has no managed body: the runtime forwards every
 * call to the COM object. Strings cross as BSTR, bool as a COM boolean, and enums as their
 * underlying integral values. COM ignores managed interface inheritance, so the members shared
 * with IXceedFtp are declared again here with new. As a result, their declaration order after the
 * IDispatch slots is the binary vtable layout, while late-bound IDispatch callers go by the DispId
 * values instead.
 */
namespace SolreLor
{
    /// <summary>
    /// ComImport means the runtime never creates this type; it only casts an existing COM object to
    /// the GUID below through QueryInterface. If the GUID does not match an interface the object
    /// exposes, the cast fails with InvalidCastException. Changing the GUID therefore detaches
    /// every caller from the unmanaged object.
    /// </summary>
    [System.Runtime.InteropServices.ComImport]
    [System.Runtime.InteropServices.Guid("E0A0C0FD-ADD3-4506-B88F-642C3DF557C9")]
    [System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FOleAutomation | System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)]
    public interface IXceedFtp__0102 : IXceedFtp
    {
        /// <summary>
        /// It has no new modifier and, unlike the rest, a negative DispId, so it is the only member
        /// not redeclared from the base and takes the first slot. Moving it below the other members
        /// would shift every later vtable entry by one and make calls land on the wrong method.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(-552)]
        [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)]
        void AboutBox();
        
        /// <summary>
        /// Both accessors are marked non-browsable, which only hides them from type-library
        /// browsers and does not limit calls. The DispId 1900 falls outside the 100–500 property
        /// range, but the vtable slot still follows this line's position, second after AboutBox,
        /// not the number.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1900)]
        new bool Abort { [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FNonBrowsable)][System.Runtime.InteropServices.DispId(1900)][System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] get; [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FNonBrowsable)][param: System.Runtime.InteropServices.In][System.Runtime.InteropServices.DispId(1900)][System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)] set; }
        
        /// <summary>
        /// It is a read-write BSTR property. The getter returns a newly marshaled managed string on
        /// every read, so two reads may return different string instances. The setter copies the
        /// managed string into a BSTR for the duration of the call.
        /// </summary>
        [System.Runtime.InteropServices.DispId(105)]
        new string AccountName
        {
            // The return MarshalAs on the getter and the param MarshalAs on the setter must both
            // say BStr. If either one changed, the two directions of the same property would
            // disagree about the native string type.
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            [System.Runtime.InteropServices.DispId(105)]
            get;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.In]
            [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            [System.Runtime.InteropServices.DispId(105)]
            set;
        }
        
        /// <summary>
        /// A bool property on a COM interface is marshaled as a VARIANT_BOOL by default, so true
        /// crosses as -1 and false as 0. Any non-zero value coming back from the object reads as
        /// true.
        /// </summary>
        [System.Runtime.InteropServices.DispId(400)]
        new bool AllocateStorage
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispId(400)]
            get;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.In]
            [System.Runtime.InteropServices.DispId(400)]
            set;
        }
        
        /// <summary>
        /// The accessors are split out, as for the other properties, so each can carry its own
        /// MethodImpl, DispId and param attributes. The get accessor comes before set, which fixes
        /// their two vtable slots in that order.
        /// </summary>
        [System.Runtime.InteropServices.DispId(401)]
        new bool BackgroundProcessing
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispId(401)]
            get;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.In]
            [System.Runtime.InteropServices.DispId(401)]
            set;
        }
        
        /// <summary>
        /// The value is passed as an opaque BSTR. This interface does no validation of its own, so
        /// any checking of an empty string or a null value is left to the unmanaged object.
        /// </summary>
        [System.Runtime.InteropServices.DispId(402)]
        new string CommandLogFilename
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            [System.Runtime.InteropServices.DispId(402)]
            get;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.In]
            [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            [System.Runtime.InteropServices.DispId(402)]
            set;
        }
        
        /// <summary>
        /// This property is read-only here because only a getter is declared. It can change only
        /// through the methods that act on it on the object's side, such as the folder-changing
        /// calls further down.
        /// </summary>
        [System.Runtime.InteropServices.DispId(200)]
        new string CurrentFolder
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FNonBrowsable)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            [System.Runtime.InteropServices.DispId(200)]
            get;
        }
        
        /// <summary>
        /// It is also get-only. The returned EXFState value is whatever integral value the object
        /// reports, and a value with no matching named member of the enum is still returned
        /// unchanged rather than rejected.
        /// </summary>
        [System.Runtime.InteropServices.DispId(403)]
        new SolreLor.EXFState CurrentState
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FNonBrowsable)]
            [System.Runtime.InteropServices.DispId(403)]
            get;
        }
        
        /// <summary>
        /// The setter takes an EXFEvents value that goes to the object as its integral value.
        /// Combined or out-of-range values are not checked on the managed side before the call.
        /// </summary>
        [System.Runtime.InteropServices.DispId(404)]
        new SolreLor.EXFEvents EventFilter
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispId(404)]
            get;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.In]
            [System.Runtime.InteropServices.DispId(404)]
            set;
        }
        
        /// <summary>
        /// The getter and setter pair keep DispId 201 in the 200 group alongside CurrentFolder and
        /// AutoRefreshCurrentFolder. The setter passes the EXFListParsingFlags value as is, so
        /// flags are not validated before they reach the object.
        /// </summary>
        [System.Runtime.InteropServices.DispId(201)]
        new SolreLor.EXFListParsingFlags ListParsingFlags
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispId(201)]
            get;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.In]
            [System.Runtime.InteropServices.DispId(201)]
            set;
        }
        
        /// <summary>
        /// The address is sent as a BSTR without any parsing on the managed side. A malformed value
        /// is only discovered, if at all, by the unmanaged object when it uses it.
        /// </summary>
        [System.Runtime.InteropServices.DispId(300)]
        new string LocalDataAddress
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            [System.Runtime.InteropServices.DispId(300)]
            get;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.In]
            [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            [System.Runtime.InteropServices.DispId(300)]
            set;
        }
        
        /// <summary>
        /// The port is a 16-bit signed short, so it holds at most 32767. A port such as 50000
        /// cannot be written as a positive number; an unchecked cast turns it into -15536. The
        /// other short ports on this interface have the same limit.
        /// </summary>
        [System.Runtime.InteropServices.DispId(301)]
        new short LocalDataPort
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispId(301)]
            get;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.In]
            [System.Runtime.InteropServices.DispId(301)]
            set;
        }
        
        /// <summary>
        /// This is a plain boolean property that crosses as a VARIANT_BOOL. Reading it straight
        /// after setting it makes two separate calls across the COM boundary.
        /// </summary>
        [System.Runtime.InteropServices.DispId(304)]
        new bool PassiveMode
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispId(304)]
            get;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.In]
            [System.Runtime.InteropServices.DispId(304)]
            set;
        }
        
        /// <summary>
        /// The value crosses as a BSTR in both directions, so the getter hands back a fresh managed
        /// string taken from the object. The setter copies the caller's string into a native BSTR
        /// for the call.
        /// </summary>
        [System.Runtime.InteropServices.DispId(101)]
        new string Password
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            [System.Runtime.InteropServices.DispId(101)]
            get;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.In]
            [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            [System.Runtime.InteropServices.DispId(101)]
            set;
        }
        
        /// <summary>
        /// It is get-only and non-browsable, and its DispId 302 sits between the settable
        /// LocalDataPort at 301 and the get-only RemoteDataPort at 303 in the 300 group.
        /// </summary>
        [System.Runtime.InteropServices.DispId(302)]
        new string RemoteDataAddress
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FNonBrowsable)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            [System.Runtime.InteropServices.DispId(302)]
            get;
        }
        
        /// <summary>
        /// This is another get-only short. Any value the object reports above 32767 arrives
        /// negative, for example -15536, and needs an unchecked cast to ushort to read back as the
        /// unsigned number 50000.
        /// </summary>
        [System.Runtime.InteropServices.DispId(303)]
        new short RemoteDataPort
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FNonBrowsable)]
            [System.Runtime.InteropServices.DispId(303)]
            get;
        }
        
        /// <summary>
        /// It uses the EXFRepresentationType enum for both get and set, so the setter passes the
        /// integral value of whatever enum value it is given, named or not.
        /// </summary>
        [System.Runtime.InteropServices.DispId(405)]
        new SolreLor.EXFRepresentationType RepresentationType
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispId(405)]
            get;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.In]
            [System.Runtime.InteropServices.DispId(405)]
            set;
        }
        
        [System.Runtime.InteropServices.DispId(406)]
        new bool SendTypeCommand
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispId(406)]
            get;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.In]
            [System.Runtime.InteropServices.DispId(406)]
            set;
        }
        
        /// <summary>
        /// This property forms the 100 group of DispIds with UserName, Password, ServerPort and
        /// AccountName. Late-bound callers find it through DispId 102, while early-bound callers
        /// depend only on its slot position.
        /// </summary>
        [System.Runtime.InteropServices.DispId(102)]
        new string ServerAddress
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            [System.Runtime.InteropServices.DispId(102)]
            get;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.In]
            [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            [System.Runtime.InteropServices.DispId(102)]
            set;
        }
        
        /// <summary>
        /// This is the same 16-bit short limit as LocalDataPort. The property can be written and
        /// read back, so a negative value set here is expected to read back unchanged through the
        /// getter.
        /// </summary>
        [System.Runtime.InteropServices.DispId(103)]
        new short ServerPort
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispId(103)]
            get;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.In]
            [System.Runtime.InteropServices.DispId(103)]
            set;
        }
        
        [System.Runtime.InteropServices.DispId(100)]
        new string UserName
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            [System.Runtime.InteropServices.DispId(100)]
            get;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.In]
            [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            [System.Runtime.InteropServices.DispId(100)]
            set;
        }
        
        /// <summary>
        /// The settable EXFFirewallType enum opens the 500 group, which continues with the address,
        /// port, user name and password properties declared right after it.
        /// </summary>
        [System.Runtime.InteropServices.DispId(500)]
        new SolreLor.EXFFirewallType FirewallType
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispId(500)]
            get;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.In]
            [System.Runtime.InteropServices.DispId(500)]
            set;
        }
        
        [System.Runtime.InteropServices.DispId(501)]
        new string FirewallAddress
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            [System.Runtime.InteropServices.DispId(501)]
            get;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.In]
            [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            [System.Runtime.InteropServices.DispId(501)]
            set;
        }
        
        /// <summary>
        /// This short has the same upper bound of 32767 as the other port properties. Values above
        /// that must be passed through an unchecked cast, such as -15536 for 50000.
        /// </summary>
        [System.Runtime.InteropServices.DispId(502)]
        new short FirewallPort
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispId(502)]
            get;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.In]
            [System.Runtime.InteropServices.DispId(502)]
            set;
        }
        
        /// <summary>
        /// Like the other credential strings, it crosses as a BSTR in both directions. A getter
        /// call returns a new managed copy each time it is read.
        /// </summary>
        [System.Runtime.InteropServices.DispId(503)]
        new string FirewallUserName
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            [System.Runtime.InteropServices.DispId(503)]
            get;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.In]
            [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            [System.Runtime.InteropServices.DispId(503)]
            set;
        }
        
        [System.Runtime.InteropServices.DispId(504)]
        new string FirewallPassword
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            [System.Runtime.InteropServices.DispId(504)]
            get;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.In]
            [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            [System.Runtime.InteropServices.DispId(504)]
            set;
        }
        
        /// <summary>
        /// Every method from here to GetResultDescription has a DispId from 2000 to 2020, in step
        /// with its order. Inserting a member among them changes its vtable slot even if its DispId
        /// is kept.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(2000)]
        new void ChangeCurrentFolder([System.Runtime.InteropServices.In][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string sFolder);
        
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(2001)]
        new void ChangeToParentFolder();
        
        /// <summary>
        /// Both strings are marked In, so they travel only from managed code to the object. Nothing
        /// is copied back into the caller's variables after the call returns.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(2002)]
        new void ChangeUser([System.Runtime.InteropServices.In][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string sUserName, [System.Runtime.InteropServices.In][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string sPassword);
        
        /// <summary>
        /// A method with a void return still receives the native HRESULT. A failing HRESULT is
        /// turned by the runtime into a COMException, or a matching managed exception, instead of
        /// being returned to the caller.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(2003)]
        new void Connect();
        
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(2004)]
        new void CreateFolder([System.Runtime.InteropServices.In][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string sNewFolder);
        
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(2005)]
        new void DeleteFile([System.Runtime.InteropServices.In][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string sFilename);
        
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(2006)]
        new void Disconnect();
        
        /// <summary>
        /// The result is marshaled as IDispatch and surfaces as a plain object. Callers must bind
        /// it late, for example with dynamic, or cast it to a known COM interface to use it.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)]
        [System.Runtime.InteropServices.DispId(2007)]
        new object GetFolderContents([System.Runtime.InteropServices.In][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string sFolderMask, [System.Runtime.InteropServices.In] SolreLor.EXFContentsFormat eFormat);
        
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(2008)]
        new void ListFolderContents([System.Runtime.InteropServices.In][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string sFolderMask);
        
        /// <summary>
        /// The offset is a 32-bit int, so positions beyond int.MaxValue, about 2 GB, cannot be
        /// passed. Negative values are not rejected before the call.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(2009)]
        new void ReceiveFile([System.Runtime.InteropServices.In][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string sRemoteFilename, [System.Runtime.InteropServices.In] int lRemoteOffset, [System.Runtime.InteropServices.In][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string sLocalFilename);
        
        /// <summary>
        /// The EXFReceiveMemoryOptions value crosses as its integral value. This method returns
        /// nothing, so any data it produces does not come back through its return value.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(2010)]
        new void ReceiveMemoryFile([System.Runtime.InteropServices.In][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string sRemoteFilename, [System.Runtime.InteropServices.In] int lRemoteOffset, [System.Runtime.InteropServices.In] SolreLor.EXFReceiveMemoryOptions eReceiveMemOptions);
        
        /// <summary>
        /// The trailing bool crosses as a VARIANT_BOOL, and both string parameters are In-only
        /// BSTRs. A null string is marshaled as a null BSTR pointer.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(2011)]
        new void ReceiveMultipleFiles([System.Runtime.InteropServices.In][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string sRemoteFileMask, [System.Runtime.InteropServices.In][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string sLocalFolder, [System.Runtime.InteropServices.In] bool bProcessSubfolders);
        
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(2012)]
        new void RemoveFolder([System.Runtime.InteropServices.In][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string sFolder);
        
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(2013)]
        new void RenameFile([System.Runtime.InteropServices.In][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string sFilename, [System.Runtime.InteropServices.In][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string sNewFilename);
        
        /// <summary>
        /// This is the only method here that returns a string. The returned BSTR is turned into a
        /// managed string and the native copy is released by the marshaler.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        [System.Runtime.InteropServices.DispId(2014)]
        new string SendCommand([System.Runtime.InteropServices.In][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string sCommand);
        
        /// <summary>
        /// The 32-bit int offset has the same roughly 2 GB limit as in ReceiveFile. The bool
        /// parameter is the last of the four arguments in this method's signature.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(2015)]
        new void SendFile([System.Runtime.InteropServices.In][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string sLocalFilename, [System.Runtime.InteropServices.In] int lLocalOffset, [System.Runtime.InteropServices.In][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string sRemoteFilename, [System.Runtime.InteropServices.In] bool bAppend);
        
        /// <summary>
        /// The int size caps the value at int.MaxValue. The method returns nothing, and the data
        /// itself is not among its parameters.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(2016)]
        new void SendMemoryFile([System.Runtime.InteropServices.In][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string sRemoteFilename, [System.Runtime.InteropServices.In] bool bAppend, [System.Runtime.InteropServices.In] int lSize);
        
        /// <summary>
        /// UnmanagedType.Struct on an object parameter marshals it as a VARIANT. A byte array
        /// therefore travels as a SAFEARRAY inside that VARIANT. The parameter is ref yet marked
        /// In, so changes the object makes to the VARIANT are not copied back to the caller's
        /// variable.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(2017)]
        new void SendMemoryFileData([System.Runtime.InteropServices.In][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object vaData, [System.Runtime.InteropServices.In] bool bEndOfData);
        
        /// <summary>
        /// It has two In-only BSTRs followed by two VARIANT_BOOL flags. Swapping the two bool
        /// arguments at a call site compiles without complaint, because they have the same type.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(2018)]
        new void SendMultipleFiles([System.Runtime.InteropServices.In][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string sLocalFileMask, [System.Runtime.InteropServices.In][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string sRemoteFolder, [System.Runtime.InteropServices.In] bool bAppend, [System.Runtime.InteropServices.In] bool bProcessSubfolders);
        
        /// <summary>
        /// The bool result is converted from the returned VARIANT_BOOL. If the call fails, it
        /// throws through its HRESULT rather than returning false.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(2019)]
        new bool License([System.Runtime.InteropServices.In][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string sLicense);
        
        /// <summary>
        /// It takes an EXFError value and returns a BSTR converted to a managed string. Any
        /// integral value may be passed, including ones with no named enum member.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        [System.Runtime.InteropServices.DispId(2020)]
        new string GetResultDescription([System.Runtime.InteropServices.In] SolreLor.EXFError eResultCode);
        
        /// <summary>
        /// This property is declared after the 2000-series methods, so it occupies the vtable slot
        /// following GetResultDescription even though its DispId, 202, belongs to the lower
        /// property group.
        /// </summary>
        [System.Runtime.InteropServices.DispId(202)]
        new bool AutoRefreshCurrentFolder
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispId(202)]
            [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FNonBrowsable)]
            get;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.In]
            [System.Runtime.InteropServices.DispId(202)]
            [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FNonBrowsable)]
            set;
        }
        
        /// <summary>
        /// It has the same signature shape as SendMemoryFile but a separate DispId, 2021, and a
        /// later slot. The two cannot be told apart by their parameters, only by which member is
        /// called.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispId(2021)]
        new void SendMemoryFileEx([System.Runtime.InteropServices.In][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string sRemoteFilename, [System.Runtime.InteropServices.In] bool bAppend, [System.Runtime.InteropServices.In] int lSize);
        
        /// <summary>
        /// This is an int property with no range checks on the managed side. Zero or negative
        /// values are passed to the object exactly as given.
        /// </summary>
        [System.Runtime.InteropServices.DispId(407)]
        new int KeepAliveInterval
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispId(407)]
            [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FNonBrowsable)]
            get;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.In]
            [System.Runtime.InteropServices.DispId(407)]
            [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FNonBrowsable)]
            set;
        }
        
        /// <summary>
        /// As the final declared member, it holds the last vtable slot of this interface. Any
        /// member added to the interface must go after it, or existing slots move.
        /// </summary>
        [System.Runtime.InteropServices.DispId(408)]
        new bool SendTelnetSignals
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [System.Runtime.InteropServices.DispId(408)]
            [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FNonBrowsable)]
            get;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
            [param: System.Runtime.InteropServices.In]
            [System.Runtime.InteropServices.DispId(408)]
            [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FNonBrowsable)]
            set;
        }
    }
}
