// Stand-in for LMHypAppWRP9 (the engine's application wrapper, outside code not available here):
// CLMLicence, the licence of the program. It always refuses: not valid, no trial days left, every
// activation code refused. Nothing (start, setting, file, date, environment) makes it valid; only a
// test's own call to SetLicensedForTest may set a licensed state.
using System;

namespace LMHypAppWRP9
{
	public class CLMLicence : IDisposable
	{
		private static bool s_licensedForTest;

		/// <summary>For tests only: makes every licence answer valid (true) or refuse again (false).</summary>
		public static void SetLicensedForTest(bool licensed) { s_licensedForTest = licensed; }

		private string m_regBaseKey = "";

		public void Init(string regBaseKey) { m_regBaseKey = regBaseKey ?? ""; }

		/// <summary>1 when the licence is valid for the module/option asked, else 0.</summary>
		public int IsValid(int module) => s_licensedForTest ? 1 : 0;

		/// <summary>1 when a demo licence is valid, else 0.</summary>
		public int IsValidDemo(int module) => 0;

		public int GetDaysLeft() => 0;

		/// <summary>Activation with a code: always refused (0).</summary>
		public long SetCode(string code) => 0;

		/// <summary>Demo code: always refused, nothing is kept.</summary>
		public void SetCodeDemo(string code) { }

		/// <summary>The code identifying this machine, sent with activation requests.</summary>
		public string GetCode()
		{
			uint h = 2166136261;
			foreach (char c in Environment.MachineName + "|" + m_regBaseKey) h = (h ^ c) * 16777619;
			return h.ToString("X8");
		}

		public string GetSerialNumber() => "";
		public string GetActivationKey => "";
		public int GetBatchNumber() => 0;
		public long GetBatchMin() => 0;
		public long GetBatchMax() => 0;
		public void SaveLastID() { }
		public void Dispose() { }
	}

	public class CLMLicenceClass : CLMLicence { }
}
