/*
 * Nested enumerations name the run modes that drive list navigation, the property kinds, and how a
 * frame is layered under or over the image.
 */
namespace Pririnex.TWCLeo
{
	public class Types
	{
		public Types()
		{
		}

		public enum RunMode : int
		{
			NormalNext = 0,
			ForceNext = 1,
			ForcePrev = 2,
			ForceFirst = 3,
			ForceLast = 4
		}

		public enum PropertyType : int
		{
			Basic = 0,
			Folder = 1,
			File = 2
		}

		public enum FrameMode : int
		{
			Normal = 0,
			Underlay = 1,
			Overlay = 2
		}
	}
}
