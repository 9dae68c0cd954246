/*
 * Receives callbacks through the COM event interface _ILMKernelEvents and relays each one to a
 * matching .NET delegate stored in a public field. Each callback method checks its own field and
 * calls the delegate with the same arguments in the same order, so a callback with no handler
 * assigned does nothing. Code that creates the sink assigns the delegate fields, and m_dwCookie
 * gives it a place to keep an integer beside them. Construction starts every field at null or
 * zero.
 */
using System.Runtime.InteropServices;

namespace LMHypKernelWrp9
{
	/// <summary>
	/// ClassInterfaceType.None keeps COM from generating a class interface, so COM clients see only
	/// the interfaces the class implements. TypeLibTypeFlags.FHidden hides the type from
	/// type-library browsers.
	/// </summary>
	[ClassInterface(ClassInterfaceType.None)]
	[TypeLibType(TypeLibTypeFlags.FHidden)]
	public sealed class _ILMKernelEvents_SinkHelper : _ILMKernelEvents
	{
		/// <summary>
		/// A null delegate field means that callback has no handler. The fields are public so setup
		/// code can assign, combine or clear handlers directly.
		/// </summary>
		public _ILMKernelEvents_EventSelectionChangedEventHandler m_EventSelectionChangedDelegate;

		public _ILMKernelEvents_EventPageChangedEventHandler m_EventPageChangedDelegate;

		public _ILMKernelEvents_EventPageSavedEventHandler m_EventPageSavedDelegate;

		public _ILMKernelEvents_EventObjectModifiedEventHandler m_EventObjectModifiedDelegate;

		public _ILMKernelEvents_EventObjectMovedEventHandler m_EventObjectMovedDelegate;

		public _ILMKernelEvents_EventMouseMovedEventHandler m_EventMouseMovedDelegate;

		public _ILMKernelEvents_EventPaletteChangedEventHandler m_EventPaletteChangedDelegate;

		public _ILMKernelEvents_EventDoubleClickEventHandler m_EventDoubleClickDelegate;

		public _ILMKernelEvents_EventTextToolBarMustRefreshEventHandler m_EventTextToolBarMustRefreshDelegate;

		public _ILMKernelEvents_EventDeactivateAppAcceleratorEventHandler m_EventDeactivateAppAcceleratorDelegate;

		public _ILMKernelEvents_EventActivateAppAcceleratorEventHandler m_EventActivateAppAcceleratorDelegate;

		public _ILMKernelEvents_EventActivateApplicationEventHandler m_EventActivateApplicationDelegate;

		public _ILMKernelEvents_EventActivateDocumentEventHandler m_EventActivateDocumentDelegate;

		public _ILMKernelEvents_EventObjectNameChangedEventHandler m_EventObjectNameChangedDelegate;

		/// <summary>
		/// This class sets the cookie to 0 and never reads it again. Any other value must come from
		/// outside code.
		/// </summary>
		public int m_dwCookie;

		public void EventSelectionChanged()
		{
			// Without this check, a callback arriving before a handler is assigned would throw
			// NullReferenceException. With it, that callback is silently dropped.
			if (m_EventSelectionChangedDelegate != null)
			{
				m_EventSelectionChangedDelegate();
			}
		}

		public void EventPageChanged()
		{
			if (m_EventPageChangedDelegate != null)
			{
				m_EventPageChangedDelegate();
			}
		}

		public void EventPageSaved(string a)
		{
			if (m_EventPageSavedDelegate != null)
			{
				m_EventPageSavedDelegate(a);
			}
		}

		public void EventObjectModified()
		{
			if (m_EventObjectModifiedDelegate != null)
			{
				m_EventObjectModifiedDelegate();
			}
		}

		public void EventObjectMoved(bool a)
		{
			if (m_EventObjectMovedDelegate != null)
			{
				m_EventObjectMovedDelegate(a);
			}
		}

		/// <summary>
		/// All nine integers are passed through unchanged and in order, so a handler receives them
		/// exactly as the caller sent them.
		/// </summary>
		public void EventMouseMoved(int a, int b, int c, int d, int e, int f, int g, int h, int i)
		{
			if (m_EventMouseMovedDelegate != null)
			{
				m_EventMouseMovedDelegate(a, b, c, d, e, f, g, h, i);
			}
		}

		public void EventPaletteChanged()
		{
			if (m_EventPaletteChangedDelegate != null)
			{
				m_EventPaletteChangedDelegate();
			}
		}

		public void EventDoubleClick(int a, int b, int c)
		{
			if (m_EventDoubleClickDelegate != null)
			{
				m_EventDoubleClickDelegate(a, b, c);
			}
		}

		public void EventTextToolBarMustRefresh(string a)
		{
			if (m_EventTextToolBarMustRefreshDelegate != null)
			{
				m_EventTextToolBarMustRefreshDelegate(a);
			}
		}

		public void EventDeactivateAppAccelerator()
		{
			if (m_EventDeactivateAppAcceleratorDelegate != null)
			{
				m_EventDeactivateAppAcceleratorDelegate();
			}
		}

		public void EventActivateAppAccelerator()
		{
			if (m_EventActivateAppAcceleratorDelegate != null)
			{
				m_EventActivateAppAcceleratorDelegate();
			}
		}

		public void EventActivateApplication()
		{
			if (m_EventActivateApplicationDelegate != null)
			{
				m_EventActivateApplicationDelegate();
			}
		}

		public void EventActivateDocument()
		{
			if (m_EventActivateDocumentDelegate != null)
			{
				m_EventActivateDocumentDelegate();
			}
		}

		/// <summary>
		/// Both strings go to the handler as given, and a null string is passed on as null.
		/// </summary>
		public void EventObjectNameChanged(string a, string b)
		{
			if (m_EventObjectNameChangedDelegate != null)
			{
				m_EventObjectNameChangedDelegate(a, b);
			}
		}

		/// <summary>
		/// Being internal, only code in the same assembly can create a sink. The explicit
		/// assignments match the default values fields already have.
		/// </summary>
		internal _ILMKernelEvents_SinkHelper()
		{
			m_dwCookie = 0;
			m_EventSelectionChangedDelegate = null;
			m_EventPageChangedDelegate = null;
			m_EventPageSavedDelegate = null;
			m_EventObjectModifiedDelegate = null;
			m_EventObjectMovedDelegate = null;
			m_EventMouseMovedDelegate = null;
			m_EventPaletteChangedDelegate = null;
			m_EventDoubleClickDelegate = null;
			m_EventTextToolBarMustRefreshDelegate = null;
			m_EventDeactivateAppAcceleratorDelegate = null;
			m_EventActivateAppAcceleratorDelegate = null;
			m_EventActivateApplicationDelegate = null;
			m_EventActivateDocumentDelegate = null;
			m_EventObjectNameChangedDelegate = null;
		}
	}
}
