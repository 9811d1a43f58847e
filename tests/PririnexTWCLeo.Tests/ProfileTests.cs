/*
 * Tests how profiles are saved, read back, resolved for a picture and copied, each under its own
 * profile name over a picture folder from TestData. Where a result must come from disk, a fresh
 * core for the same name does the reading.
 */
using System.IO;
using System.Linq;
using Xunit;

namespace Pririnex.TWCLeo.Tests
{
	public class ProfileTests
	{
		[Fact]
		public void SavedProfileLoadsBackWithItsPropertiesAndIsListed()
		{
			TWCLeoCore core = TestData.Core("RoundTrip");
			string root = TestData.Pictures("RoundTrip");
			ProfileData pd = core.SaveNewProfile(root);
			pd.Basic.IntervalMode = "1";
			pd.EditorRow().FilterMono = true;
			// The edit goes to EditorRow first and is then stored under a path; the entry "" with
			// Folder type is expected back as row 1, of type "f", after the root's "b" row.
			pd.SetPropertiesAfterEdit(root + "sub\\", new string[] { "" }, Types.PropertyType.Folder);
			core.SaveProfile(pd);

			// A new core for the name, so the assertions see what SaveProfile wrote rather than
			// the pd still in memory.
			ProfileData loaded = TestData.Core("RoundTrip").LoadProfile();

			Assert.Equal("RoundTrip", loaded.Basic.ProfileName);
			Assert.Equal(root, loaded.Basic.RootPath);
			Assert.Equal("1", loaded.Basic.IntervalMode);
			Assert.Equal("b", loaded.BasicProperty.PropertyType);
			Data.Prof.PropertyRow folder = loaded.PropertyRow(1);
			Assert.Equal("f", folder.PropertyType);
			Assert.Equal(root + "sub\\", folder.Path);
			Assert.True(folder.FilterMono);
			// GetProfileList keys are passed through Share.GetMainFilename before being matched
			// against the profile name.
			Assert.Contains("RoundTrip", core.GetProfileList().Keys.Cast<string>().Select(Share.GetMainFilename));
		}

		[Fact]
		public void PropertyComesFromTheFileThenItsFolderThenTheRoot()
		{
			TWCLeoCore core = TestData.Core("Hierarchy");
			string root = TestData.Pictures("Hierarchy");
			ProfileData pd = core.SaveNewProfile(root);
			// Keys as the Property Explorer writes them; files as the wallpaper list holds them.
			string sub = Path.GetFullPath(root + "sub") + "\\";
			pd.EditorRow().Blightness = 5;
			pd.SetPropertiesAfterEdit(sub, new string[] { "" }, Types.PropertyType.Folder);
			pd.EditorRow().Blightness = 7;
			pd.SetPropertiesAfterEdit(sub, new string[] { "own.png" }, Types.PropertyType.File);
			// red.png is the only file at the top of root (sub is a folder), so this is red.png;
			// inSub is sub's blue.png.
			string top = Directory.GetFiles(root)[0];
			string inSub = Directory.GetFiles(root + "sub")[0];

			// Expected: red.png gets the root's property object itself, blue.png the folder's
			// Blightness 5, own.png the file's 7 although no such file exists, and a path outside
			// root null.
			Assert.Same(pd.BasicProperty, TWCLeoCore.GetPropertyWithHierarchy(top, false, pd));
			Assert.Equal(5, TWCLeoCore.GetPropertyWithHierarchy(inSub, false, pd).Blightness);
			Assert.Equal(7, TWCLeoCore.GetPropertyWithHierarchy(sub + "own.png", false, pd).Blightness);
			Assert.Null(TWCLeoCore.GetPropertyWithHierarchy("/elsewhere/x.png", false, pd));
		}

		[Fact]
		public void RenamedProfileKeepsItsListAndCurrentPicture()
		{
			ProfileData pd;
			TWCLeoCore core = TestData.NewProfile("RenameMe", out pd);
			// ForceLast leaves the changer on index 1, the last of the two pictures, so the copy
			// can be checked for it.
			new TWCLeoExec(core, pd).RunWallpaperMode(Types.RunMode.ForceLast);
			string list = File.ReadAllText(core.Env.ListFilename);

			// As the profile manager renames: copy, then delete the original.
			Assert.True(core.CopyProfileSet("RenameMe", "Renamed"));
			TWCLeoCore.DeleteProfileSet("RenameMe");

			TWCLeoCore renamed = TestData.Core("Renamed");
			Assert.Equal("Renamed", renamed.LoadProfile().Basic.ProfileName);
			Assert.Equal(list, File.ReadAllText(renamed.Env.ListFilename));
			Assert.Equal(1, renamed.LoadChanger().CurrentImageNo);
			// After the delete, the old name must have no profile, no changer and no list file
			// left.
			Assert.False(core.IsExistProfile() || core.IsExistChanger() || File.Exists(core.Env.ListFilename));
		}

		[Fact]
		public void DuplicateOfAProfileThatNeverSwitchedSwitchesThroughItsPictures()
		{
			ProfileData pd;
			TestData.NewProfile("Original", out pd);
			// The manager's core is set to the profile being edited, not to the one duplicated.
			TWCLeoCore edited = TestData.Core("Edited");

			Assert.True(edited.CopyProfileSet("Original", "Duplicate"));

			TWCLeoCore duplicate = TestData.Core("Duplicate");
			TWCLeoExec exec = new TWCLeoExec(duplicate, duplicate.LoadProfile());
			// The duplicate has never run, yet its first ForceNext is expected to succeed and land
			// on red.png.
			exec.RunWallpaperMode(Types.RunMode.ForceNext);
			Assert.False(exec.LastError.IsError);
			Assert.EndsWith("red.png", duplicate.LoadChanger().CurrentImageName);
			Assert.True(TestData.Core("Original").IsExistProfile());
		}
	}
}
