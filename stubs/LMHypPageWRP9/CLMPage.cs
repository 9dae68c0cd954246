// Stand-in for LMHypPageWRP9 (the engine's page wrapper, outside code not available here): CLMPage,
// the page object of the current page (the object "Page" of the kernel): title, background,
// masks, password protection, device detection, web extension, meta tags, Hn tags and its own
// head and body code. Its fields
// live in the object's property bag, so the page file and undo keep them like any object's.
using System;
using System.Globalization;
using System.Linq;
using LMHypKernelWrp9;

namespace LMHypPageWRP9
{
	public class CLMPage : CLMObject
	{
		public string Filename { get => S("Filename"); set => SetProp("Filename", value); }
		public string CaptionTitle { get => S("CaptionTitle"); set => SetProp("CaptionTitle", value); }
		/// <summary>Language of the page's web resources ("en", "fr"...): the program's language until the page sets one.</summary>
		public string WebResLang
		{
			get
			{
				string v = S("WebResLang");
				if (v != "") return v;
				CLMKernel k = null;
				GetKernel(ref k);
				string lang = "";
				k?.GetAppliactionLanguage(ref lang);
				return (lang ?? "").Split('-')[0].ToLowerInvariant();
			}
			set => SetProp("WebResLang", value);
		}
		public string BGColor { get => S("BGColor"); set => SetProp("BGColor", value); }
		public string BGColor2 { get => S("BGColor2"); set => SetProp("BGColor2", value); }
		public int GradientStyle { get => I("GradientStyle"); set => SetProp("GradientStyle", value); }
		public string BackgroundFile { get => S("BackgroundFile"); set => SetProp("BackgroundFile", value); }
		public bool BlockRightClick { get => B("BlockRightClick"); set => SetProp("BlockRightClick", value); }
		public string Metatags { get => S("Metatags"); set => SetProp("Metatags", value); }
		public bool UseProjectMeta { get => B("UseProjectMeta", true); set => SetProp("UseProjectMeta", value); }
		public string GoogleAnalytics { get => S("GoogleAnalytics"); set => SetProp("GoogleAnalytics", value); }
		public bool UseProjectTagHn { get => B("UseProjectTagHn", true); set => SetProp("UseProjectTagHn", value); }
		/// <summary>The page's own code: written into its head, and at the end of its body, on export.</summary>
		public string HeadCode { get => S("HeadCode"); set => SetProp("HeadCode", value ?? ""); }
		public string BodyCode { get => S("BodyCode"); set => SetProp("BodyCode", value ?? ""); }

		public bool IsPassword { get => B("IsPassword"); set => SetProp("IsPassword", value); }
		public string Login { get => S("Login"); set => SetProp("Login", value); }
		public string Password { get => S("Password"); set => SetProp("Password", value); }
		/// <summary>Session time in seconds.</summary>
		public int TimeSession { get => I("TimeSession", 600); set => SetProp("TimeSession", value); }
		public string PageError { get => S("PageError"); set => SetProp("PageError", value); }

		public string GetHn(int index) => S("Hn" + index.ToString(CultureInfo.InvariantCulture));
		public void SetHn(int index, string tag) { SetProp("Hn" + index.ToString(CultureInfo.InvariantCulture), tag ?? ""); }

		/// <summary>Extension of the page's web file (".html", ".php"...).</summary>
		public void SetWebExtension(string extension) { SetProp("WebExtension", extension ?? ""); }
		public void GetWebExtension(ref string extension) { extension = S("WebExtension", ".html"); }

		#region masks
		public void GetMaskSource(ref string source) { source = S("MaskSource"); }
		public void SetMaskSource(string source) { SetProp("MaskSource", source ?? ""); }
		public void GetNMasks(ref int count) { count = Strings("MaskFiles").Length; }
		public void ClearMasks() { SetProp("MaskFiles", new string[0]); SetProp("MaskColors", new string[0]); }

		public void AddMask(string file, string color)
		{
			SetProp("MaskFiles", Strings("MaskFiles").Concat(new[] { file ?? "" }).ToArray());
			SetProp("MaskColors", Strings("MaskColors").Concat(new[] { color ?? "" }).ToArray());
		}

		public void GetMask(int index, ref string file, ref string color)
		{
			var files = Strings("MaskFiles"); var colors = Strings("MaskColors");
			if (index < 0 || index >= files.Length) return;
			file = files[index]; color = index < colors.Length ? colors[index] : "";
		}
		#endregion

		#region device detection
		/// <summary>Which device the page is designed for (0 smartphone, 1 desktop, 2 tablet), its desktop/mobile/tablet pages and whether detection is on.</summary>
		public void SetMediumDetection(int designFor, string desktopPage, string mobilePage, string tabletPage, bool active)
		{
			SetProp("MediumDesignFor", designFor); SetProp("MediumDesktop", desktopPage ?? "");
			SetProp("MediumMobile", mobilePage ?? ""); SetProp("MediumTablet", tabletPage ?? ""); SetProp("MediumActive", active);
		}

		public void GetMediumDetection(ref int designFor, ref string desktopPage, ref string mobilePage, ref string tabletPage, ref bool active)
		{
			designFor = I("MediumDesignFor", 1); desktopPage = S("MediumDesktop"); mobilePage = S("MediumMobile");
			tabletPage = S("MediumTablet"); active = B("MediumActive");
		}
		#endregion

		/// <summary>Regenerating the page makes the picture of its masks its background, then regenerates its objects.</summary>
		public override void ReGenerate()
		{
			CLMKernel k = null;
			GetKernel(ref k);
			k?.RegeneratePageBackground(true);
			k?.RegenerateObjects();
		}
	}
}
