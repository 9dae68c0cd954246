/*
 * Fixed 2056-byte native value type whose copy and destroy operations pass raw struct pointers
 * straight to Module1 helpers.
 */
using Microsoft.VisualC;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace galnenor
{
    [UnsafeValueType]
    [StructLayout(LayoutKind.Sequential, Size = 2056)]
    [NativeCppClass]
    [MiscellaneousBits(64)]
    [DebugInfoInPDB]
    internal struct LMSTRING
    {
        /// <summary>
        /// Both pointers must refer to valid 2056-byte storage, since no null check is made here.
        /// </summary>
        [SpecialName]
        public unsafe static void CopyConstruct(LMSTRING* destination, LMSTRING* source)
        {
            Module1.bnw(destination, source);
        }

        [SpecialName]
        public unsafe static void Destroy(LMSTRING* target)
        {
            Module1.bnx(target);
        }
    }
}
