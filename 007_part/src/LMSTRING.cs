/*
 * Defines an opaque 2056-byte native struct handled through pointers, whose copying and
 * destruction are passed on to Module1 routines.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using Microsoft.VisualC;

[StructLayout(LayoutKind.Sequential, Size = 2056)]
[NativeCppClass]
[DebugInfoInPDB]
[MiscellaneousBits(64)]
[UnsafeValueType]
internal struct LMSTRING
{
	[SpecialName]
	public static unsafe void CopyConstruct(LMSTRING* destination, LMSTRING* source)
	{
		// Builds destination in place as a copy of source.
		Module1.LmStringCtor(destination, source);
	}

	[SpecialName]
	public static unsafe void Destruct(LMSTRING* target)
	{
		Module1.LmStringDtor(target);
	}
}
