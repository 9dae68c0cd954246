// Stand-in for LMScriptParserPrj9 (the engine's script parser, outside code not available here):
// CLMScriptParser9 reads and rewrites the functions of a page's script (CLMKernel.LMScript): the
// objects a rollover shows or hides, and the actions of an event. A function is written as
//   function NAME()
//   {
//   	LMSetVisible("object",true);
//   	LMAction("action");
//   }
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Text.RegularExpressions;

namespace LMScriptParserPrj9
{
	public class CLMScriptParser9
	{
		private static readonly Regex s_visible = new Regex("LMSetVisible\\(\"((?:[^\"\\\\]|\\\\.)*)\",(true|false)\\);");
		private static readonly Regex s_action = new Regex("LMAction\\(\"((?:[^\"\\\\]|\\\\.)*)\"\\);");

		private static Regex FunctionRegex(string name) =>
			new Regex("function " + Regex.Escape(name ?? "") + "\\(\\)\\r?\\n\\{\\r?\\n(.*?)\\}\\r?\\n?", RegexOptions.Singleline);

		private static string Quote(string s) => (s ?? "").Replace("\\", "\\\\").Replace("\"", "\\\"");
		private static string Unquote(string s) => Regex.Replace(s, "\\\\(.)", "$1");

		private static string Body(string script, string name)
		{
			var m = FunctionRegex(name).Match(script ?? "");
			return m.Success ? m.Groups[1].Value : "";
		}

		/// <summary>Replaces (or adds) the function's lines of one kind and keeps its other lines; an empty function is removed.</summary>
		private static string SetLines(string script, string name, Regex kind, IEnumerable<string> lines)
		{
			script = script ?? "";
			var re = FunctionRegex(name);
			var m = re.Match(script);
			var keep = m.Success
				? m.Groups[1].Value.Split(new[] { "\r\n", "\n" }, StringSplitOptions.RemoveEmptyEntries).Where(l => !kind.IsMatch(l))
				: Enumerable.Empty<string>();
			var all = keep.Concat(lines.Select(l => "\t" + l)).ToList();
			string func = all.Count == 0 ? "" : "function " + name + "()\r\n{\r\n" + string.Join("\r\n", all) + "\r\n}\r\n";
			return m.Success ? script.Substring(0, m.Index) + func + script.Substring(m.Index + m.Length) : script + func;
		}

		/// <summary>The objects the function shows or hides.</summary>
		public void GetRollOverObjectsInFunction(string script, string functionName, ref string[] objects)
		{
			objects = s_visible.Matches(Body(script, functionName)).Cast<Match>().Select(x => Unquote(x.Groups[1].Value)).ToArray();
		}

		/// <summary>Writes into result the script with the function showing (visible non-zero) or hiding the objects.</summary>
		public void SetRollOverObjectsInFunction(string script, string functionName, string[] objects, int visible, ref string result)
		{
			string v = visible != 0 ? "true" : "false";
			result = SetLines(script, functionName, s_visible, (objects ?? new string[0]).Select(o => "LMSetVisible(\"" + Quote(o) + "\"," + v + ");"));
		}

		/// <summary>The actions of the event function.</summary>
		public void GetEventActionInFunction(string script, string functionName, ref string[] actions)
		{
			actions = s_action.Matches(Body(script, functionName)).Cast<Match>().Select(x => Unquote(x.Groups[1].Value)).ToArray();
		}

		/// <summary>Writes into result the script with the event function doing the actions.</summary>
		public void SetEventActionInFunction(string script, string functionName, string[] actions, ref string result)
		{
			result = SetLines(script, functionName, s_action, (actions ?? new string[0]).Select(a => "LMAction(\"" + Quote(a) + "\");"));
		}
	}

	public class CLMScriptParser9Class : CLMScriptParser9 { }
}
