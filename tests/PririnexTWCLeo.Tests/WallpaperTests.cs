/*
 * Runs TWCLeoExec over TestData's two-picture profile and checks the centre pixel of the wallpaper
 * it writes and the changer's current index after each run.
 */
using System.Drawing;
using System.IO;
using Xunit;

namespace Pririnex.TWCLeo.Tests
{
	public class WallpaperTests
	{
		[Fact]
		public void RunsComposeEachPictureWithItsPropertiesAndHandItToTheDesktop()
		{
			ProfileData pd;
			TWCLeoCore core = TestData.NewProfile("Switch", out pd);
			pd.EditorRow().WallpaperSize = 2;
			// Only the sub folder gets the mono filter, so red.png at the top must come out pure
			// red and blue.png must come out grey: equal channels, above zero.
			pd.EditorRow().FilterNone = false;
			pd.EditorRow().FilterMono = true;
			pd.SetPropertiesAfterEdit(Path.GetFullPath(pd.Basic.RootPath + "sub") + "\\", new string[] { "" }, Types.PropertyType.Folder);
			TWCLeoExec exec = new TWCLeoExec(core, pd);

			exec.RunWallpaperMode(Types.RunMode.ForceFirst);
			Assert.False(exec.LastError.IsError, exec.LastError.ErrorMsg);
			Assert.Equal(Color.FromArgb(255, 0, 0).ToArgb(), TestData.WallpaperCentre(core).ToArgb());

			exec.RunWallpaperMode(Types.RunMode.ForceNext);
			Color grey = TestData.WallpaperCentre(core);
			Assert.True(grey.R == grey.G && grey.G == grey.B && grey.B > 0, grey.ToString());
			Assert.EndsWith("blue.png", core.LoadChanger().CurrentImageName);

			// With two pictures the indices are 0 and 1: from blue.png (1), ForcePrev gives 0 and
			// ForceLast gives 1 again.
			exec.RunWallpaperMode(Types.RunMode.ForcePrev);
			Assert.Equal(0, core.LoadChanger().CurrentImageNo);
			exec.RunWallpaperMode(Types.RunMode.ForceLast);
			Assert.Equal(1, core.LoadChanger().CurrentImageNo);
		}

		/// <summary>Each character of switches says whether that run moved to the next picture.</summary>
		[Theory]
		[InlineData("0", "1111")]
		[InlineData("1", "1001")]
		[InlineData("2", "10")]
		public void AutomaticRunsFollowTheIntervalMode(string intervalMode, string switches)
		{
			ProfileData pd;
			TWCLeoCore core = TestData.NewProfile("Interval" + intervalMode, out pd);
			pd.Basic.IntervalMode = intervalMode;
			pd.Basic.CountDownInterval = 3;
			pd.Basic.ElapsedTimeInterval = 1;
			TWCLeoExec exec = new TWCLeoExec(core, pd);
			string seen = "";
			// last starts at -1, so the first run always counts as a switch; the expected patterns
			// are a switch on every run for mode "0", on runs 1 and 4 with CountDownInterval 3 for
			// mode "1", and on the first of two runs for mode "2".
			int last = -1;
			foreach(char c in switches)
			{
				exec.RunWallpaperMode(Types.RunMode.NormalNext);
				Assert.False(exec.LastError.IsError, exec.LastError.ErrorMsg);
				int now = core.LoadChanger().CurrentImageNo;
				seen += now != last ? "1" : "0";
				last = now;
			}
			Assert.Equal(switches, seen);
		}
	}
}
