internal partial class Module1
{
    /// <summary>
    /// Module-wide startup and shutdown state. FixedAddressValueType keeps each field at one
    /// address, so native code can hold pointers to it.
    /// </summary>
    [System.Runtime.CompilerServices.FixedAddressValueType]
    internal static int uninitialized;
    
    [System.Runtime.CompilerServices.FixedAddressValueType]
    internal static b.Progress.State vtablesState;
    
    [System.Runtime.CompilerServices.FixedAddressValueType]
    internal static bool isDefaultDomain;
    
    [System.Runtime.CompilerServices.FixedAddressValueType]
    internal static b.Progress.State nativeState;
    
    [System.Runtime.CompilerServices.FixedAddressValueType]
    internal static int initialized;
    
    [System.Runtime.CompilerServices.FixedAddressValueType]
    internal static b.Progress.State perProcessState;
    
    [System.Runtime.CompilerServices.FixedAddressValueType]
    internal static b.Progress.State perAppDomainState;
    
    /// <summary>
    /// Capacity of the per-domain exit list in entries, 32 after _initatexit_app_domain.
    /// </summary>
    [System.Runtime.CompilerServices.FixedAddressValueType]
    internal static uint __exit_list_size_app_domain;
    
    /// <summary>
    /// Encoded start of the per-domain exit list. It equals the end pointer while the list is
    /// empty.
    /// </summary>
    [System.Runtime.CompilerServices.FixedAddressValueType]
    internal static unsafe delegate*<void>* __onexitbegin_app_domain;
    
    [System.Runtime.CompilerServices.FixedAddressValueType]
    internal static unsafe delegate*<void>* __onexitend_app_domain;
    
    /// <summary>
    /// GCHandle value for the shared lock object. It is null until one is stored, and GetLockHandle
    /// returns null in that case.
    /// </summary>
    [System.Runtime.CompilerServices.FixedAddressValueType]
    internal static unsafe void* lockHandle;
    
    /// <summary>
    /// Number of outstanding AddLockReference calls. RemoveLockReference releases the lock when
    /// this reaches 0.
    /// </summary>
    [System.Runtime.CompilerServices.FixedAddressValueType]
    internal static int lockRefCount;
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.StdCall)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int DeleteFileW(ushort* lpFileName);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.StdCall)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int CreateDirectoryW(ushort* lpPathName, _SECURITY_ATTRIBUTES* lpSecurityAttributes);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.Cdecl)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe ushort* NativeWcsstr(ushort* str, ushort* subStr);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.StdCall)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int MessageBoxW(HWND__* hWnd, ushort* lpText, ushort* lpCaption, uint uType);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.Cdecl)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe ushort* NativeWcschr(ushort* str, ushort ch);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.Cdecl)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe ushort* NativeWcsrchr(ushort* str, ushort ch);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe EFFECT_DLL_LIST* EffectDllListCtor(EFFECT_DLL_LIST* self);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void EffectDllListDtor(EFFECT_DLL_LIST* self);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe EFFECT_LIST* EffectListCtor(EFFECT_LIST* self);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void EffectListDtor(EFFECT_LIST* self);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe FONTS_LIST* FontsListCtor(FONTS_LIST* self);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void FontsListDtor(FONTS_LIST* self);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.ThisCall)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void FileCacheDtor(FILECACHE* self);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe CXorLine* CXorLineCtor(CXorLine* self, int style, uint color);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe CXorRectangle* CXorRectangleCtor(CXorRectangle* self, int style, uint color);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void delete(void* pointer);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void DeleteArray(void* pointer);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.ThisCall)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe LMSTRING* LmStringCtor(LMSTRING* self, LMSTRING* source);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.ThisCall)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe LMSTRING* LmStringCtor(LMSTRING* self);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.ThisCall)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void LmStringDtor(LMSTRING* self);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.Cdecl)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe sbyte* NativeStrstr(sbyte* str, sbyte* subStr);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.ThisCall)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe FILECACHE* FileCacheCtor(FILECACHE* self);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.StdCall)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int SendMessageW(HWND__* hWnd, uint Msg, uint wParam, int lParam);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.StdCall)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int DispatchMessageW(tagMSG* lpMsg);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.ThisCall)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int ListGetCount(LIST* self);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.ThisCall)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int HugeListGetCount(HUGELIST* self);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.ThisCall)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int HugeListAdd(HUGELIST* self, HUGELNODE* node);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe MASKCOLOR_LIST* MaskColorListCtor(MASKCOLOR_LIST* self);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int TreeGetValue(TREE* self, int kind);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe OBJET* TreeGetObjet(TREE* self);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void TreeSetObjet(TREE* self, OBJET* objet);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void TreeSetName(TREE* self, ushort* name);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void TreeSetField1(TREE* self, ushort* value);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe ushort* TreeGetField1(TREE* self);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void TreeSetField2(TREE* self, ushort* value);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe ushort* TreeGetField2(TREE* self);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void TreeSetField3(TREE* self, ushort* value);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe ushort* TreeGetField3(TREE* self);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void TreeSetField4(TREE* self, ushort* value);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe ushort* TreeGetField4(TREE* self);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe TREE* TreeCtor(TREE* self);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe TREE* TreeListGetAt(TREE_LIST* self, int index);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe STACKFILE* StackGetTop(STACK* self);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void MountListKeywords(ushort* keywords, OBJET* objet);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void KernSaveTemplateColorsFilename(KERNEL* kernel, ushort* fileName, int flags);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe OBJET* KernLoadObjet(KERNEL* kernel, ushort* fileName, int flags, ushort** firstText, ushort** secondText, ushort** thirdText, ushort** fourthText, MASKCOLOR_LIST* maskColors, LMSTRING* message);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void KernSaveTree(KERNEL* kernel, OBJET* objet, int mode, int level, int options);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void KernSaveCurrentPageInDHTML(KERNEL* kernel, ushort* fileName);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void KernGetCurrentHTMLName(KERNEL* kernel, ushort* buffer);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void KernGenerateCurrentPageThumbnail(KERNEL* kernel);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void* @new(uint size);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.Cdecl)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern int __CxxQueryExceptionSize();
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.Cdecl)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe long _time64(long* time);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.Cdecl)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int __CxxDetectRethrow(void* exceptionPointers);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.Cdecl)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe ushort* wcscpy(ushort* destination, ushort* source);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern int LMGetFileSize(int file);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.Cdecl)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe tm* _localtime64(long* time);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.StdCall)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int GetTextMetricsW(HDC__* hdc, tagTEXTMETRICW* lptm);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.Cdecl)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int _wrename(ushort* oldName, ushort* newName);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int KernIsAppDemo(KERNEL* kernel);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.StdCall)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int SetCurrentDirectoryW(ushort* lpPathName);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe ushort* KernGetVersion(KERNEL* kernel);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int LMwrite(int file, ushort* text);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.Cdecl)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void LMGetResource(ushort* name, ushort* type, HINSTANCE__* instance, int id, ushort* buffer, int size);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int KernAppIsOnNoMode(KERNEL* kernel);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.StdCall)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern void LMclose(int file);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.Cdecl)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void __CxxUnregisterExceptionObject(void* exceptionObject, int result);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.Cdecl)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int _wunlink(ushort* fileName);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.StdCall)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern uint GetLastError();
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.Cdecl)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int __CxxExceptionFilter(void* exceptionPointers, void* type, int flags, void* copy);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.ThisCall)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe LMSTRING* LmStringAssign(LMSTRING* self, LMSTRING* source);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.ThisCall)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe ushort* LmStringGetBuffer(LMSTRING* self);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.ThisCall)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int LmStringLoadResource(LMSTRING* self, ushort* name, ushort* type, HINSTANCE__* instance, int id);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.StdCall)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int LMopen(ushort* fileName, int mode);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe OBJET* KernGetTopObjet(KERNEL* kernel);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void KernUnSelectAllObjects(KERNEL* kernel, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool redraw);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int KernAlert(KERNEL* kernel, ushort* message, ushort* title);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void KernGetVersionString(ushort* buffer);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.Cdecl)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe uint wcslen(ushort* str);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.StdCall)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int CopyFileW(ushort* lpExistingFileName, ushort* lpNewFileName, int bFailIfExists);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.Cdecl)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int GetFileLocation(ushort* fileName, ushort* buffer, int size, ushort* path, int flags);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.StdCall)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe HINSTANCE__* LoadLibraryW(ushort* lpLibFileName);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.Cdecl)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int __CxxRegisterExceptionObject(void* exceptionPointers, void* storage);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void KernFlushUndoBuffer(KERNEL* kernel);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.Cdecl)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int fcopy(ushort* source, ushort* destination);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe HWND__* KernGetAppWindow(KERNEL* kernel);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.Cdecl)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int _wcsicmp(ushort* first, ushort* second);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe BRANCH* BranchListGetAt(BRANCH_LIST* self, int index);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe BRANCH* BranchCtor(BRANCH* self, KERNEL* kernel, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool option);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe FONTS* FontsCtor(FONTS* self);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe ushort* FontsGetName(FONTS* self);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe ushort* FontsGetFileName(FONTS* self);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe FONTS* FontsListGetAt(FONTS_LIST* self, int index);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe STRING_NODE* StringNodeCtor(STRING_NODE* self);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe STRING_NODE* StringListGetAt(STRING_LIST* self, int index);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe TOOLTIP* ObjetGetTooltip(OBJET* self);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void ObjetReset(OBJET* self);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void ObjetSetBranch(OBJET* self, BRANCH* branch);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.Cdecl)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe sbyte* setlocale(int category, sbyte* locale);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.Cdecl)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int wcscmp(ushort* first, ushort* second);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.Cdecl)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    public static extern bool GetUTF8ReadMode();
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int LMwrite(int file, sbyte* text);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.Cdecl)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe sbyte* _strdup(sbyte* source);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe uint KernFormatVersionStringAsDWORD(ushort* version);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe uint KernGetCurPageVersion(KERNEL* kernel);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int KernFileToRelatifPathStr(KERNEL* kernel, ushort* fileName, LMSTRING* result);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int KernFileToRelatifPath(KERNEL* kernel, ushort* fileName, ushort* result);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void FontsSetName(FONTS* self, ushort* name);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void FontsSetFlag(FONTS* self, int flag);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int FontsTestFlag(FONTS* self, int flag);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.StdCall)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int MultiByteToWideChar(uint CodePage, uint dwFlags, sbyte* lpMultiByteStr, int cbMultiByte, ushort* lpWideCharStr, int cchWideChar);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.ThisCall)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe LMSTRING* LmStringCtor(LMSTRING* self, ushort* text);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.ThisCall)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int LmStringGetLength(LMSTRING* self);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.ThisCall)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe _bool LmStringEquals(LMSTRING* self, ushort* text);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.Cdecl)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void* memset(void* destination, int value, uint count);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int KernCheckFile(KERNEL* kernel, ushort* fileName, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool firstOption, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool secondOption, ushort* firstBuffer, ushort* secondBuffer, ushort* thirdBuffer);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int KernGetFontDosNameStr(KERNEL* kernel, ushort* fontName, LMSTRING* dosName);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void BranchRemoveObjetAt(BRANCH* self, int index);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int BranchInsertObjetAt(BRANCH* self, int index, OBJET* objet, int flags);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void BranchRemoveItemAt(BRANCH* self, int index);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int BranchInsertItemAt(BRANCH* self, int index, OBJET* objet, int flags);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.StdCall)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int WideCharToMultiByte(uint CodePage, uint dwFlags, ushort* lpWideCharStr, int cchWideChar, sbyte* lpMultiByteStr, int cbMultiByte, sbyte* lpDefaultChar, int* lpUsedDefaultChar);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.Cdecl)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int Load4Int(int file, int* first, int* second, int* third, int* fourth);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.Cdecl)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int LMLoadStringTrim(int id, ushort* buffer, int size);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int FontsListAdd(FONTS_LIST* self, FONTS* font);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int KernDllId2EffectId(ushort* dllId, int index);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.Cdecl)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe uint strlen(sbyte* str);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int LMread(int file, void* buffer, int size);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.Cdecl)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void free(void* memory);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.Cdecl)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int _wtoi(ushort* str);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void* NewArray(uint size);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int KernInstallFont(KERNEL* kernel, FONTS* font);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.Cdecl)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int Load1Int(int file, int* value);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int KernFileToAbsolutePath(KERNEL* kernel, ushort* fileName, ushort* result);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void KernEffectId2DllIdStr(int effectId, LMSTRING* dllId, int* index);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.ThisCall)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void HugeListClear(HUGELIST* self);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.Cdecl)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int LMLoadStringTrimStr(int id, LMSTRING* text);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void BranchSetCurrent(BRANCH* self, int index);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe OBJET* ObjetListGetAt(OBJET_LIST* self, int index);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe EVENT* EventListGetAt(EVENT_LIST* self, int index);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int ObjetGetType(OBJET* self);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe double* ObjetLeft(OBJET* self);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe double* ObjetTop(OBJET* self);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe double* ObjetWidth(OBJET* self);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe double* ObjetHeight(OBJET* self);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int* ObjetScreenLeft(OBJET* self);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int* ObjetScreenTop(OBJET* self);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int* ObjetScreenWidth(OBJET* self);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int* ObjetScreenHeight(OBJET* self);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int ObjetGetId(OBJET* self);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void PlaceFloatingBoxs(KERNEL* kernel);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void KernLoadDefaultMouseEvents(KERNEL* kernel, EVENT_LIST* events);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.StdCall)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int BitBlt(HDC__* hdc, int x, int y, int cx, int cy, HDC__* hdcSrc, int x1, int y1, uint rop);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int KernU2Sy(KERNEL* kernel, int value);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void KernGenerateName(KERNEL* kernel, ushort* prefix, ushort* name);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.Cdecl)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern int abs(int value);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.Cdecl)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void FreeBSTR(ushort* bstr);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void KernUpdateNewObjet(KERNEL* kernel, OBJET* objet);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void KernGetApplicationLanguage(ushort* language, ushort* path);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void KernUndoStop(KERNEL* kernel);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void KernGetComApplicationName(KERNEL* kernel, ushort* name);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void KernGetWrpApplicationName(KERNEL* kernel, ushort* name);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.StdCall)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int KillTimer(HWND__* hWnd, uint uIDEvent);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int KernU2Sx(KERNEL* kernel, int value);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe BORDERFRAME* KernFindFrameBorder(ushort* name);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int _DeleteDC(HDC__* hdc);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void KernRemoveWindow(KERNEL* kernel, HWND__* hWnd);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.Cdecl)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int Load4Double(int file, double* first, double* second, double* third, double* fourth);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.StdCall)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int GetClientRect(HWND__* hWnd, tagRECT* lpRect);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.StdCall)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int DeleteObject(void* ho);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.StdCall)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void* SelectObject(HDC__* hdc, void* h);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe HDC__* _CreateCompatibleDC(HDC__* hdc);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe double KernS2Uy(KERNEL* kernel, int value);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe double KernS2Ux(KERNEL* kernel, int value);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.Cdecl)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern int tolower(int c);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void KernEffectId2FonctionName(int effectId, ushort* name);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void KernInsertObject(KERNEL* kernel, OBJET* objet);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void KernAddBlogNameToList(KERNEL* kernel, ushort* name, ushort* path);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int BranchFindName(BRANCH* self, ushort* name);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    public static extern unsafe bool BranchIsEmpty(BRANCH* self);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.StdCall)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int SetWindowLongW(HWND__* hWnd, int nIndex, int dwNewLong);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void KernUndoStart(KERNEL* kernel);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.StdCall)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int SafeArrayDestroy(tagSAFEARRAY* psa);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.StdCall)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int SetWindowPos(HWND__* hWnd, HWND__* hWndInsertAfter, int X, int Y, int cx, int cy, uint uFlags);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.StdCall)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int GetCursorPos(tagPOINT* lpPoint);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void KernLoadDefaultControlBarActions(KERNEL* kernel, ACTION_LIST* actions);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.Cdecl)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe ushort* wcsncpy(ushort* destination, ushort* source, uint count);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe HWND__* KernCreateObjetWindow(KERNEL* kernel, OBJET* objet, int style, int x, int y, int width, int height);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void KernLoadDefaultVisualActions(KERNEL* kernel, ACTION_LIST* actions);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.Cdecl)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe ushort* NewBSTR(ushort* text);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.StdCall)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int CLSIDFromProgID(ushort* lpszProgID, _GUID* lpclsid);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.StdCall)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int MapWindowPoints(HWND__* hWndFrom, HWND__* hWndTo, tagPOINT* lpPoints, uint cPoints);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.StdCall)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int EnableWindow(HWND__* hWnd, int bEnable);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.StdCall)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int SetWindowTextW(HWND__* hWnd, ushort* lpString);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.StdCall)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int CoCreateInstance(_GUID* rclsid, IUnknown* pUnkOuter, uint dwClsContext, _GUID* riid, void** ppv);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.Cdecl)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe ushort* wcscat(ushort* destination, ushort* source);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.StdCall)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int DefWindowProcW(HWND__* hWnd, uint Msg, uint wParam, int lParam);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.Cdecl)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe IDispatch* CreateATLAndWrapped(ushort* progId, int flags);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void KernGetDefaultPosition(KERNEL* kernel, int* x, int* y, int* width, int* height);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void ObjetGetPosition(OBJET* self, int* x, int* y, int* width, int* height);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void ObjetGetScreenPosition(OBJET* self, int* x, int* y, int* width, int* height);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void ObjetGetClientPosition(OBJET* self, int* x, int* y, int* width, int* height);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void ObjetGetWindowPosition(OBJET* self, int* x, int* y, int* width, int* height);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe OBJET* ObjetCtor(OBJET* self, KERNEL* kernel, HINSTANCE__* instance);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe BRANCH* ObjetGetBranch(OBJET* self, int index);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe ushort* ObjetGetName(OBJET* self);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void ObjetDraw(OBJET* self, HDC__* hdc);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    public static extern unsafe bool ObjetIsVisible(OBJET* self);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void ObjetDrawAt(OBJET* self, HDC__* hdc, int x, int y);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    public static extern unsafe bool ObjetGetRect(OBJET* self, tagRECT* rect);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int ObjetHandleMessage(OBJET* self, MSGL* message);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void ObjetOnSelected(OBJET* self);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void ObjetOnUnSelected(OBJET* self);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void ObjetSetName(OBJET* self, ushort* name);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe OBJET* ObjetAssign(OBJET* self, OBJET* source);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void ObjetDtor(OBJET* self);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void* _getFiberPtrId();
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.Cdecl)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern void _amsg_exit(int code);
    
    [System.Runtime.CompilerServices.MethodImpl((System.Runtime.CompilerServices.MethodImplOptions.Unmanaged | System.Runtime.CompilerServices.MethodImplOptions.PreserveSig))]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern void __security_init_cookie();
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.StdCall)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern void Sleep(uint milliseconds);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.Cdecl)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern void ThrowModuleLoadException(string message, System.Exception innerException);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.Cdecl)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern void ThrowModuleLoadException(string message);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.Cdecl)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern void RaiseModuleLoadFailure();
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.Cdecl)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern void ThrowNestedModuleLoadException(System.Exception innerException, System.Exception nestedException);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.Cdecl)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern void RegisterModuleUninitializer(System.EventHandler handler);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.Cdecl)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern void _cexit();
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.Cdecl)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe int __FrameUnwindFilter(_EXCEPTION_POINTERS* exceptionPointers);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.Cdecl)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern void terminate();
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.Cdecl)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void* _encode_pointer(void* pointer);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.Cdecl)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void* _decode_pointer(void* pointer);
    
    [System.Runtime.InteropServices.DllImport("galnenor.dll", SetLastError=true, CallingConvention=System.Runtime.InteropServices.CallingConvention.Cdecl)]
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Unmanaged)]
    [System.Security.SuppressUnmanagedCodeSecurity()]
    public static extern unsafe void* _encoded_null();
    
    /// <summary>
    /// Thin wrappers that give the wide-character native calls their unsuffixed names. Each returns
    /// the native result unchanged, so error codes must still be checked by the caller.
    /// </summary>
    internal static unsafe int CreateDirectory(ushort* lpPathName, _SECURITY_ATTRIBUTES* lpSecurityAttributes)
    {
        return CreateDirectoryW(lpPathName, lpSecurityAttributes);
    }
    
    internal static unsafe int DeleteFile(ushort* lpFileName)
    {
        return DeleteFileW(lpFileName);
    }
    
    internal static unsafe ushort* wcschr(ushort* _Str, ushort _Ch)
    {
        return NativeWcschr(_Str, _Ch);
    }
    
    internal static unsafe ushort* wcsstr(ushort* _Str, ushort* _SubStr)
    {
        return NativeWcsstr(_Str, _SubStr);
    }
    
    internal static unsafe int MessageBox(HWND__* hWnd, ushort* lpText, ushort* lpCaption, uint uType)
    {
        return MessageBoxW(hWnd, lpText, lpCaption, uType);
    }
    
    internal static unsafe ushort* wcsrchr(ushort* _Str, ushort _Ch)
    {
        return NativeWcsrchr(_Str, _Ch);
    }
    
    internal static unsafe sbyte* strstr(sbyte* _Str, sbyte* _SubStr)
    {
        return NativeStrstr(_Str, _SubStr);
    }
    
    internal static unsafe int DispatchMessage(tagMSG* lpMsg)
    {
        return DispatchMessageW(lpMsg);
    }
    
    internal static unsafe int SendMessage(HWND__* hWnd, uint Msg, uint wParam, int lParam)
    {
        return SendMessageW(hWnd, Msg, wParam, lParam);
    }
    
    internal static unsafe int SetCurrentDirectory(ushort* lpPathName)
    {
        return SetCurrentDirectoryW(lpPathName);
    }
    
    internal static unsafe int CopyFile(ushort* lpExistingFileName, ushort* lpNewFileName, int bFailIfExists)
    {
        return CopyFileW(lpExistingFileName, lpNewFileName, bFailIfExists);
    }
    
    internal static unsafe int GetTextMetrics(HDC__* hdc, tagTEXTMETRICW* lptm)
    {
        return GetTextMetricsW(hdc, lptm);
    }
    
    /// <summary>
    /// Returns the C runtime's tm result pointer as is. The caller reads it right away and does not
    /// free it.
    /// </summary>
    internal static unsafe tm* LocalTime64(long* _Time)
    {
        return _localtime64(_Time);
    }
    
    internal static unsafe long Time64(long* _Time)
    {
        return _time64(_Time);
    }
    
    /// <summary>
    /// Transfers ownership rather than copying. The document and the string are each released from
    /// source, which leaves source's handles pointing at null, and then placed into self. The XML
    /// holder is the first 4-byte field and the string holder sits at offset 4.
    /// </summary>
    internal static unsafe LMXML* AssignLmXml(LMXML* self, LMXML* source)
    {
        // The release runs before the reset, so self's old document is disposed while source's
        // document is already detached. If self and source share one document, the reset sees the
        // same object and leaves it alone.
        ResetXmlDocument(((msclr.en*)(self)), ReleaseXmlDocument(((msclr.en*)(source))));
        ResetString(((msclr.eo*)(((nint)self + 4))), ReleaseString(((msclr.eo*)(((nint)source + 4)))));
        return self;
    }
    
    /// <summary>
    /// Native entry point for building the PHP administration page. All five arguments must be
    /// NUL-terminated UTF-16 strings. They are copied into managed strings before the generator
    /// runs.
    /// </summary>
    internal static unsafe void AG_GenerateAdminPage(ushort* pagename, ushort* projectpath, ushort* adminpath, ushort* username, ushort* password)
    {
        string projectFolder = new string(((char*)(projectpath)));
        string adminFolder = new string(((char*)(adminpath)));
        string userName = new string(((char*)(username)));
        string userPassword = new string(((char*)(password)));
        string pageName = new string(((char*)(pagename)));
        LMAdminManagement.adminGenerator generator = new LMAdminManagement.adminGenerator(projectFolder, adminFolder, userName, userPassword);
        generator.GeneratePHPAdminPage(pageName);
    }
    
    /// <summary>
    /// Deletes the folder only when it holds no files, then repeats on its parent, so a chain of
    /// emptied folders is removed from the bottom up. The climb stops at the first folder that
    /// still holds a file or no longer exists. The check counts files only. Directory.Delete
    /// without the recursive flag throws IOException when the folder still has subfolders, so a
    /// folder holding only subfolders ends the walk with that exception.
    /// </summary>
    internal static void PruneDown(string name)
    {
        if (System.IO.Directory.Exists(name))
        {
            string[] files = System.IO.Directory.GetFiles(name);
            if ((files.Length == 0))
            {
                // Only an empty folder reaches this call, so the delete is non-recursive and never
                // removes content.
                System.IO.Directory.Delete(name);
                // The parent is read after the delete because the path string stays valid even
                // once the folder is gone.
                string parent = System.IO.Directory.GetParent(name).FullName;
                PruneDown(parent);
            }
        }
    }
    
    /// <summary>
    /// Native entry point. dirname must be a NUL-terminated UTF-16 path. The text is copied into a
    /// managed string before any folder is touched.
    /// </summary>
    internal static unsafe void PruneDown(ushort* dirname)
    {
        string directory = new string(((char*)(dirname)));
        PruneDown(directory);
    }
    
    /// <summary>
    /// Hands the XmlDocument out of the native holder and leaves the holder empty. The GCHandle
    /// itself stays allocated with a null target, so the holder can be filled again without a new
    /// Alloc. The caller now owns the returned document.
    /// </summary>
    internal static unsafe System.Xml.XmlDocument ReleaseXmlDocument(msclr.en* root)
    {
        System.Xml.XmlDocument document = null;
        nint clearPointer;
        nint readPointer = new System.IntPtr(*((int*)(root)));
        System.Runtime.InteropServices.GCHandle clearHandle;
        System.Runtime.InteropServices.GCHandle readHandle = ((System.Runtime.InteropServices.GCHandle)(readPointer));
        document = ((System.Xml.XmlDocument)(readHandle.Target));
        // The handle is read again from the same slot to clear it. Setting Target to null does not
        // free the handle, so the slot value stays valid for later use.
        clearPointer = new System.IntPtr(*((int*)(root)));
        clearHandle = ((System.Runtime.InteropServices.GCHandle)(clearPointer));
        clearHandle.Target = null;
        return document;
    }
    
    /// <summary>
    /// True when the holder's handle currently targets an object. The handle must still be
    /// allocated, because a zeroed slot cannot be turned into a GCHandle.
    /// </summary>
    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    internal static unsafe bool HasXmlDocument(msclr.en* root)
    {
        nint pointer = new System.IntPtr(*((int*)(root)));
        System.Runtime.InteropServices.GCHandle handle = ((System.Runtime.InteropServices.GCHandle)(pointer));
        int hasTarget;
        if ((handle.Target != null))
        {
            hasTarget = 1;
        }
        else
        {
            hasTarget = 0;
        }
        return (hasTarget != 0);
    }
    
    /// <summary>
    /// Frees the GCHandle and zeroes the native slot, so later reads see 0 instead of a handle that
    /// has already been freed. Call it once per handle made by AllocStringHandle or an equivalent
    /// Alloc.
    /// </summary>
    [System.Diagnostics.DebuggerStepThrough()]
    internal static unsafe void FreeRootHandle(ep* root)
    {
        nint pointer = new System.IntPtr(*((int*)(root)));
        System.Runtime.InteropServices.GCHandle handle = ((System.Runtime.InteropServices.GCHandle)(pointer));
        handle.Free();
        *((int*)(root)) = 0;
    }
    
    internal static unsafe string ReleaseString(msclr.eo* root)
    {
        string text = null;
        nint clearPointer;
        nint readPointer = new System.IntPtr(*((int*)(root)));
        System.Runtime.InteropServices.GCHandle clearHandle;
        System.Runtime.InteropServices.GCHandle readHandle = ((System.Runtime.InteropServices.GCHandle)(readPointer));
        text = ((string)(readHandle.Target));
        clearPointer = new System.IntPtr(*((int*)(root)));
        clearHandle = ((System.Runtime.InteropServices.GCHandle)(clearPointer));
        clearHandle.Target = null;
        return text;
    }
    
    /// <summary>
    /// Same test for a string holder: true when a non-null string is held.
    /// </summary>
    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    internal static unsafe bool HasString(msclr.eo* root)
    {
        nint pointer = new System.IntPtr(*((int*)(root)));
        System.Runtime.InteropServices.GCHandle handle = ((System.Runtime.InteropServices.GCHandle)(pointer));
        return (((string)(handle.Target)) != null);
    }
    
    /// <summary>
    /// Frees the string holder's handle and zeroes the slot. It pairs with AllocStringHandle, which
    /// LanguageSupportCtor calls, and LanguageSupportDtor calls this one.
    /// </summary>
    [System.Diagnostics.DebuggerStepThrough()]
    internal static unsafe void FreeStringHandle(eq* root)
    {
        nint pointer = new System.IntPtr(*((int*)(root)));
        System.Runtime.InteropServices.GCHandle handle = ((System.Runtime.InteropServices.GCHandle)(pointer));
        handle.Free();
        *((int*)(root)) = 0;
    }
    
    /// <summary>
    /// Reads the string the holder currently points at. Returns null if nothing has been assigned
    /// yet.
    /// </summary>
    internal static unsafe string GetRootString(eq* root)
    {
        nint pointer = new System.IntPtr(*((int*)(root)));
        System.Runtime.InteropServices.GCHandle handle = ((System.Runtime.InteropServices.GCHandle)(pointer));
        return ((string)(handle.Target));
    }
    
    /// <summary>
    /// Replaces the object held by the native XML holder. Nothing happens when the new object is
    /// the one already held, so a document is never disposed while it is still being kept.
    /// Otherwise the old document is disposed, when it implements IDisposable, before the handle is
    /// pointed at the new one.
    /// </summary>
    internal static unsafe void ResetXmlDocument(msclr.en* root, System.Xml.XmlDocument _new_ptr)
    {
        System.IDisposable disposable;
        nint writePointer;
        nint oldPointer;
        nint comparePointer = new System.IntPtr(*((int*)(root)));
        System.Runtime.InteropServices.GCHandle writeHandle, oldHandle;
        System.Runtime.InteropServices.GCHandle compareHandle = ((System.Runtime.InteropServices.GCHandle)(comparePointer));
        if ((compareHandle.Target != _new_ptr))
        {
            if (HasXmlDocument(root))
            {
                oldPointer = new System.IntPtr(*((int*)(root)));
                oldHandle = ((System.Runtime.InteropServices.GCHandle)(oldPointer));
                disposable = (oldHandle.Target as System.IDisposable);
                if ((disposable != null))
                {
                    disposable.Dispose();
                }
            }
            writePointer = new System.IntPtr(*((int*)(root)));
            writeHandle = ((System.Runtime.InteropServices.GCHandle)(writePointer));
            // The existing GCHandle is retargeted rather than freed and reallocated, so the handle
            // value stored in native memory never changes.
            writeHandle.Target = _new_ptr;
        }
    }
    
    /// <summary>
    /// Same replace-in-place pattern for a string holder. Strings need no disposal, so only the
    /// target changes, and the same handle value stays in the native slot.
    /// </summary>
    internal static unsafe void ResetString(msclr.eo* root, string _new_ptr)
    {
        nint writePointer;
        nint comparePointer = new System.IntPtr(*((int*)(root)));
        System.Runtime.InteropServices.GCHandle writeHandle;
        System.Runtime.InteropServices.GCHandle compareHandle = ((System.Runtime.InteropServices.GCHandle)(comparePointer));
        if ((((string)(compareHandle.Target)) != _new_ptr))
        {
            HasString(root);
            writePointer = new System.IntPtr(*((int*)(root)));
            writeHandle = ((System.Runtime.InteropServices.GCHandle)(writePointer));
            writeHandle.Target = _new_ptr;
        }
    }
    
    /// <summary>
    /// Retargets the existing handle to value and returns the same holder, so calls can be chained.
    /// No new handle is allocated, so the slot value stays the same.
    /// </summary>
    [System.Diagnostics.DebuggerStepThrough()]
    internal static unsafe eq* AssignString(eq* root, string value)
    {
        nint pointer = new System.IntPtr(*((int*)(root)));
        System.Runtime.InteropServices.GCHandle handle = ((System.Runtime.InteropServices.GCHandle)(pointer));
        handle.Target = value;
        return root;
    }
    
    /// <summary>
    /// Draws the managed page object into a native device context. The name at offset 2084 picks an
    /// optional frame border, and the area inside that border becomes both the clip and the
    /// rectangle handed to the managed Draw.
    /// </summary>
    internal static unsafe void DrawManagedObject(OBJET_WRP_MANAGE* self, HDC__* hdc, int xi, int yi, int wi, int hi)
    {
        nint hdcPointer = new System.IntPtr(hdc);
        System.Drawing.Graphics graphics = System.Drawing.Graphics.FromHdc(hdcPointer);
        BORDERFRAME* border = KernFindFrameBorder(((ushort*)(((nint)self + 2084))));
        if ((border != null))
        {
            // The left and top insets shift the origin, and the width and height shrink by both
            // opposing insets. For example, x 10, width 200, left inset 5 and right inset 7 give x
            // 15 and width 188.
            xi = (xi + *((int*)(((nint)border + 8272))));
            yi = (yi + *((int*)(((nint)border + 8276))));
            wi = (wi - (*((int*)(((nint)border + 8272))) + *((int*)(((nint)border + 8280)))));
            hi = (hi - (*((int*)(((nint)border + 8276))) + *((int*)(((nint)border + 8284)))));
        }
        System.Drawing.Rectangle clip = new System.Drawing.Rectangle(xi, yi, wi, hi);
        // The clip keeps managed drawing inside the frame border. It is reset after drawing
        // because the Graphics wraps a DC that the caller owns.
        graphics.SetClip(clip);
        // The 4-byte slot at offset 6416 holds a GCHandle to the CLMManageObject that backs this
        // native object. Every wrapper method below goes through it, so the handle must be
        // allocated before any of them is called.
        nint handlePointer = new System.IntPtr(*((int*)(((nint)self + 6416))));
        System.Runtime.InteropServices.GCHandle handle = ((System.Runtime.InteropServices.GCHandle)(handlePointer));
        ((KernelManageObject.CLMManageObject)(handle.Target)).Draw(graphics, xi, yi, wi, hi);
        graphics.ResetClip();
    }
    
    /// <summary>
    /// Releases the cached thumbnail HBITMAP held in the 4-byte slot at offset 6580 and zeroes the
    /// slot. A zero slot means no bitmap, so calling this again is harmless.
    /// </summary>
    internal static unsafe void DeleteThumbnailBitmap(OBJET_WRP_MANAGE* self)
    {
        if ((*((int*)(((nint)self + 6580))) != 0))
        {
            DeleteObject(((void*)(*((int*)(((nint)self + 6580))))));
        }
        *((int*)(((nint)self + 6580))) = 0;
    }
    
    /// <summary>
    /// Returns the cached thumbnail when one exists and builds one otherwise. A cached bitmap is
    /// returned as is, even if paramw and paramh differ from the size it was built at. Clear the
    /// cache first (DeleteThumbnailBitmap or RegenerateManagedObject) to get a new size.
    /// </summary>
    internal static unsafe HBITMAP__* GetThumbnailBitmap(OBJET_WRP_MANAGE* self, int paramw, int paramh)
    {
        if ((*((int*)(((nint)self + 6580))) != 0))
        {
            return ((HBITMAP__*)(*((int*)(((nint)self + 6580)))));
        }
        // Blocks until the finalizer queue has run before a new GDI+ bitmap is created.
        System.GC.WaitForPendingFinalizers();
        System.Drawing.Bitmap bitmap = new System.Drawing.Bitmap(paramw, paramh);
        System.Drawing.Graphics graphics = System.Drawing.Graphics.FromImage(bitmap);
        // The white fill gives the thumbnail an opaque background, so areas the managed object
        // leaves undrawn do not come out transparent or black.
        graphics.FillRectangle(System.Drawing.Brushes.White, 0, 0, paramw, paramh);
        nint handlePointer = new System.IntPtr(*((int*)(((nint)self + 6416))));
        System.Runtime.InteropServices.GCHandle handle = ((System.Runtime.InteropServices.GCHandle)(handlePointer));
        ((KernelManageObject.CLMManageObject)(handle.Target)).DrawThumbnail(graphics, paramw, paramh);
        // GetHbitmap makes a GDI bitmap that belongs to this object from now on. It is released
        // only through DeleteObject in DeleteThumbnailBitmap or RegenerateManagedObject.
        nint hbitmap = bitmap.GetHbitmap();
        *((int*)(((nint)self + 6580))) = ((int)(hbitmap));
        return ((HBITMAP__*)(*((int*)(((nint)self + 6580)))));
    }
    
    /// <summary>
    /// Wraps the native HTML and script file handles in KernFileIO objects and passes them to the
    /// managed export step that runs before the other scripts. The object count is passed by value,
    /// so the managed side cannot change *objcount. Always returns 1.
    /// </summary>
    internal static unsafe int ExportScriptPre(OBJET_WRP_MANAGE* self, int fp, int* objcount, int fpjs)
    {
        KernFileIO.KernFileIO htmlFile = new KernFileIO.KernFileIO();
        htmlFile.hfile = fp;
        KernFileIO.KernFileIO scriptFile = new KernFileIO.KernFileIO();
        scriptFile.hfile = fpjs;
        nint handlePointer = new System.IntPtr(*((int*)(((nint)self + 6416))));
        System.Runtime.InteropServices.GCHandle handle = ((System.Runtime.InteropServices.GCHandle)(handlePointer));
        ((KernelManageObject.CLMManageObject)(handle.Target)).ExportDHTMLOtherScriptPre(htmlFile, *objcount, scriptFile);
        return 1;
    }
    
    /// <summary>
    /// Same as ExportScriptPre but for the step that runs after the other scripts. The rules are
    /// the same: the count is passed by value and the method always returns 1.
    /// </summary>
    internal static unsafe int ExportScriptNext(OBJET_WRP_MANAGE* self, int fp, int* objcount, int fpjs)
    {
        KernFileIO.KernFileIO htmlFile = new KernFileIO.KernFileIO();
        htmlFile.hfile = fp;
        KernFileIO.KernFileIO scriptFile = new KernFileIO.KernFileIO();
        scriptFile.hfile = fpjs;
        nint handlePointer = new System.IntPtr(*((int*)(((nint)self + 6416))));
        System.Runtime.InteropServices.GCHandle handle = ((System.Runtime.InteropServices.GCHandle)(handlePointer));
        ((KernelManageObject.CLMManageObject)(handle.Target)).ExportDHTMLOtherScriptNext(htmlFile, *objcount, scriptFile);
        return 1;
    }
    
    /// <summary>
    /// Drops the cached thumbnail before asking the managed object to regenerate, so the next
    /// GetThumbnailBitmap draws the new state instead of returning a stale bitmap.
    /// </summary>
    internal static unsafe void RegenerateManagedObject(OBJET_WRP_MANAGE* self)
    {
        if ((*((int*)(((nint)self + 6580))) != 0))
        {
            DeleteObject(((void*)(*((int*)(((nint)self + 6580))))));
        }
        *((int*)(((nint)self + 6580))) = 0;
        nint pointer = new System.IntPtr(*((int*)(((nint)self + 6416))));
        System.Runtime.InteropServices.GCHandle handle = ((System.Runtime.InteropServices.GCHandle)(pointer));
        ((KernelManageObject.CLMManageObject)(handle.Target)).ReGenerate();
    }
    
    /// <summary>
    /// Copies the native base fields first, then the managed state. source must also be an
    /// OBJET_WRP_MANAGE with a live handle at offset 6416, because it is read through the same
    /// layout.
    /// </summary>
    internal static unsafe OBJET* AssignManagedObject(OBJET_WRP_MANAGE* self, OBJET* source)
    {
        ObjetAssign(((OBJET*)(self)), source);
        OBJET_WRP_MANAGE* other = ((OBJET_WRP_MANAGE*)(source));
        nint sourcePointer = new System.IntPtr(*((int*)(((nint)other + 6416))));
        System.Runtime.InteropServices.GCHandle sourceHandle = ((System.Runtime.InteropServices.GCHandle)(sourcePointer));
        KernelManageObject.CLMManageObject sourceObject = ((KernelManageObject.CLMManageObject)(sourceHandle.Target));
        nint targetPointer = new System.IntPtr(*((int*)(((nint)self + 6416))));
        System.Runtime.InteropServices.GCHandle targetHandle = ((System.Runtime.InteropServices.GCHandle)(targetPointer));
        ((KernelManageObject.CLMManageObject)(targetHandle.Target)).CopyFrom(sourceObject);
        return ((OBJET*)(self));
    }
    
    /// <summary>
    /// Native selection runs before the managed notification. UnselectManagedObject uses the
    /// reverse order, so the managed side is notified inside the native selected state.
    /// </summary>
    internal static unsafe void SelectManagedObject(OBJET_WRP_MANAGE* self)
    {
        ObjetOnSelected(((OBJET*)(self)));
        nint pointer = new System.IntPtr(*((int*)(((nint)self + 6416))));
        System.Runtime.InteropServices.GCHandle handle = ((System.Runtime.InteropServices.GCHandle)(pointer));
        ((KernelManageObject.CLMManageObject)(handle.Target)).Selected();
    }
    
    /// <summary>
    /// The managed side is told first and the native state changes afterwards, the mirror image of
    /// SelectManagedObject.
    /// </summary>
    internal static unsafe void UnselectManagedObject(OBJET_WRP_MANAGE* self)
    {
        nint pointer = new System.IntPtr(*((int*)(((nint)self + 6416))));
        System.Runtime.InteropServices.GCHandle handle = ((System.Runtime.InteropServices.GCHandle)(pointer));
        ((KernelManageObject.CLMManageObject)(handle.Target)).UnSelected();
        ObjetOnUnSelected(((OBJET*)(self)));
    }
    
    /// <summary>
    /// Lets the managed object prepare before a save. Always returns 0, whatever the managed call
    /// does, as long as it does not throw.
    /// </summary>
    internal static unsafe int PreSaveManagedObject(OBJET_WRP_MANAGE* self)
    {
        nint pointer = new System.IntPtr(*((int*)(((nint)self + 6416))));
        System.Runtime.InteropServices.GCHandle handle = ((System.Runtime.InteropServices.GCHandle)(pointer));
        ((KernelManageObject.CLMManageObject)(handle.Target)).PreSave();
        return 0;
    }
    
    /// <summary>
    /// A positive count from WantLink means true. Zero or a negative count means false.
    /// </summary>
    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    internal static unsafe bool ManagedObjectWantsLink(OBJET_WRP_MANAGE* self)
    {
        bool result;
        int linkCount;
        nint pointer = new System.IntPtr(*((int*)(((nint)self + 6416))));
        System.Runtime.InteropServices.GCHandle handle = ((System.Runtime.InteropServices.GCHandle)(pointer));
        linkCount = ((KernelManageObject.CLMManageObject)(handle.Target)).WantLink();
        if ((linkCount > 0))
        {
            result = true;
        }
        else
        {
            result = false;
        }
        return result;
    }
    
    /// <summary>
    /// Same test for the managed-object holder.
    /// </summary>
    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    internal static unsafe bool HasManagedObject(msclr.ff* root)
    {
        nint pointer = new System.IntPtr(*((int*)(root)));
        System.Runtime.InteropServices.GCHandle handle = ((System.Runtime.InteropServices.GCHandle)(pointer));
        int hasTarget;
        if ((handle.Target != null))
        {
            hasTarget = 1;
        }
        else
        {
            hasTarget = 0;
        }
        return (hasTarget != 0);
    }
    
    /// <summary>
    /// Frees the managed-object holder's handle and zeroes the slot. After this the holder must not
    /// be read until a new handle is stored.
    /// </summary>
    [System.Diagnostics.DebuggerStepThrough()]
    internal static unsafe void FreeManagedObjectHandle(fg* root)
    {
        nint pointer = new System.IntPtr(*((int*)(root)));
        System.Runtime.InteropServices.GCHandle handle = ((System.Runtime.InteropServices.GCHandle)(pointer));
        handle.Free();
        *((int*)(root)) = 0;
    }
    
    /// <summary>
    /// Replace-in-place for the holder of a CLMManageObject. The old object is disposed only when
    /// it differs from the new one and implements IDisposable. The handle stays allocated
    /// throughout.
    /// </summary>
    internal static unsafe void ResetManagedObject(msclr.ff* root, KernelManageObject.CLMManageObject _new_ptr)
    {
        System.IDisposable disposable;
        nint writePointer;
        nint oldPointer;
        nint comparePointer = new System.IntPtr(*((int*)(root)));
        System.Runtime.InteropServices.GCHandle writeHandle, oldHandle;
        System.Runtime.InteropServices.GCHandle compareHandle = ((System.Runtime.InteropServices.GCHandle)(comparePointer));
        if ((compareHandle.Target != _new_ptr))
        {
            if (HasManagedObject(root))
            {
                oldPointer = new System.IntPtr(*((int*)(root)));
                oldHandle = ((System.Runtime.InteropServices.GCHandle)(oldPointer));
                disposable = (oldHandle.Target as System.IDisposable);
                if ((disposable != null))
                {
                    disposable.Dispose();
                }
            }
            writePointer = new System.IntPtr(*((int*)(root)));
            writeHandle = ((System.Runtime.InteropServices.GCHandle)(writePointer));
            writeHandle.Target = _new_ptr;
        }
    }
    
#if NATIVE_HALF // left out of the build: reads globals of the image's native half, which is not here
    /// <summary>
    /// Decides whether the loader state permits managed startup here. It returns true when no
    /// DllMain reason has been recorded (uint.MaxValue means unset) or when a vcclrit reason has
    /// been recorded. Otherwise it returns true only when the DllMain reason is neither process
    /// attach (1) nor process detach (0).
    /// </summary>
    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    internal static bool IsNativeLoaderStateValid()
    {
        int dllMainReasonSet;
        if ((__native_dllmain_reason == uint.MaxValue))
        {
            dllMainReasonSet = 0;
        }
        else
        {
            dllMainReasonSet = 1;
        }
        if ((dllMainReasonSet == 0))
        {
            return true;
        }
        int vcclritReasonSet;
        if ((__native_vcclrit_reason == uint.MaxValue))
        {
            vcclritReasonSet = 0;
        }
        else
        {
            vcclritReasonSet = 1;
        }
        if ((vcclritReasonSet != 0))
        {
            return true;
        }
        int result;
        if (((__native_dllmain_reason != 1) && (__native_dllmain_reason != 0)))
        {
            result = 1;
        }
        else
        {
            result = 0;
        }
        return (result != 0);
    }
#endif
    
    /// <summary>
    /// Keeps the runtime from collecting the boxed value during the callback. It always returns 0.
    /// </summary>
    internal static unsafe int KeepAliveCallback(void* cookie)
    {
        System.GC.KeepAlive(0x7FFFFFFF);
        return 0;
    }
    
#if NATIVE_HALF // left out of the build: reads globals of the image's native half, which is not here
    /// <summary>
    /// True when either startup path is required and has not yet run. The second path also requires
    /// the native startup state to still be at its default.
    /// </summary>
    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    internal static bool NeedsNativeInitialization()
    {
        int result;
        if (((bly() && (bhy == false)) 
                    || (((blz() && (bia == false)) 
                    && (__native_startup_state == default(__enative_startup_state))))))
        {
            result = 1;
        }
        else
        {
            result = 0;
        }
        return (result != 0);
    }
#endif
    
    /// <summary>
    /// The reset helpers below return the module state to its zero defaults before startup.
    /// initialized and uninitialized both at 0 lets DomainUnload run again later.
    /// </summary>
    internal static void ResetInitialized()
    {
        initialized = 0;
    }
    
    internal static void ResetUninitialized()
    {
        uninitialized = 0;
    }
    
    internal static void ResetIsDefaultDomain()
    {
        isDefaultDomain = false;
    }
    
    internal static void ResetPerProcessState()
    {
        perProcessState = default(b.Progress.State);
    }
    
    internal static void ResetNativeState()
    {
        nativeState = default(b.Progress.State);
    }
    
    internal static void ResetPerAppDomainState()
    {
        perAppDomainState = default(b.Progress.State);
    }
    
    internal static void ResetVtablesState()
    {
        vtablesState = default(b.Progress.State);
    }
    
#if NATIVE_HALF // left out of the build: reads globals of the image's native half, which is not here
    /// <summary>
    /// Records the stage message before the default-domain step, so a failure there reports this
    /// text.
    /// </summary>
    internal static unsafe void InitializeDefaultAppDomain(b.LanguageSupport* self)
    {
        AssignString(((eq*)(self)), "The C++ module failed to load while attempting to initialize the default appdomain.\n");
        bmb();
    }
    
    [System.Diagnostics.DebuggerStepThrough()]
    internal static unsafe void InitializeUninitializer(b.LanguageSupport* self)
    {
        AssignString(((eq*)(self)), "The C++ module failed to load during registration for the unload events.\n");
        RegisterModuleUninitializer(new System.EventHandler(DomainUnload));
    }
    
    internal static void RunAppExitCallbacks()
    {
        _app_exit_callback();
    }
    
    /// <summary>
    /// Runs the native exit callbacks and clears the startup flags. _cexit runs and the startup
    /// state goes back to its default only when bie was set. Clearing bie afterwards keeps _cexit
    /// from running twice.
    /// </summary>
    internal static unsafe int NativeExitCallback(void* cookie)
    {
        _exit_callback();
        bhy = false;
        if (bie)
        {
            _cexit();
            __native_startup_state = default(__enative_startup_state);
            bie = false;
        }
        bia = false;
        return 0;
    }
    
    /// <summary>
    /// Unload handler. The Exchange on uninitialized lets only the first call do the work, even if
    /// the event fires more than once or on several threads. It runs only after initialized is
    /// nonzero.
    /// </summary>
    [System.Runtime.ConstrainedExecution.PrePrepareMethod()]
    [System.Runtime.ConstrainedExecution.ReliabilityContractAttribute(System.Runtime.ConstrainedExecution.Consistency.WillNotCorruptState, System.Runtime.ConstrainedExecution.Cer.Success)]
    internal static void DomainUnload(object source, System.EventArgs arguments)
    {
        if (((initialized != 0) 
                    && (System.Threading.Interlocked.Exchange(ref uninitialized, 1) == 0)))
        {
            // bib counts the initialized domains, and only the call that brings it to 0 runs the
            // process-wide teardown (bms) after the per-domain callbacks.
            bool isLast = (System.Threading.Interlocked.Decrement(ref bib) == 0);
            _app_exit_callback();
            if (isLast)
            {
                bms();
            }
        }
    }
    
    /// <summary>
    /// Undoes the domain count taken in Initialize when startup fails, and runs the domain exit
    /// callbacks. A failure during this cleanup is reported together with the original startup
    /// error instead of replacing it.
    /// </summary>
    [System.Runtime.ConstrainedExecution.ReliabilityContractAttribute(System.Runtime.ConstrainedExecution.Consistency.WillNotCorruptState, System.Runtime.ConstrainedExecution.Cer.Success)]
    [System.Diagnostics.DebuggerStepThrough()]
    internal static unsafe void Cleanup(b.LanguageSupport* self, System.Exception innerException)
    {
        try
        {
            bool isLast = (System.Threading.Interlocked.Decrement(ref bib) == 0);
            RunAppExitCallbacks();
            if (isLast)
            {
                bms();
            }
        }
        catch (System.Exception exception)
        {
            ThrowNestedModuleLoadException(innerException, exception);
        }
        catch
        {
            ThrowNestedModuleLoadException(innerException, null);
        }
    }
    
    /// <summary>
    /// Module startup. The message stored first is the text of the exception thrown if anything
    /// later fails. InitializeDefaultAppDomain and InitializeUninitializer replace it with text for
    /// their own stage.
    /// </summary>
    [System.Runtime.ConstrainedExecution.ReliabilityContractAttribute(System.Runtime.ConstrainedExecution.Consistency.WillNotCorruptState, System.Runtime.ConstrainedExecution.Cer.Success)]
    [System.Diagnostics.DebuggerStepThrough()]
    internal static unsafe void Initialize(b.LanguageSupport* self)
    {
        bool counted = false;
        System.Runtime.CompilerServices.RuntimeHelpers.PrepareConstrainedRegions();
        try
        {
            AssignString(((eq*)(self)), "The C++ module failed to load.\n");
            // The increment and the flag sit together in a finally inside a constrained region, so
            // an asynchronous exception cannot leave the count raised while counted is still
            // false.
            System.Runtime.CompilerServices.RuntimeHelpers.PrepareConstrainedRegions();
            try
            {
            }
            finally
            {
                System.Threading.Interlocked.Increment(ref bib);
                counted = true;
            }
            bmp(self);
        }
        catch (System.Exception exception)
        {
            // Cleanup runs only when the count was really taken, so a failure before the increment
            // never lowers bib below what it should be.
            if (counted)
            {
                Cleanup(self, exception);
            }
            // The exception carries the message for the stage that failed, with the caught
            // exception as its inner exception.
            ThrowModuleLoadException(GetRootString(((eq*)(self))), exception);
        }
        catch
        {
            if (counted)
            {
                Cleanup(self, null);
            }
            ThrowModuleLoadException(GetRootString(((eq*)(self))), ((System.Exception)(null)));
        }
    }
#endif
    
    /// <summary>
    /// Creates the string handle that holds the startup error message. LanguageSupportDtor must be
    /// paired with it to free the handle.
    /// </summary>
    internal static unsafe b.LanguageSupport* LanguageSupportCtor(b.LanguageSupport* self)
    {
        AllocStringHandle(((eq*)(self)));
        return self;
    }
    
    internal static unsafe void LanguageSupportDtor(b.LanguageSupport* self)
    {
        FreeStringHandle(((eq*)(self)));
    }
    
    /// <summary>
    /// Allocates a GCHandle with a null target and stores its value in the first 4-byte field. The
    /// handle starts out empty, so AssignString can retarget it later without allocating again.
    /// </summary>
    [System.Diagnostics.DebuggerStepThrough()]
    internal static unsafe eq* AllocStringHandle(eq* root)
    {
        System.IntPtr pointer = ((System.IntPtr)(System.Runtime.InteropServices.GCHandle.Alloc(null)));
        *((int*)(root)) = ((int)(pointer.ToPointer()));
        return root;
    }
    
    /// <summary>
    /// Returns the lock handle boxed, or null when no handle has been stored yet.
    /// </summary>
    [System.Diagnostics.DebuggerStepThrough()]
    internal static unsafe System.ValueType GetLockHandle()
    {
        if ((lockHandle != null))
        {
            nint pointer = new System.IntPtr(lockHandle);
            return System.Runtime.InteropServices.GCHandle.FromIntPtr(pointer);
        }
        return null;
    }
    
#if NATIVE_HALF // left out of the build: reads globals of the image's native half, which is not here
    [System.Diagnostics.DebuggerStepThrough()]
    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    internal static bool IsLockInitialized()
    {
        int result;
        if ((bnc() == null))
        {
            result = 0;
        }
        else
        {
            result = 1;
        }
        return (result != 0);
    }
    
    /// <summary>
    /// Reference-counted setup. Only the first caller, when no lock exists, creates the lock object
    /// and resets the count to 0. Every call then adds one, so each call must be matched by
    /// RemoveLockReference.
    /// </summary>
    [System.Diagnostics.DebuggerStepThrough()]
    internal static unsafe void InitializeLock()
    {
        if ((IsLockInitialized() == false))
        {
            object lockObject = new object();
            lockHandle = null;
            bnb(lockObject);
            lockRefCount = 0;
        }
        // The count rises on every call, including the first, so after the first call it is 1.
        lockRefCount = (lockRefCount + 1);
    }
    
    /// <summary>
    /// Enters the lock only when it exists and returns whether it did. A caller should call
    /// ExitLock only after a true result, so Enter and Exit stay paired.
    /// </summary>
    [System.Diagnostics.DebuggerStepThrough()]
    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    internal static bool EnterLock()
    {
        bool entered = false;
        if (IsLockInitialized())
        {
            System.Threading.Monitor.Enter(bnc());
            entered = true;
        }
        return entered;
    }
    
    /// <summary>
    /// Leaves the lock when it exists. It must follow a successful EnterLock on the same thread,
    /// because Monitor.Exit throws SynchronizationLockException otherwise.
    /// </summary>
    [System.Diagnostics.DebuggerStepThrough()]
    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    internal static bool ExitLock()
    {
        bool exited = false;
        if (IsLockInitialized())
        {
            System.Threading.Monitor.Exit(bnc());
            exited = true;
        }
        return exited;
    }
    
    /// <summary>
    /// Takes a reference and reports whether the lock now exists. The atexit setup proceeds only on
    /// true.
    /// </summary>
    [System.Diagnostics.DebuggerStepThrough()]
    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    internal static bool AddLockReference()
    {
        InitializeLock();
        return IsLockInitialized();
    }
    
    /// <summary>
    /// Drops one reference. When the count reaches 0, bnd releases the lock, so a missing or extra
    /// call would release it too early or never.
    /// </summary>
    [System.Diagnostics.DebuggerStepThrough()]
    internal static void RemoveLockReference()
    {
        lockRefCount = (lockRefCount - 1);
        if ((lockRefCount == 0))
        {
            bnd();
        }
    }
    
    /// <summary>
    /// Sets up the process exit list. 128 bytes hold 32 entries of 4 bytes each, matching the 32
    /// stored as the capacity. Begin and end start equal, which marks the list as empty, and the
    /// begin pointer is stored encoded. Returns 0 and allocates nothing when the lock reference
    /// fails.
    /// </summary>
    [System.Diagnostics.DebuggerStepThrough()]
    internal static unsafe int _initatexit_m()
    {
        bool expected = true;
        int result = 0;
        if ((AddLockReference() == expected))
        {
            System.IntPtr block = System.Runtime.InteropServices.Marshal.AllocHGlobal(128);
            bil = ((delegate*<void>*)(_encode_pointer(block.ToPointer())));
            bim = bil;
            bik = 32;
            result = 1;
        }
        return result;
    }
    
    /// <summary>
    /// Same setup for the per-domain exit list: 128 bytes give 32 four-byte slots, and begin equals
    /// end means empty. It returns 1 even when the lock reference fails, in which case the list is
    /// not allocated.
    /// </summary>
    [System.Diagnostics.DebuggerStepThrough()]
    internal static unsafe int _initatexit_app_domain()
    {
        bool expected = true;
        if ((AddLockReference() == expected))
        {
            System.IntPtr block = System.Runtime.InteropServices.Marshal.AllocHGlobal(128);
            __onexitbegin_app_domain = ((delegate*<void>*)(_encode_pointer(block.ToPointer())));
            __onexitend_app_domain = __onexitbegin_app_domain;
            __exit_list_size_app_domain = 32;
        }
        return 1;
    }
#endif
    
    /// <summary>
    /// Module of the marker type b.ThisModule. Method tokens resolved below must come from this
    /// module's metadata.
    /// </summary>
    [System.Diagnostics.DebuggerStepThrough()]
    internal static System.ModuleHandle GetThisModuleHandle()
    {
        return typeof(b.ThisModule).Module.ModuleHandle;
    }
    
    /// <summary>
    /// Turns a metadata method token, passed in the pointer slot, into a callable function pointer.
    /// The value is truncated to int for ResolveMethodHandle, so it must be a token, not an
    /// address.
    /// </summary>
    [System.Diagnostics.DebuggerStepThrough()]
    internal static unsafe delegate*<void*> ResolveMethodPointer(delegate*<void*> methodToken)
    {
        System.IntPtr pointer;
        System.RuntimeMethodHandle method;
        System.ModuleHandle module = GetThisModuleHandle();
        method = module.ResolveMethodHandle(((int)(methodToken)));
        pointer = method.GetFunctionPointer();
        return ((delegate*<void*>)(pointer.ToPointer()));
    }
}
