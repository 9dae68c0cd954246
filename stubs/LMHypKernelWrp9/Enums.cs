// Stand-in for LMHypKernelWrp9 (interop of the native editing engine, outside code not available
// here): the engine's enumerations, with the values the callers use.
namespace LMHypKernelWrp9
{
	/// <summary>Alignment of the project's pages in the browser window.</summary>
	public enum enumAlignment
	{
		alignLEFT = 0,
		alignCENTER = 1,
		alignRIGHT = 2,
		alignTOP = 3,
		alignTOPLEFT = 4,
		alignTOPRIGHT = 5,
		alignSCREEN = 6,
		alignCENTERBACKGROUND = 7,
		alignCUSTOMPLAYER = 8,
	}

	/// <summary>How the pages' dimensions are taken (fill type of SetDHTMLProjectPosition: 0 percent, 2 absolute).</summary>
	public enum enumProjectPageDimMode
	{
		ePercentCMD = 0,
		eAbsolueCMD = 2,
	}

	public enum LMKEY
	{
		ESCAPEKEY = 27,
	}

	public enum EnumDisplay
	{
		kDisplayNone = 0,
		kDisplayBlock = 1,
	}

	public enum LMDHTML_TYPEELEMENT
	{
		ABSOLUTE_INPIXELS = 0,
		RELATIVE_INPIXELS = 1,
	}

	/// <summary>
	/// Values of CLMObject.floating (0 none, 1 left, 2 right as RalreRel's FLOAT). A block of the
	/// mobile layout is in the flow like the other mobile objects, which set floating = 1.
	/// </summary>
	public enum LMFLOAT_TYPE
	{
		LMFLOAT_NONE = 0,
		LMFLOAT_BLOCK = 1,
	}

	public enum LMMODE
	{
		M_NORMAL = 0,
		M_PREVIEW = 1,
	}

	/// <summary>What a plug-in's WantLink answers.</summary>
	public enum LinkType
	{
		NoLink = 0,
		OneLink = 1,
	}
}
