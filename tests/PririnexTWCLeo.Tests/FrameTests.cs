/*
 * Writes key=value metadata, separated by commas, into frame.png.META under the tests' Documents
 * folder, then checks which WallpaperSize, SpaceType and LeftSpace MetafileData.LoadMetafile
 * reports.
 */
using System.IO;
using Xunit;

namespace Pririnex.TWCLeo.Tests
{
	public class FrameTests
	{
		/// <summary>
		/// Only the first case expects the written values back (3, 0, 10, with left plus right of
		/// 30). The others expect -1, -1 and 0: left plus right of 100, top plus bottom of 480, or
		/// an empty LeftSpace.
		/// </summary>
		[Theory]
		[InlineData("WallpaperSize=3,SpaceType=0,LeftSpace=10,RightSpace=20,TopSpace=5,BottomSpace=5", 3, 0, 10)]
		[InlineData("WallpaperSize=3,SpaceType=0,LeftSpace=60,RightSpace=40", -1, -1, 0)]
		[InlineData("WallpaperSize=2,SpaceType=1,TopSpace=240,BottomSpace=240", -1, -1, 0)]
		[InlineData("WallpaperSize=3,SpaceType=0,LeftSpace=,RightSpace=20", -1, -1, 0)]
		public void FrameMetaLocksSizeAndMarginsOnlyWhereTheMarginsFit(string meta, int size, int spaceType, int left)
		{
			// Every case writes to the same file name, so each run overwrites the previous case's
			// text.
			string file = Path.Combine(TestData.Documents, "frame.png.META");
			File.WriteAllText(file, meta);

			MetafileData data = MetafileData.LoadMetafile(file);

			Assert.Equal(size, data.WallpaperSize);
			Assert.Equal(spaceType, data.SpaceType);
			Assert.Equal(left, data.LeftSpace);
		}
	}
}
