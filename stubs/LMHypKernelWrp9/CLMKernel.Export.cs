// Stand-in for LMHypKernelWrp9 (interop of the native editing engine, outside code not available
// here): the page's export to the web folder on SaveClick. The page's web file (GetCurrentHTMLName)
// is a plain HTML5 page; <page>.css holds the page's and the objects' rules, <page>.js the page's
// script, the objects' script and their start-up (LMPageInit, run when the page has loaded), and
// lmpres.js (BuildLMPresJS) the few functions those scripts call. Each object writes its own part
// through its plug-in OBJ's export methods, in z-order; the engine's own objects (text...) get a
// plain box. With the project's admin area on, the admin page is written too.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Net;

namespace LMHypKernelWrp9
{
	public partial class CLMKernel
	{
		private const string RuntimeScript = "lmpres.js";

		/// <summary>Writes lmpres.js, the functions the pages' scripts call, into the web folder.</summary>
		public void BuildLMPresJS()
		{
			if (WebPath == "") return;
			Directory.CreateDirectory(WebPath);
			File.WriteAllText(WebPath + RuntimeScript, string.Join("\r\n", new[]
			{
				"var is = { ns: false };",
				"function FindTagFromId(id) { return document.getElementById(id); }",
				"var LMEvents = { OnClick: 'click', OnDblClick: 'dblclick', OnMouseEnter: 'mouseover', OnMouseOver: 'mouseover', OnMouseLeave: 'mouseout', OnMouseOut: 'mouseout' };",
				"function LMDiv(page, id, x, y, w, h, visible) {",
				"  var o = document.getElementById(id);",
				"  if (!o) return null;",
				"  if (!visible) o.style.visibility = 'hidden';",
				"  for (var e in LMEvents) if (typeof window[id + '_' + e] == 'function') o.addEventListener(LMEvents[e], window[id + '_' + e], false);",
				"  return o;",
				"}",
				"var LMImage = LMDiv, LMObjWeb = LMDiv, LMGoogleMap = LMDiv, LMVideoSound = LMDiv;",
				"function LMSetVisible(id, v) { var o = document.getElementById(id); if (o) o.style.visibility = v ? 'visible' : 'hidden'; }",
				"function LMAction(a) {",
				"  var p = a.split(':'), o = document.getElementById(p[0]);",
				"  if (o && p.length > 1 && typeof o[p[1]] == 'function') o[p[1]]();",
				"  else if (typeof window[a] == 'function') window[a]();",
				"}",
				"function LMLink(id, href, target) {",
				"  var o = document.getElementById(id);",
				"  if (!o) return;",
				"  o.style.cursor = 'pointer';",
				"  o.addEventListener('click', function () { if (target) window.open(href, target); else location.href = href; }, false);",
				"}",
				"function LMImageOpenPopUp(id, w, h) {",
				"  var i = document.getElementById(id + 'Inner');",
				"  if (i) window.open(i.src, '_blank', 'width=' + w + ',height=' + h);",
				"}",
				""
			}));
		}

		/// <summary>The objects that go into the page (published, not groups), children after their parent.</summary>
		private IEnumerable<CLMObject> ExportedChildren(CLMObject parent)
		{
			bool root = ReferenceEquals(parent, PageObject);
			return Objects.Skip(1).Where(o => !o.isGroup && o.PublishOnInternet &&
				(root ? FindObject(o.ParentName) == null || ReferenceEquals(FindObject(o.ParentName), PageObject)
					  : string.Equals(o.ParentName, parent.objectname, StringComparison.OrdinalIgnoreCase)));
		}

		private IEnumerable<CLMObject> ExportedObjects(CLMObject parent)
		{
			foreach (var o in ExportedChildren(parent).ToList())
			{
				yield return o;
				foreach (var c in ExportedObjects(o)) yield return c;
			}
		}

		private static string Px(int v) => v.ToString(CultureInfo.InvariantCulture) + "px";

		/// <summary>The engine's rule of an object: its box (absolute, or in the flow for the mobile layout), z-index and visibility.</summary>
		private string CssRule(CLMObject o, int z)
		{
			string r = "#" + o.objectname + "{";
			if (m_mobile)
			{
				r += "position:relative;";
				if (o.floating == 1) r += "float:left;";
				else if (o.floating == 2) r += "float:right;";
				if (o.clear != 0) r += "clear:both;";
				r += "width:" + Px(o.w) + ";" + (o.autoheight ? "min-height:" + Px(o.min_height) + ";" : "height:" + Px(o.h) + ";");
				r += "margin-top:" + Px(o.margin_top) + ";margin-right:" + Px(o.margin_right) + ";margin-bottom:" + Px(o.margin_bottom) + ";margin-left:" + Px(o.margin_left) + ";";
			}
			else
				r += "position:absolute;left:" + Px(o.x) + ";top:" + Px(o.y) + ";width:" + Px(o.w) + ";height:" + Px(o.h) + ";";
			r += "z-index:" + z.ToString(CultureInfo.InvariantCulture) + ";";
			if (!o.IsInitialyVisible) r += "visibility:hidden;";
			return r + "}";
		}

		/// <summary>A colour string of the palette ("GlobalColor2", "ARGB:AARRGGBB") as CSS, "" when unknown.</summary>
		private string CssColor(string color)
		{
			if (string.IsNullOrEmpty(color)) return "";
			double a = -1; int r = 0, g = 0, b = 0, i = 0;
			FindColorInPalette(color, ref a, ref r, ref g, ref b, ref i, -1);
			if (a < 0) return "";
			return "rgba(" + r + "," + g + "," + b + "," + a.ToString("0.##", CultureInfo.InvariantCulture) + ")";
		}

		/// <summary>Where the object's first link leads, as the page refers to it ("" for none): a page of the project becomes its web file.</summary>
		private string LinkHref(CLMObject o)
		{
			if (o.NBranch == 0) return "";
			CLMBranch b = null;
			o.GetBranch(0, ref b);
			if (!b.IsBranchingSomewhere()) return "";
			string target = FileToAbsolutePath(b.LinkTo);
			if (target.EndsWith(".pag", StringComparison.OrdinalIgnoreCase))
				target = FileToRelatifPathWeb(WebNameOfPage(target, GetWebExtensionFromPageFile(target)));
			return target + b.Parameter;
		}

		private static string Js(string s) => (s ?? "").Replace("\\", "\\\\").Replace("'", "\\'");

		/// <summary>
		/// The head of the page (title, meta tags, Google Analytics) as the page and the project set them.
		/// </summary>
		private IEnumerable<string> HeadLines(CLMObject page)
		{
			yield return "<meta charset='utf-8'>";
			if (m_mobile) yield return "<meta name='viewport' content='width=device-width, initial-scale=1'>";
			yield return "<title>" + WebUtility.HtmlEncode(page.S("CaptionTitle")) + "</title>";
			string meta = page.B("UseProjectMeta", true) ? m_globalMetaTags : page.S("Metatags");
			foreach (var line in (meta ?? "").Split(new[] { '\r', '\n' }, StringSplitOptions.RemoveEmptyEntries))
				yield return line.TrimStart().StartsWith("<") ? line : "<meta name='description' content='" + WebUtility.HtmlEncode(line) + "'>";
			string ga = page.S("GoogleAnalytics");
			if (ga == "") ga = m_globalGoogleAnalytics ?? "";
			if (ga.Contains("<")) yield return ga;
			else if (ga.Trim() != "")
			{
				yield return "<script async src='https://www.googletagmanager.com/gtag/js?id=" + ga.Trim() + "'></script>";
				yield return "<script>window.dataLayer = window.dataLayer || []; function gtag(){dataLayer.push(arguments);} gtag('js', new Date()); gtag('config', '" + Js(ga.Trim()) + "');</script>";
			}
		}

		/// <summary>The CSS and script files of the mobile layout (jquerymobile\include.txt beside the program), copied into the web folder.</summary>
		private IEnumerable<string> MobileIncludes()
		{
			string src = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "jquerymobile");
			if (!Directory.Exists(src)) yield break;
			string dest = WebPath + "jqueryMobile";
			foreach (var f in Directory.GetFiles(src, "*", SearchOption.AllDirectories))
			{
				string d = dest + f.Substring(src.Length);
				Directory.CreateDirectory(Path.GetDirectoryName(d));
				FCopyCheckDate(f, d);
			}
			string include = Path.Combine(src, "include.txt");
			if (!File.Exists(include)) yield break;
			foreach (var line in File.ReadAllLines(include).Select(l => l.Trim()))
			{
				if (line.EndsWith(".css", StringComparison.OrdinalIgnoreCase)) yield return "<link rel='stylesheet' href='" + Rel("jqueryMobile/" + line) + "'>";
				else if (line.EndsWith(".js", StringComparison.OrdinalIgnoreCase)) yield return "<script src='" + Rel("jqueryMobile/" + line) + "'></script>";
			}
		}

		/// <summary>A path under the web folder as the current page's HTML refers to it.</summary>
		private string Rel(string underWeb) => FileToRelatifPathWeb(WebPath + underWeb.Replace('/', Path.DirectorySeparatorChar));

		/// <summary>
		/// Writes the page's web file, its .css and .js: the engine's skeleton with each object's part
		/// written by the object (plug-in OBJ export methods) in z-order.
		/// </summary>
		internal void ExportPage()
		{
			string html = "";
			GetCurrentHTMLName(ref html);
			if (html == "" || WebPath == "") return;
			var page = PageObject;
			string dir = html.Substring(0, html.Length - NameOf(html).Length);
			Directory.CreateDirectory(dir);
			string baseName = html.Substring(0, html.Length - Path.GetExtension(html).Length);
			BuildLMPresJS();
			var list = ExportedObjects(page).ToList();
			SetApplicationData("GoogleOutJS", "");

			using (var fsh = new FileStream(html, FileMode.Create, FileAccess.ReadWrite))
			using (var fsc = new FileStream(baseName + ".css", FileMode.Create, FileAccess.ReadWrite))
			using (var fsj = new FileStream(baseName + ".js", FileMode.Create, FileAccess.ReadWrite))
			{
				var h = Fio(fsh); var c = Fio(fsc); var j = Fio(fsj);

				// CSS: the page, then each object's rule (z = its place in the z-order).
				string bg = CssColor(page.S("BGColor"));
				string body = "body{margin:0px;padding:0px;" + (bg != "" ? "background-color:" + bg + ";" : "");
				string bgFile = page.S("BackgroundFile"), bgDest = "";
				int copy = GetExportName(bgFile, ref bgDest);
				if (copy == 2) FCopyCheckDate(bgFile, bgDest);
				if (copy != 0) body += "background-image:url('" + FileToRelatifPathWeb(bgDest) + "');";
				c.WriteString(body + "}");
				string align = m_alignment == enumAlignment.alignCENTER ? "margin:0px auto;" : m_alignment == enumAlignment.alignRIGHT ? "margin-left:auto;" : "";
				c.WriteString("#" + page.objectname + "{position:relative;" + (m_mobile ? "" : "width:" + Px(page.w) + ";height:" + Px(page.h) + ";") + align + "}");
				foreach (var o in list)
				{
					int z = Objects.IndexOf(o);
					string rule = CssRule(o, z);
					if (o.ManagedObject != null)
						Plugin(o, "ExportCSSObject", c, rule, "", o.objectname, z, o.IsInitialyVisible, o.x, o.y, o.w, o.h);
					else
						c.WriteString(rule);
				}

				// Script: the page's script and the objects' globals first.
				foreach (var line in (LMScript ?? "").Split(new[] { "\r\n", "\n" }, StringSplitOptions.RemoveEmptyEntries)) j.WriteString(line);
				j.WriteString("var LMObjects = new Array();");
				j.WriteString("var objindex = 0;");

				h.WriteString("<!DOCTYPE html>");
				h.WriteString("<html>");
				h.WriteString("<head>");
				foreach (var line in HeadLines(page)) h.WriteString(line);
				if (m_mobile) foreach (var line in MobileIncludes()) h.WriteString(line);
				h.WriteString("<link rel='stylesheet' href='" + NameOf(baseName) + ".css'>");
				int count = 0;
				foreach (var o in list) Plugin(o, "ExportDHTMLOtherScriptPre", h, count++, j);
				h.WriteString("<script src='" + Rel(RuntimeScript) + "'></script>");
				h.WriteString("<script src='" + NameOf(baseName) + ".js'></script>");

				// Script: each object's start-up, run when the page has loaded.
				j.WriteString("function LMPageInit()");
				j.WriteString("{");
				foreach (var o in list)
				{
					string param = m_mobile ? "" : "document, '" + o.objectname + "', " + o.x + ", " + o.y + ", " + o.w + ", " + o.h + ", " +
						(o.IsInitialyVisible ? 1 : 0) + ", " + o.EffectAppId + ", 'top', " + o.DelayApp.ToString(CultureInfo.InvariantCulture) + ", null, null, null";
					if (o.ManagedObject != null) Plugin(o, "ExportToDHTML", j, o.objectname, param);
					else if (!m_mobile) j.WriteString("LMObjects[objindex++] = LMDiv(" + param + ");");
					string href = LinkHref(o);
					if (href != "")
					{
						CLMBranch b = null;
						o.GetBranch(0, ref b);
						j.WriteString("LMLink('" + o.objectname + "', '" + Js(href) + "', '" + (b.BrowserOpenInNewWindow ? "_blank" : Js(b.BrowserWindowName)) + "');");
					}
				}
				count = 0;
				foreach (var o in list) Plugin(o, "ExportDHTMLOtherScriptNext", h, count++, j);
				j.WriteString("}");
				j.WriteString("window.addEventListener('load', LMPageInit, false);");

				h.WriteString("</head>");
				h.WriteString("<body>");
				h.WriteString(m_mobile ? "<div id='" + page.objectname + "' data-role='page'><div data-role='content' id='PageContent'>" : "<div id='" + page.objectname + "'>");
				int tab = 1;
				ExportLayout(h, page, ref tab);
				h.WriteString(m_mobile ? "</div></div>" : "</div>");
				h.WriteString("</body>");
				h.WriteString("</html>");
			}
			ExportStartPage(html);
			ExportAdminPage();
		}

		/// <summary>The markup of the children of parent: each object's opening part, its children, its closing part.</summary>
		private void ExportLayout(global::KernFileIO.KernFileIO h, CLMObject parent, ref int tab)
		{
			foreach (var o in ExportedChildren(parent).ToList())
			{
				if (o.ManagedObject != null)
				{
					object[] args = { h, "", "", o.TextToolTip, o.objectname, tab };
					try { o.CallManaged("ExportHTMLLayoutObjectPre", args); tab = Convert.ToInt32(args[5]); }
					catch (System.Reflection.TargetInvocationException) { }
					ExportLayout(h, o, ref tab);
					args = new object[] { h, "", tab };
					try { o.CallManaged("ExportHTMLLayoutObjectNext", args); tab = Convert.ToInt32(args[2]); }
					catch (System.Reflection.TargetInvocationException) { }
					continue;
				}
				h.WriteString("<div id='" + o.objectname + "'" + (o.TextToolTip != "" ? " title='" + WebUtility.HtmlEncode(o.TextToolTip) + "'" : "") + ">");
				if (o.NeedTextToolbar)
				{
					// A text object: its HTML as kept, or its plain text with line breaks.
					string text = o.S("Html");
					if (text == "") text = string.Join("<br>", o.S("Text").Split(new[] { "\r\n", "\n" }, StringSplitOptions.None).Select(WebUtility.HtmlEncode));
					if (text != "") h.WriteString(text);
				}
				ExportLayout(h, o, ref tab);
				h.WriteString("</div>");
			}
		}

		/// <summary>
		/// The project's start page (SetDHTMLProjectPosition): when the first page is saved and the
		/// start page is another file name, that file sends the browser to the first page.
		/// </summary>
		private void ExportStartPage(string html)
		{
			if (m_startPage == "" || m_startPage == "NULL" || !string.Equals(Norm(m_firstPage), Norm(m_pageFilename), StringComparison.OrdinalIgnoreCase)) return;
			string start = WebPath + NameForFTP(m_startPage);
			if (string.Equals(Norm(start), Norm(html), StringComparison.OrdinalIgnoreCase)) return;
			string target = FileToRelatifPathWeb(html).Replace("'", "%27");
			File.WriteAllText(start, "<!DOCTYPE html>\r\n<html><head><meta charset='utf-8'><meta http-equiv='refresh' content='0;url=" + target +
				"'></head><body><a href='" + target + "'>" + WebUtility.HtmlEncode(target) + "</a></body></html>\r\n");
		}

		/// <summary>With the project's admin area on, the admin page in the web folder's admin folder (as the engine's AG_GenerateAdminPage).</summary>
		private void ExportAdminPage()
		{
			string useAdmin = "", user = "", password = "";
			GetApplicationData("UseAdmin", ref useAdmin);
			if (!string.Equals(useAdmin, "True", StringComparison.OrdinalIgnoreCase)) return;
			GetApplicationData("AdminUser", ref user);
			GetApplicationData("AdminPassword", ref password);
			new LMAdminManagement.adminGenerator(WebPath, WebPath + "admin", user, password).GeneratePHPAdminPage("index");
		}
	}
}
