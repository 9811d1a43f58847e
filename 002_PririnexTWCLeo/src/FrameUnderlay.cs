/*
 * Frame kind whose LayType selects the Underlays subfolder under each frame folder; it adds
 * nothing else.
 */
using Pririnex.TWCLeo.Utility;

namespace Pririnex.TWCLeo
{
	/// <summary>
	/// FrameOverlay の裏返しだよ
	/// </summary>
	internal class FrameUnderlay : IFrame
	{
		public FrameUnderlay(Env env)
		{
			_env = env;
		}
		public override string LayType
		{
			get{ return "\\Underlays";}
		}
	}
}
