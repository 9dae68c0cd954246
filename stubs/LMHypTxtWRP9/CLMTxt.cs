// Stand-in for LMHypTxtWRP9 (the engine's text wrapper, outside code not available here): CLMTxt,
// a text object of the page (its link style and background), and CLMTxtBranch, a link inside a
// text with the events it can react to. The text's fields live in the object's property bag.
using System;
using LMHypKernelWrp9;

namespace LMHypTxtWRP9
{
	public class CLMTxt : CLMObject
	{
		public string BgColorStr { get => S("BgColorStr"); set => SetProp("BgColorStr", value); }
		public bool hyperbold { get => B("hyperbold"); set => SetProp("hyperbold", value); }
		public bool hyperitalic { get => B("hyperitalic"); set => SetProp("hyperitalic", value); }
		public bool hyperunderline { get => B("hyperunderline", true); set => SetProp("hyperunderline", value); }
		public bool marquee { get => B("marquee"); set => SetProp("marquee", value); }

		/// <summary>Colour of the text's links.</summary>
		public void GetHyperColor(ref int r, ref int g, ref int b)
		{
			int c = I("HyperColor", 0x0000FF);
			r = (c >> 16) & 255; g = (c >> 8) & 255; b = c & 255;
		}

		public void SetHyperColor(byte r, byte g, byte b) { SetProp("HyperColor", (r << 16) | (g << 8) | b); }
	}

	public class CLMTxtBranch
	{
		private string[] m_eventsName = { "OnClick", "OnMouseEnter", "OnMouseLeave" };
		private string[] m_eventsDescription = { "Click", "Mouse enter", "Mouse leave" };

		public void GetEventsName(ref string[] names) { names = (string[])m_eventsName.Clone(); }
		public void GetEventsDescription(ref string[] descs) { descs = (string[])m_eventsDescription.Clone(); }
	}
}
