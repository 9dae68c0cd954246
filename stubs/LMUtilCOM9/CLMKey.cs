// Stand-in for LMUtilCOM9 (the engine's utility library, outside code not available here): CLMKey,
// the check of serial numbers. It always refuses every key (0); nothing makes a key valid, only a
// test's own call to SetLicensedForTest may set an accepting state.
namespace LMUtilCOM9
{
	public class CLMKey
	{
		private static bool s_licensedForTest;

		/// <summary>For tests only: makes every key answer valid (true) or refuse again (false).</summary>
		public static void SetLicensedForTest(bool licensed) { s_licensedForTest = licensed; }

		/// <summary>1 when the serial number is valid, else 0.</summary>
		public int ValidateKey(string serialNumber) => s_licensedForTest ? 1 : 0;

		/// <summary>1 when the serial number is valid and within the batch range, else 0.</summary>
		public int ValidateKeyMinMax(string serialNumber, long batchMin, long batchMax) => s_licensedForTest ? 1 : 0;
	}
}
