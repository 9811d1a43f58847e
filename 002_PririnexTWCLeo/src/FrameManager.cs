/*
 * Creates a new frame object for the given FrameMode and passes it the shared Env. A mode with no
 * matching case leaves the result null.
 */
using Pririnex.TWCLeo.Utility;

namespace Pririnex.TWCLeo
{
	/// <summary>
	/// フレーム Factory
	/// </summary>
	internal class FrameManager
	{
		public FrameManager(){}
		
		public static IFrame GetInstance(Types.FrameMode fm, Env env)
		{
			IFrame frame = null;
			switch(fm)
			{
				case Types.FrameMode.Normal:
					frame = new FrameNormal(env);
					break;
				case Types.FrameMode.Underlay:
					frame = new FrameUnderlay(env);
					break;
				case Types.FrameMode.Overlay:
					frame = new FrameOverlay(env);
					break;
			}
			return frame;
		}
	}
}
