/*
 * Frame kind that looks in the Overlays subfolder. It also provides Draw, which copies every
 * overlay pixel whose colour is not pure black onto the target bitmap in place. Black overlay
 * pixels leave the target unchanged.
 */
using System;
using System.Drawing;
using System.Drawing.Imaging;
using Pririnex.TWCLeo.Utility;

namespace Pririnex.TWCLeo
{
	/// <summary>
	/// フレーム描画
	/// </summary>
	internal class FrameOverlay : IFrame
	{
		public FrameOverlay(Env env)
		{
			_env = env;
		}
		public override string LayType
		{
			get { return "\\Overlays"; }
		}

		/// <summary>背景の上から合成を行う</summary>
		public static unsafe void Draw(Bitmap drawTarget, Bitmap overlay)
		{
			if(overlay == null) return;
			BitmapData bmdTarget = null;
			BitmapData bmdOverlay = null;
			try
			{
				Rectangle r = new Rectangle(0, 0, drawTarget.Width, drawTarget.Height);
                bmdTarget = drawTarget.LockBits(r, ImageLockMode.ReadWrite, PixelFormat.Format32bppArgb);
				uint* pTarget = (uint*)bmdTarget.Scan0.ToPointer();
                // The overlay is locked with the target's rectangle, so both bitmaps are walked
                // pixel by pixel in step, one uint per pixel.
                bmdOverlay = overlay.LockBits(r, ImageLockMode.ReadOnly, PixelFormat.Format32bppRgb);
				uint* pOverlay =(uint*)bmdOverlay.Scan0.ToPointer();
				int len = drawTarget.Width * drawTarget.Height;
				for (int i = len; i > 0; i--)
				{
					// Only the RGB bits are tested: 0xFF000000 is skipped and the target keeps its
					// pixel, while 0xFF000001 is copied whole, alpha included.
					if ((*pOverlay & 0x00ffffff) == 0)
					{
						pOverlay++;
						pTarget++;
                        continue;
					}
                    *pTarget++ = *pOverlay++;
				}
			}
            catch (Exception ex)
            {
                ex.ToString();
            }
			finally
			{
				if(bmdTarget != null) drawTarget.UnlockBits(bmdTarget);
				if(bmdOverlay != null) overlay.UnlockBits(bmdOverlay);
			}
		}
	}
}
