// Stand-in for LMHypKernelWrp9 (interop of the native editing engine, outside code not available
// here): CLMToolTip (an object's tool tip, filled by CLMObject.GetToolTip) and CLMPreviewSound
// (plays a sound file for the sound chooser).
using System;
using System.Media;

namespace LMHypKernelWrp9
{
	public class CLMToolTip
	{
		public string Message { get; set; } = "";
	}

	public class CLMToolTipClass : CLMToolTip { }

	public class CLMPreviewSound
	{
		private SoundPlayer m_player;

		/// <summary>Plays a .wav file; other formats are not played by this stand-in.</summary>
		public void LMPlaySound(string filename)
		{
			LMStopSound();
			try
			{
				if (!string.IsNullOrEmpty(filename) && filename.EndsWith(".wav", StringComparison.OrdinalIgnoreCase))
				{
					m_player = new SoundPlayer(filename);
					m_player.Play();
				}
			}
			catch (Exception) { m_player = null; }
		}

		public void LMStopSound()
		{
			try { m_player?.Stop(); } catch (Exception) { }
			m_player?.Dispose();
			m_player = null;
		}
	}
}
