// Stand-in for LMHypAppWRP9 (the engine's application wrapper, outside code not available here):
// its enumerations, with the values the callers use.
namespace LMHypAppWRP9
{
	/// <summary>Licence kinds asked of CLMLicence.IsValid.</summary>
	public enum LICENCETYPE
	{
		LIVE = 0,
	}

	/// <summary>Modules asked of CLMLicence.IsValid.</summary>
	public enum LICENCE_MODULE
	{
		APPLICATION = 0,
	}

	/// <summary>Options asked of CLMLicence.IsValid.</summary>
	public enum LM_LMOPTION
	{
		LMOPTION_NONE = 0,
	}

	/// <summary>Context menu mode of a document (CLMDocument.Initialise).</summary>
	public enum MenuBarEnum
	{
		MENUCONTEXTMODE_NORMAL = 0,
	}

	/// <summary>What the project generates (CLMProject.GenPag).</summary>
	public enum LM_GENTYPE
	{
		LM_GENHTML = 0,
	}

	/// <summary>Project alignment values (same numbers as LMHypKernelWrp9.enumAlignment).</summary>
	public enum LM_ALIGNTYPE
	{
		LM_ALIGNLEFT = 0,
	}
}
