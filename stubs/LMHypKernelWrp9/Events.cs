// Stand-in for LMHypKernelWrp9 (interop of the native editing engine, outside code not available
// here): the engine's outgoing event interface _ILMKernelEvents, its delegate types and the event
// interface the kernel class exposes (AddHandler kernel.EventSelectionChanged, ...). The engine
// raises them through the _ILMKernelEvents_SinkHelper of 003_LMHypKernelWrp9.
using System.Runtime.InteropServices;

namespace LMHypKernelWrp9
{
	public interface _ILMKernelEvents
	{
		void EventSelectionChanged();
		void EventPageChanged();
		void EventPageSaved(string a);
		void EventObjectModified();
		void EventObjectMoved(bool a);
		void EventMouseMoved(int a, int b, int c, int d, int e, int f, int g, int h, int i);
		void EventPaletteChanged();
		void EventDoubleClick(int a, int b, int c);
		void EventTextToolBarMustRefresh(string a);
		void EventDeactivateAppAccelerator();
		void EventActivateAppAccelerator();
		void EventActivateApplication();
		void EventActivateDocument();
		void EventObjectNameChanged(string a, string b);
	}

	public delegate void _ILMKernelEvents_EventSelectionChangedEventHandler();
	public delegate void _ILMKernelEvents_EventPageChangedEventHandler();
	public delegate void _ILMKernelEvents_EventPageSavedEventHandler(string a);
	public delegate void _ILMKernelEvents_EventObjectModifiedEventHandler();
	public delegate void _ILMKernelEvents_EventObjectMovedEventHandler(bool a);
	public delegate void _ILMKernelEvents_EventMouseMovedEventHandler(int a, int b, int c, int d, int e, int f, int g, int h, int i);
	public delegate void _ILMKernelEvents_EventPaletteChangedEventHandler();
	public delegate void _ILMKernelEvents_EventDoubleClickEventHandler(int a, int b, int c);
	public delegate void _ILMKernelEvents_EventTextToolBarMustRefreshEventHandler(string a);
	public delegate void _ILMKernelEvents_EventDeactivateAppAcceleratorEventHandler();
	public delegate void _ILMKernelEvents_EventActivateAppAcceleratorEventHandler();
	public delegate void _ILMKernelEvents_EventActivateApplicationEventHandler();
	public delegate void _ILMKernelEvents_EventActivateDocumentEventHandler();
	public delegate void _ILMKernelEvents_EventObjectNameChangedEventHandler(string a, string b);

	/// <summary>The events of the kernel, as the callers subscribe to them.</summary>
	public interface _ILMKernelEvents_Event
	{
		event _ILMKernelEvents_EventSelectionChangedEventHandler EventSelectionChanged;
		event _ILMKernelEvents_EventPageChangedEventHandler EventPageChanged;
		event _ILMKernelEvents_EventPageSavedEventHandler EventPageSaved;
		event _ILMKernelEvents_EventObjectModifiedEventHandler EventObjectModified;
		event _ILMKernelEvents_EventObjectMovedEventHandler EventObjectMoved;
		event _ILMKernelEvents_EventMouseMovedEventHandler EventMouseMoved;
		event _ILMKernelEvents_EventPaletteChangedEventHandler EventPaletteChanged;
		event _ILMKernelEvents_EventDoubleClickEventHandler EventDoubleClick;
		event _ILMKernelEvents_EventTextToolBarMustRefreshEventHandler EventTextToolBarMustRefresh;
		event _ILMKernelEvents_EventDeactivateAppAcceleratorEventHandler EventDeactivateAppAccelerator;
		event _ILMKernelEvents_EventActivateAppAcceleratorEventHandler EventActivateAppAccelerator;
		event _ILMKernelEvents_EventActivateApplicationEventHandler EventActivateApplication;
		event _ILMKernelEvents_EventActivateDocumentEventHandler EventActivateDocument;
		event _ILMKernelEvents_EventObjectNameChangedEventHandler EventObjectNameChanged;
	}
}
