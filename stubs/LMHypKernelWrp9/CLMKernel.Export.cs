// Stand-in for LMHypKernelWrp9 (interop of the native editing engine, outside code not available
// here): the page's export to the web folder on SaveClick. The page's web file (GetCurrentHTMLName)
// is a plain HTML5 page; <page>.css holds the page's and the objects' rules, <page>.js the page's
// script, the objects' script and their start-up (LMPageInit, run when the page has loaded), and
// lmpres.js (BuildLMPresJS) the few functions those scripts call. Each object writes its own part
// through its plug-in OBJ's export methods, in z-order; the engine's own objects get a plain box,
// a text its formatted lines and links. With the project's admin area on, the admin page is written too.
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
				"function LMDiv(page, id, x, y, w, h, visible, effect, align, delay) {",
				"  var o = document.getElementById(id);",
				"  if (!o) return null;",
				"  if (!visible) o.style.visibility = 'hidden';",
				"  else if (effect || delay) LMAppear(o, effect, delay);",
				"  return LMHook(id);",
				"}",
				"function LMHook(id) {",
				"  var o = document.getElementById(id);",
				"  if (o) for (var e in LMEvents) if (typeof window[id + '_' + e] == 'function') o.addEventListener(LMEvents[e], window[id + '_' + e], false);",
				"  return o;",
				"}",
				"var LMImage = LMDiv, LMObjWeb = LMDiv, LMGoogleMap = LMDiv, LMVideoSound = LMDiv;",
				"function LMAppear(o, effect, delay) {",
				"  var s = o.style, from = { 16: ['0', 'none'], 17: ['1', 'translateX(-100vw)'], 18: ['1', 'translateY(-100vh)'], 19: ['1', 'scale(0)'] }[effect] || ['1', 'none'];",
				"  s.visibility = 'hidden'; s.opacity = from[0]; s.transform = from[1];",
				"  setTimeout(function () { s.transition = 'opacity 1s, transform 1s'; s.visibility = 'visible'; s.opacity = '1'; s.transform = 'none'; }, (delay || 0) * 1000 + 20);",
				"}",
				"function ToggleElementVisibleState(e) { this.style.visibility = this.style.visibility == 'hidden' ? 'visible' : 'hidden'; }",
				"function InitGoogleMap(divid, cLat, cLng, mLat, mLng, zoom, address) {",
				"  if (typeof google == 'undefined' || !google.maps) return null;",
				"  var map = new google.maps.Map(document.getElementById(divid), { zoom: zoom, center: new google.maps.LatLng(cLat, cLng), mapTypeId: google.maps.MapTypeId.ROADMAP });",
				"  new google.maps.Marker({ map: map, position: new google.maps.LatLng(mLat, mLng), title: address });",
				"  return map;",
				"}",
				"function LMGadget(id) {",
				"  switch (id) {",
				"    case 1: history.back(); break;",
				"    case 2: history.forward(); break;",
				"    case 3: window.print(); break;",
				"    case 4: window.close(); break;",
				"    case 5: location.reload(); break;",
				"    case 6: window.scrollTo(0, 0); break;",
				"    case 7: location.href = 'mailto:?subject=' + encodeURIComponent(document.title) + '&body=' + encodeURIComponent(location.href); break;",
				"    case 8: if (document.documentElement.requestFullscreen) document.documentElement.requestFullscreen(); break;",
				"    case 9: window.scrollTo(0, document.body.scrollHeight); break;",
				"  }",
				"}",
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
			// The header's container comes before the page's content, the footer's after it.
			return Objects.Skip(1).Where(o => !o.isGroup && o.PublishOnInternet &&
				(root ? FindObject(o.ParentName) == null || ReferenceEquals(FindObject(o.ParentName), PageObject)
					  : string.Equals(o.ParentName, parent.objectname, StringComparison.OrdinalIgnoreCase)))
				.OrderBy(o => o.HeaderFooter == 1 ? 0 : o.HeaderFooter == 2 ? 2 : 1);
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

		/// <summary>The width of an object's rule: the whole width of its parent for a full-width object.</summary>
		private static string W(CLMObject o) => o.IsFullWidth != 0 ? "100%" : Px(o.w);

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
				r += "width:" + W(o) + ";" + (o.autoheight ? "min-height:" + Px(o.min_height) + ";" : "height:" + Px(o.h) + ";");
				r += "margin-top:" + Px(o.margin_top) + ";margin-right:" + Px(o.margin_right) + ";margin-bottom:" + Px(o.margin_bottom) + ";margin-left:" + Px(o.margin_left) + ";";
			}
			else
				r += "position:absolute;left:" + Px(o.x) + ";top:" + Px(o.y) + ";width:" + W(o) + ";height:" + Px(o.h) + ";";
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

		/// <summary>Where the object's first link leads, as the page refers to it ("" for none).</summary>
		private string LinkHref(CLMObject o)
		{
			if (o.NBranch == 0) return "";
			CLMBranch b = null;
			o.GetBranch(0, ref b);
			return b.IsBranchingSomewhere() ? LinkHref(b) : "";
		}

		/// <summary>
		/// Where a link leads, as the current page refers to it: a page of the project becomes its web
		/// file, a file of the web folder its relative path, a gadget ("GADGET : id") its call in lmpres.js.
		/// </summary>
		internal string LinkHref(CLMBranch b)
		{
			if (b.LinkTo.StartsWith("GADGET", StringComparison.OrdinalIgnoreCase) && b.GadgetID > 0)
				return "javascript:LMGadget(" + b.GadgetID.ToString(CultureInfo.InvariantCulture) + ")";
			string target = FileToAbsolutePath(b.LinkTo);
			if (target.EndsWith(".pag", StringComparison.OrdinalIgnoreCase))
				target = WebNameOfPage(target, GetWebExtensionFromPageFile(target));
			return FileToRelatifPathWeb(target) + b.Parameter;
		}

		/// <summary>The kernel writing its page now: it resolves the links the plug-ins made without a kernel.</summary>
		[ThreadStatic] internal static CLMKernel Exporting;

		private static string Js(string s) => (s ?? "").Replace("\\", "\\\\").Replace("'", "\\'");

		/// <summary>
		/// The head of the page (title, meta tags, Google Analytics, the page's own head code) as the page and the project set them.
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
			if (page.S("HeadCode") != "") yield return page.S("HeadCode");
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
			var before = Exporting;
			Exporting = this;
			try { WritePage(); }
			finally { Exporting = before; }
		}

		private void WritePage()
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
				string bg2 = CssColor(page.S("BGColor2"));
				int gradient = page.I("GradientStyle");
				// The page's gradient from BGColor to BGColor2: 1 left to right, 2 top to bottom.
				if ((gradient == 1 || gradient == 2) && bg != "" && bg2 != "")
					body += "min-height:100vh;background-image:linear-gradient(" + (gradient == 1 ? "to right" : "to bottom") + "," + bg + "," + bg2 + ");";
				string bgFile = page.S("BackgroundFile"), bgDest = "";
				int copy = GetExportName(bgFile, ref bgDest);
				if (copy == 2) FCopyCheckDate(bgFile, bgDest);
				if (copy != 0) body += "background-image:url('" + FileToRelatifPathWeb(bgDest) + "');";
				c.WriteString(body + "}");
				// The project's alignment (the project tab writes alignTOPLEFT, alignCENTER, alignTOPRIGHT).
				string align = m_alignment == enumAlignment.alignCENTER ? "margin:0px auto;" : m_alignment == enumAlignment.alignRIGHT || m_alignment == enumAlignment.alignTOPRIGHT ? "margin-left:auto;" : "";
				c.WriteString("#" + page.objectname + "{position:relative;" + (m_mobile ? "" : "width:" + Px(page.w) + ";height:" + Px(page.h) + ";") + align + "}");
				// The headings in the engine's styles (GetHn: the LOGFONT fields, R,G,B, face; none set, the browser's).
				for (int n = 1; n <= 6; n++)
				{
					var t = GetHn(n).Split(',');
					if (t.Length < 17) continue;
					var v = t.Take(16).Select(x => int.TryParse(x, out int i) ? i : 0).ToArray();
					string face = t[t.Length - 1].Replace("~", " ").Replace("'", "").Trim('"');
					c.WriteString("h" + n + "{" + (face != "" ? "font-family:'" + face + "';" : "") + "font-size:" + Px(Math.Abs(v[0])) + ";font-weight:" + (v[4] >= 700 ? "bold" : "normal") +
						";font-style:" + (v[5] != 0 ? "italic" : "normal") + ";" + (v[6] != 0 ? "text-decoration:underline;" : "") + "color:rgb(" + (v[13] & 255) + "," + (v[14] & 255) + "," + (v[15] & 255) + ");}");
				}
				foreach (var o in list)
				{
					int z = Objects.IndexOf(o);
					string rule = CssRule(o, z);
					if (o.ManagedObject != null)
						Plugin(o, "ExportCSSObject", c, rule, "", o.objectname, z, o.IsInitialyVisible, o.x, o.y, o.w, o.h);
					else
						c.WriteString(rule);
					if (o.NeedTextToolbar) foreach (var line in TextCss(o)) c.WriteString(line);
				}

				// Script: the page's script and the objects' globals first.
				foreach (var line in (LMScript ?? "").Split(new[] { "\r\n", "\n" }, StringSplitOptions.RemoveEmptyEntries)) j.WriteString(line);
				if (page.B("BlockRightClick")) j.WriteString("document.addEventListener('contextmenu', function (e) { e.preventDefault(); }, false);");
				j.WriteString("var LMObjects = new Array();");
				j.WriteString("var objindex = 0;");

				bool php = Path.GetExtension(html).Equals(".php", StringComparison.OrdinalIgnoreCase);
				if (php) foreach (var line in PasswordLines(page, html, true)) h.WriteString(line);
				h.WriteString("<!DOCTYPE html>");
				string lang = page.S("WebResLang");
				if (lang == "") lang = Language.Split('-')[0].ToLowerInvariant();
				h.WriteString("<html lang='" + WebUtility.HtmlEncode(lang) + "'>");
				h.WriteString("<head>");
				foreach (var line in MediumLines(page)) h.WriteString(line);
				if (!php) foreach (var line in PasswordLines(page, html, false)) h.WriteString(line);
				foreach (var line in HeadLines(page)) h.WriteString(line);
				if (m_mobile) foreach (var line in MobileIncludes()) h.WriteString(line);
				h.WriteString("<link rel='stylesheet' href='" + FileToRelatifPathWeb(baseName + ".css") + "'>");
				int count = 0;
				foreach (var o in list) Plugin(o, "ExportDHTMLOtherScriptPre", h, count++, j);
				h.WriteString("<script src='" + Rel(RuntimeScript) + "'></script>");
				h.WriteString("<script src='" + FileToRelatifPathWeb(baseName + ".js") + "'></script>");

				// Script: each object's start-up, run when the page has loaded.
				j.WriteString("function LMPageInit()");
				j.WriteString("{");
				foreach (var o in list)
				{
					string param = m_mobile ? "" : "document, '" + o.objectname + "', " + o.x + ", " + o.y + ", " + o.w + ", " + o.h + ", " +
						(o.IsInitialyVisible ? 1 : 0) + ", " + o.EffectAppId + ", 'top', " + o.DelayApp.ToString(CultureInfo.InvariantCulture) + ", null, null, null";
					if (o.ManagedObject != null) Plugin(o, "ExportToDHTML", j, o.objectname, param);
					else if (!m_mobile) j.WriteString("LMObjects[objindex++] = LMDiv(" + param + ");");
					if (o.NeedTextToolbar)
					{
						// A text's links are its spans (<a id='<object>_<branch>'>): their event functions are hooked.
						foreach (var b in o.m_branches) j.WriteString("LMHook('" + Js(o.objectname + "_" + b.BranchName) + "');");
						continue;
					}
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
				if (page.S("BodyCode") != "") h.WriteString(page.S("BodyCode"));
				h.WriteString("</body>");
				h.WriteString("</html>");
			}
			ExportStartPage(html);
			ExportAdminPage();
		}

		/// <summary>
		/// The device detection of the page (CLMPage.SetMediumDetection: MediumActive, MediumDesignFor
		/// 0 smartphone, 1 desktop, 2 tablet, and the pages for the desktop, the smartphone and the
		/// tablet): a browser on another device than the page's goes to that device's page, if any.
		/// </summary>
		private IEnumerable<string> MediumLines(CLMObject page)
		{
			if (!page.B("MediumActive")) yield break;
			string Target(string key) => page.S(key) == "" ? "" : Js(LinkHref(new CLMBranch { m_kernel = this, LinkTo = page.S(key) }));
			yield return "<script>(function () {";
			yield return "  var ua = navigator.userAgent, tablet = /iPad|Tablet|Android(?!.*Mobile)/i.test(ua), phone = !tablet && /Mobi|iPhone|iPod|Android/i.test(ua);";
			yield return "  var device = tablet ? 2 : phone ? 0 : 1, pages = ['" + Target("MediumMobile") + "', '" + Target("MediumDesktop") + "', '" + Target("MediumTablet") + "'];";
			yield return "  if (device != " + page.I("MediumDesignFor", 1).ToString(CultureInfo.InvariantCulture) + " && pages[device] != '') location.replace(pages[device]);";
			yield return "})();</script>";
		}

		/// <summary>
		/// The protection of a page with a password (the page's IsPassword, Login, Password, TimeSession
		/// in seconds, PageError): a PHP page asks for the login in a form and keeps it in the PHP
		/// session, another page asks in the browser and keeps it for the browser's session. The login
		/// lasts TimeSession seconds after the last visit; a wrong one leads to the error page (if any).
		/// </summary>
		private IEnumerable<string> PasswordLines(CLMObject page, string html, bool php)
		{
			if (!page.B("IsPassword")) yield break;
			string error = page.S("PageError");
			if (error != "") error = LinkHref(new CLMBranch { m_kernel = this, LinkTo = error });
			string key = "lmpass_" + Path.GetFileNameWithoutExtension(html), time = page.I("TimeSession", 600).ToString(CultureInfo.InvariantCulture);
			string login = Js(page.S("Login")), password = Js(page.S("Password"));
			if (!php)
			{
				yield return "<script>(function () {";
				yield return "  var k = '" + key + "', t = sessionStorage.getItem(k), now = Date.now();";
				yield return "  if (!t || now - t > " + time + " * 1000) {";
				yield return "    if (prompt('Login', '') !== '" + login + "' || prompt('Password', '') !== '" + password + "') { sessionStorage.removeItem(k); location.replace('" + (error == "" ? "about:blank" : Js(error)) + "'); return; }";
				yield return "  }";
				yield return "  sessionStorage.setItem(k, now);";
				yield return "})();</script>";
				yield break;
			}
			yield return "<?php";
			yield return "session_start();";
			yield return "$lmkey = '" + key + "';";
			yield return "if (isset($_POST['lmlogin'])) {";
			yield return "  if ($_POST['lmlogin'] === '" + login + "' && $_POST['lmpassword'] === '" + password + "') $_SESSION[$lmkey] = time();";
			yield return error == "" ? "  else unset($_SESSION[$lmkey]);" : "  else { header('Location: " + Js(error) + "'); exit; }";
			yield return "}";
			yield return "if (!isset($_SESSION[$lmkey]) || time() - $_SESSION[$lmkey] > " + time + ") {";
			yield return "  unset($_SESSION[$lmkey]);";
			yield return "?><!DOCTYPE html><html><head><meta charset='utf-8'><title>" + WebUtility.HtmlEncode(page.S("CaptionTitle")) + "</title></head><body><form method='post'>";
			yield return "<p><label>Login <input name='lmlogin'></label></p><p><label>Password <input type='password' name='lmpassword'></label></p><p><input type='submit' value='OK'></p></form></body></html>";
			yield return "<?php exit; }";
			yield return "$_SESSION[$lmkey] = time();";
			yield return "?>";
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
					string text = TextHtml(o);
					if (text != "") h.WriteString(text);
				}
				ExportLayout(h, o, ref tab);
				h.WriteString("</div>");
			}
		}

		/// <summary>
		/// The look of a text (LMHypTxtWRP9.CLMTxt's fields): the text toolbar's format of the whole
		/// text and its background, then the style of its links (hyperbold, hyperitalic,
		/// hyperunderline, HyperColor).
		/// </summary>
		private IEnumerable<string> TextCss(CLMObject o)
		{
			string[] aligns = { "left", "center", "right", "justify" };
			string r = "#" + o.objectname + "{font-family:'" + o.S("TextFont", "Arial").Replace("'", "") + "';font-size:" +
				o.D("TextSize", 10).ToString(CultureInfo.InvariantCulture) + "pt;";
			if (o.B("TextBold")) r += "font-weight:bold;";
			if (o.B("TextItalic")) r += "font-style:italic;";
			if (o.B("TextUnderline")) r += "text-decoration:underline;";
			var rgb = o.S("TextColor", "0,0,0").Split(',').Select(v => int.TryParse(v, out int n) ? n & 255 : 0).ToArray();
			if (rgb.Length == 3) r += "color:rgb(" + rgb[0] + "," + rgb[1] + "," + rgb[2] + ");";
			r += "text-align:" + aligns[Math.Max(0, Math.Min(3, o.I("TextAlign")))] + ";";
			if (o.I("TextIndent") > 0) r += "padding-left:" + Px(20 * o.I("TextIndent")) + ";";
			string bg = CssColor(o.S("BgColorStr"));
			if (bg != "") r += "background-color:" + bg + ";";
			yield return r + "}";
			int c = o.I("HyperColor", 0x0000FF);
			yield return "#" + o.objectname + " a{color:rgb(" + ((c >> 16) & 255) + "," + ((c >> 8) & 255) + "," + (c & 255) + ");font-weight:" +
				(o.B("hyperbold") ? "bold" : "inherit") + ";font-style:" + (o.B("hyperitalic") ? "italic" : "inherit") + ";text-decoration:" +
				(o.B("hyperunderline", true) ? "underline" : "none") + ";}";
		}

		/// <summary>
		/// A text's markup: its lines (as list items with bullets or numbers, else with line breaks),
		/// each link span ("TextLinks", branch i for span i) an &lt;a id='&lt;object&gt;_&lt;branch&gt;'&gt;
		/// to where the link leads; a marquee text scrolls.
		/// </summary>
		private string TextHtml(CLMObject o)
		{
			string text = o.S("Text");
			var linkAt = new int[text.Length];
			for (int i = 0; i < linkAt.Length; i++) linkAt[i] = -1;
			var spans = o.S("TextLinks").Split(new[] { ';' }, StringSplitOptions.RemoveEmptyEntries);
			for (int k = 0; k < spans.Length && k < o.m_branches.Count; k++)
			{
				var p = spans[k].Split(':');
				if (p.Length != 2 || !int.TryParse(p[0], out int st) || !int.TryParse(p[1], out int len)) continue;
				for (int i = Math.Max(st, 0); i < Math.Min(st + len, text.Length); i++) if (linkAt[i] < 0) linkAt[i] = k;
			}
			var named = new HashSet<int>();
			string Anchor(int k)
			{
				var b = o.m_branches[k];
				string a = "<a" + (named.Add(k) ? " id='" + o.objectname + "_" + b.BranchName + "'" : "");
				string href = b.IsBranchingSomewhere() ? LinkHref(b) : "";
				if (href != "") a += " href='" + WebUtility.HtmlEncode(href) + "'";
				string target = b.BrowserOpenInNewWindow ? "_blank" : b.BrowserWindowName;
				if (href != "" && target != "") a += " target='" + WebUtility.HtmlEncode(target) + "'";
				if (b.Title != "") a += " title='" + WebUtility.HtmlEncode(b.Title) + "'";
				return a + ">";
			}
			var lines = new List<string>();
			for (int from = 0; from <= text.Length;)
			{
				int end = text.IndexOf('\n', from);
				if (end < 0) end = text.Length;
				var sb = new System.Text.StringBuilder();
				for (int i = from; i < end;)
				{
					int k = linkAt[i], j = i;
					while (j < end && linkAt[j] == k) j++;
					string part = WebUtility.HtmlEncode(text.Substring(i, j - i));
					sb.Append(k < 0 ? part : Anchor(k) + part + "</a>");
					i = j;
				}
				lines.Add(sb.ToString());
				from = end + 1;
			}
			string html = o.B("TextBullet") || o.B("TextNumbered")
				? (o.B("TextBullet") ? "<ul>" : "<ol>") + string.Concat(lines.Select(l => "<li>" + l + "</li>")) + (o.B("TextBullet") ? "</ul>" : "</ol>")
				: string.Join("<br>", lines);
			if (text == "") return "";
			return o.B("marquee") ? "<marquee>" + html + "</marquee>" : html;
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
			// The start file is in the web folder, not in the page's: the page as the web folder sees it.
			string target = ("./" + Norm(html).Substring(Norm(WebPath).Length)).Replace("'", "%27");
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
