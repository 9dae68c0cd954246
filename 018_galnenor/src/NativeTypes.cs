// Native types of the engine image that Module1 names. The decompiled code uses them only
// through pointers and gives no layout, so each is declared in its plainest form (no fields);
// the namespaces and names are those the code uses.
internal struct OBJET { }
internal struct OBJET_WRP_MANAGE { }
internal struct OBJET_LIST { }
internal struct KERNEL { }
internal struct TREE { }
internal struct TREE_LIST { }
internal struct BRANCH { }
internal struct BRANCH_LIST { }
internal struct FONTS { }
internal struct FONTS_LIST { }
internal struct LMXML { }
internal struct BORDERFRAME { }
internal struct FILECACHE { }
internal struct HUGELIST { }
internal struct HUGELNODE { }
internal struct STRING_NODE { }
internal struct STRING_LIST { }
internal struct MASKCOLOR_LIST { }
internal struct EFFECT_LIST { }
internal struct EFFECT_DLL_LIST { }
internal struct EVENT { }
internal struct EVENT_LIST { }
internal struct ACTION_LIST { }
internal struct LIST { }
internal struct STACK { }
internal struct STACKFILE { }
internal struct MSGL { }
internal struct TOOLTIP { }
internal struct CXorLine { }
internal struct CXorRectangle { }
internal struct HWND__ { }
internal struct HDC__ { }
internal struct HBITMAP__ { }
internal struct HINSTANCE__ { }
internal struct tagMSG { }
internal struct tagRECT { }
internal struct tagPOINT { }
internal struct tagTEXTMETRICW { }
internal struct tagSAFEARRAY { }
internal struct _SECURITY_ATTRIBUTES { }
internal struct _GUID { }
internal struct _EXCEPTION_POINTERS { }
internal struct IUnknown { }
internal struct IDispatch { }
internal struct tm { }
internal struct _bool { }
internal struct ep { }
internal struct eq { }
internal struct fg { }
internal enum __enative_startup_state { }
namespace msclr
{
    internal struct en { }
    internal struct eo { }
    internal struct ff { }
}
namespace b
{
    internal struct LanguageSupport { }
    internal class ThisModule { }
    internal class Progress
    {
        internal enum State { }
    }
}
