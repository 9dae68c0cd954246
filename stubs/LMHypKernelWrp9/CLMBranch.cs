// Stand-in for LMHypKernelWrp9 (interop of the native editing engine, outside code not available
// here): CLMBranch, a link of an object (target, parameter, browser window options, effect...),
// and CLMBranchClass, the creatable class the callers use for a free-standing link.
using System;

namespace LMHypKernelWrp9
{
	public class CLMBranch
	{
		internal CLMKernel m_kernel;
		internal CLMObject m_owner;

		public string BranchName { get; internal set; } = "";
		public string LinkTo { get; set; } = "";
		public string Parameter { get; set; } = "";
		public string Title { get; set; } = "";
		public string jQEffect { get; set; } = "";
		public int GadgetID { get; set; }
		public float delay { get; set; }
		public int CmdShow { get; set; }
		public int IsCloseApp { get; set; }
		public int IsProgDependant { get; set; }
		public string BrowserWindowName { get; set; } = "";
		public bool BrowserOpenInNewWindow { get; set; }
		public int BrowserW { get; set; }
		public int BrowserH { get; set; }
		public bool BrowserMenuBar { get; set; }
		public bool BrowserResizeEnable { get; set; }
		public bool BrowserScrollBar { get; set; }
		public bool BrowserSetDefaultWH { get; set; }
		public bool BrowserStatus { get; set; }
		public bool BrowserToolBar { get; set; }

		/// <summary>The link target relative to the project folder (files of the project), else as written.</summary>
		public string RelatifLinkTo => m_kernel != null ? m_kernel.FileToRelatifPath(LinkTo) : LinkTo;

		public void GetKernel(ref CLMKernel kernel) { kernel = m_kernel; }

		public bool IsBranchingSomewhere() => !string.IsNullOrEmpty(LinkTo);

		/// <summary>
		/// The link target as the jQuery pages use it: a page of the project becomes its web file
		/// ("sub/page.html"), a file of the web folder its relative path, a gadget its call. A link a
		/// plug-in made itself (New CLMBranchClass, no kernel) is resolved by the kernel exporting the page.
		/// </summary>
		public string GetLinkToForjQuery()
		{
			if (string.IsNullOrEmpty(LinkTo)) return "";
			var k = m_kernel ?? CLMKernel.Exporting;
			return k == null ? LinkTo + Parameter : k.LinkHref(this);
		}

		/// <summary>Copies every field of the link into dest (a new link when dest is Nothing).</summary>
		public void CopyTo(ref CLMBranch dest)
		{
			if (dest == null) dest = new CLMBranchClass();
			if (ReferenceEquals(dest, this)) return;
			dest.LinkTo = LinkTo; dest.Parameter = Parameter; dest.Title = Title; dest.jQEffect = jQEffect;
			dest.GadgetID = GadgetID; dest.delay = delay; dest.CmdShow = CmdShow; dest.IsCloseApp = IsCloseApp;
			dest.IsProgDependant = IsProgDependant; dest.BrowserWindowName = BrowserWindowName;
			dest.BrowserOpenInNewWindow = BrowserOpenInNewWindow; dest.BrowserW = BrowserW; dest.BrowserH = BrowserH;
			dest.BrowserMenuBar = BrowserMenuBar; dest.BrowserResizeEnable = BrowserResizeEnable;
			dest.BrowserScrollBar = BrowserScrollBar; dest.BrowserSetDefaultWH = BrowserSetDefaultWH;
			dest.BrowserStatus = BrowserStatus; dest.BrowserToolBar = BrowserToolBar;
			if (dest.m_kernel == null) dest.m_kernel = m_kernel;
		}
	}

	public class CLMBranchClass : CLMBranch { }
}
