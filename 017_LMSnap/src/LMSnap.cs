/*
 * Captures a web page into a bitmap and turns it into a cropped image with transparency.
 * CapureWebPage renders the URL with a SnapShooter, trying up to three times, and passes the image
 * to RemoveBackground. RemoveBackground treats the image as three equal horizontal bands of the
 * same page and compares each pixel across them to derive colour and alpha. It writes the result
 * into the top band, then crops that band to its visible area unless full width or height is
 * forced. A failed capture returns null.
 */
using System;
using System.Runtime.InteropServices;
using System.Drawing;
using System.Drawing.Imaging;
using Polestarsoft.HtmlCaptureNet;
using System.Diagnostics;
namespace LMSnap
{
	public class LMSnap
	{
		public Bitmap CapureWebPage(string url, int parentWidth, bool forceWidth, int snapHeight)
		{
			// Zero or negative sizes are raised to 1, so the browser size is always positive.
			if (snapHeight <= 0)    snapHeight = 1;
			if (parentWidth <= 0)   parentWidth = 1;
			bool shortWebPage = snapHeight > 1;								//height determines if web page is less than intended 
			SnapShooter snap = new SnapShooter();
			snap.BrowserSize = new Size(parentWidth, snapHeight);
			snap.ActiveXEnabled = false;
			snap.DelayTime = 0;
			snap.JavaEnabled = false;
			snap.LogLevel = TraceLevel.Off;
			snap.UseCache = false;
			snap.RegCode = @"YOUR_HTMLCAPTURE_REG_CODE";
			Status status = 0;
			try
			{
				// If every attempt throws, status keeps its initial value.
				System.GC.WaitForPendingFinalizers();
				// Each attempt, including the two retries in the catch block, first waits for
				// pending finalizers.
				status = snap.SnapUrl(url);
			}
			catch (System.Exception) { try { System.GC.WaitForPendingFinalizers(); status = snap.SnapUrl(url); } catch (System.Exception) { try { System.GC.WaitForPendingFinalizers(); status = snap.SnapUrl(url); } catch (System.Exception) { } } }
			if (status == Status.Ok)
			{
				Bitmap bmp;
				// The third argument makes the crop keep the full height, which is later capped at
				// one band.
				bmp = RemoveBackground(snap.Image, forceWidth, shortWebPage);
				snap.Dispose();
				return bmp;
			}
			else
			{
				snap.Dispose();
				return null;
			}
		}




		/// <summary>
		/// True when the values differ by at most 1, so 200 and 201 pass but 200 and 202 do not.
		/// </summary>
		private bool CloseEnough(int val1, int val2)
		{
			int diff = val1 - val2;
			if (diff < 0) diff = -diff;
			if (diff < 2) return true;
			return false;
		}

		/// <summary>
		/// Rounds half up and clamps to 0..255, so 254.6 gives 255 and -3.0 gives 0.
		/// </summary>
		private byte ToByte(double value)
		{
			int intValue = (int)(value + 0.5);
			if (intValue > 255) return 255;
			if (intValue < 0) return 0;
			return (byte)intValue;
		}

		private Bitmap RemoveBackground(Image img, bool forceWidth, bool forceHeight)
		{
			Bitmap bmp;
			BitmapData bmpdata;
			int bpp, bytes;
			byte[] raw;
			int x, y, step, o;
			int ro, go, bo, rg, gg, bg;
			int a;
			int[] k;
			int sk;
			bool gk;
			int l, visible, rgb, top, bottom, height;
			int first, last;
			float fl;
			byte bl;
			bmp = new Bitmap(img);
			bmpdata = bmp.LockBits(new Rectangle(0, 0, img.Width, img.Height),
			System.Drawing.Imaging.ImageLockMode.ReadWrite, bmp.PixelFormat);
			bpp = Image.GetPixelFormatSize(bmp.PixelFormat);
			bytes = bmpdata.Stride * bmpdata.Height;
			raw = new byte[bytes];
			Marshal.Copy(bmpdata.Scan0, raw, 0, bytes);
			// The offsets below assume each row is exactly Width * o bytes, with channels in Blue,
			// Green, Red, Alpha order, so +2 is red and +3 is alpha.
			o = bpp / 8;
			// Row y of the top band pairs with rows y + step and y + 2 * step of the two lower
			// bands.
			step = bmp.Height / 3;
			for (y = 0; y < step; y++)
			{
				for (x = 0; x < bmp.Width; x++)
				{
					ro = ((y + 0) * o) * bmp.Width + x * o;
					go = ((y + step) * o) * bmp.Width + x * o;
					bo = ((y + step * 2) * o) * bmp.Width + x * o;
					rg = Math.Abs(raw[ro + 2] - raw[go + 2]);
					rg += Math.Abs(raw[ro + 2] - raw[bo + 2]);
					gg = Math.Abs(raw[ro + 1] - raw[go + 1]);
					gg += Math.Abs(raw[ro + 1] - raw[bo + 1]);
					bg = Math.Abs(raw[ro] - raw[go]);
					bg += Math.Abs(raw[ro] - raw[bo]);
					// A pixel that matches across all three bands is left unchanged and opaque.
					if (rg <= 2 && gg <= 2 && bg <= 2) continue;
					// Pure red, pure green and pure blue in the three bands means the pixel shows
					// only background, so it becomes fully transparent.
					if (System.BitConverter.ToUInt32(raw, ro) == 0xFFFF0000 &&
					 System.BitConverter.ToUInt32(raw, go) == 0xFF00FF00 &&
					  System.BitConverter.ToUInt32(raw, bo) == 0xFF0000FF)
					{
						raw[ro + 3] = 0;
						continue;
					}
					k = new int[3];
					l = 0;
					sk = 0;
					gk = false;
					// In each channel, two agreeing bands give the colour k and the odd band's
					// excess adds to sk. If no pair agrees, gk selects the grey path.
					for (rgb = 0; rgb < 3; rgb++)
					{
						if (CloseEnough(raw[ro + rgb], raw[go + rgb]))
						{
							k[rgb] = raw[ro + rgb];
							sk += raw[bo + rgb] - k[rgb];
							continue;
						}
						if (CloseEnough(raw[ro + rgb], raw[bo + rgb]))
						{
							k[rgb] = raw[ro + rgb];
							sk += raw[go + rgb] - k[rgb];
							continue;
						}
						if (CloseEnough(raw[bo + rgb], raw[go + rgb]))
						{
							k[rgb] = raw[go + rgb];
							sk += raw[ro + rgb] - k[rgb];
							continue;
						}
						gk = true;
						break;
					}
					// Example: an excess of 128 in every channel gives sk 384, l 128 and fl about
					// 0.498, so a k of 50 becomes 100 and alpha becomes 127.
					l = (int)(sk / 3.0 + 0.5);
					fl = (float)(1.0 - l / 255.0);
					if (!gk)
					{
						raw[ro] = ToByte(k[0] / fl);
						raw[ro + 1] = ToByte(k[1] / fl);
						raw[ro + 2] = ToByte(k[2] / fl);
					}
					else
					{
						// The mean of the middle band's three channels, divided by fl, is used as
						// a grey.
						bl = ToByte((raw[go] + raw[go + 1] + raw[go + 2]) / 3.0 / fl);
						raw[ro] = bl;
						raw[ro + 1] = bl;
						raw[ro + 2] = bl;
					}
					raw[ro + 3] = ToByte(255 - l);
				}
			}
			// The four scans find the first and last columns and the top and bottom rows of the
			// top band that hold non-zero alpha. If none is found, the band edges are used.
			first = -1;
			for (x = 0; x < bmp.Width; x++)
			{
				visible = 0;
				for (y = 0; y < step; y++)
				{
					rgb = ((y) * bpp / 8) * bmp.Width + x * bpp / 8;
					a = raw[rgb + 3];
					if (a != 0) visible = 1; else continue;
				}
				if (first == -1 && visible == 1) first = x;
			}
			if (first == -1) first = 0;
			last = -1;
			for (x = bmp.Width - 1; x >= 0; x--)
			{
				visible = 0;
				for (y = 0; y < step; y++)
				{
					rgb = ((y) * bpp / 8) * bmp.Width + x * bpp / 8;
					a = raw[rgb + 3];
					if (a != 0) visible = 1; else continue;
				}
				if (last == -1 && visible == 1) last = x;
			}
			if (last == -1) last = bmp.Width - 1;
			top = -1;
			for (y = 0; y < step; y++)
			{
				visible = 0;
				for (x = 0; x < bmp.Width; x++)
				{
					rgb = ((y) * bpp / 8) * bmp.Width + x * bpp / 8;
					a = raw[rgb + 3];
					if (a != 0) visible = 1; else continue;
				}
				if (top == -1 && visible == 1) top = y;
			}
			if (top == -1) top = 0;
			bottom = -1;
			// Row 0 is never visited, so an empty search ends at step - 1.
			for (y = step - 1; y > 0; y--)
			{
				visible = 0;
				for (x = 0; x < bmp.Width; x++)
				{
					rgb = ((y) * bpp / 8) * bmp.Width + x * bpp / 8;
					a = raw[rgb + 3];
					if (a != 0) visible = 1; else continue;
				}
				if (bottom == -1 && visible == 1) bottom = y;
			}
			if (bottom == -1) bottom = step - 1;
			if (forceWidth)
			{
				first = 0;
				last = bmp.Width - 1;
			}
			if (forceHeight)
			{
				top = 0;
				bottom = bmp.Height - 1;
			}
			// The modified pixels are written back before unlocking, so the crop draws from them.
			Marshal.Copy(raw, 0, bmpdata.Scan0, raw.Length);
			bmp.UnlockBits(bmpdata);
			height = bottom - top + 1;
			if (height > step)
			{
				height = step;
			}
			// Only rows from the top band are copied, since the height never exceeds step.
			Bitmap cropped = new Bitmap(last - first + 1, height);
			System.Drawing.Graphics graphics = System.Drawing.Graphics.FromImage(cropped);
			graphics.DrawImage(bmp, new System.Drawing.Rectangle(0, 0, last - first + 1, height), new System.Drawing.Rectangle(first, top, last - first + 1, height), GraphicsUnit.Pixel);
			graphics.Dispose();
			bmp.Dispose();
			return cropped;
		}
	}
}
