/*
 * Frame kind with an empty LayType, so its folder lookups add no subfolder to the frame path.
 */
using Pririnex.TWCLeo.Utility;

namespace Pririnex.TWCLeo
{
	/// <summary>
	/// フレーム描画クラス
	/// </summary>
	internal class FrameNormal : IFrame
	{
		public FrameNormal(Env env)
		{
			_env = env;
		}
		public override string LayType
		{
			get{ return "";}
		}
	}
}
