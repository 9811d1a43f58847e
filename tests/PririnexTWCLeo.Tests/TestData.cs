using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using Microsoft.Win32;

[assembly: Xunit.CollectionBehavior(DisableTestParallelization = true)]
[assembly: Pririnex.TWCLeo.Tests.TestHome]

namespace Pririnex.TWCLeo.Tests
{
	/// <summary>Runs before every test: the first reaches TestData, which seeds the tests' home before the library reads it.</summary>
	internal sealed class TestHomeAttribute : Xunit.Sdk.BeforeAfterTestAttribute
	{
		public override void Before(System.Reflection.MethodInfo methodUnderTest)
		{
			System.Runtime.CompilerServices.RuntimeHelpers.RunClassConstructor(typeof(TestData).TypeHandle);
		}
	}

	/// <summary>
	/// The tests' own data: their home (test.runsettings) holds Mono's registry, whose value
	/// Personal points the program at Documents there; both are emptied once per run.
	/// </summary>
	internal static class TestData
	{
		public static readonly string Documents =
			Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "Documents");

		static TestData()
		{
			foreach(string folder in new string[] {Documents,
				Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), ".mono")})
				if(Directory.Exists(folder)) Directory.Delete(folder, true);
			Directory.CreateDirectory(Documents);
			using(RegistryKey key = Registry.CurrentUser.CreateSubKey(
				@".DEFAULT\Software\Microsoft\Windows\CurrentVersion\Explorer\User Shell Folders"))
				key.SetValue("Personal", Documents);
		}

		/// <summary>A picture folder with red.png at its top and sub/blue.png, written as the wizard gives it.</summary>
		public static string Pictures(string name)
		{
			string root = Path.Combine(Documents, "pics-" + name);
			Directory.CreateDirectory(Path.Combine(root, "sub"));
			SavePicture(Path.Combine(root, "red.png"), Color.Red);
			SavePicture(Path.Combine(root, "sub", "blue.png"), Color.Blue);
			return root + "\\";
		}

		private static void SavePicture(string file, Color color)
		{
			using(Bitmap bmp = new Bitmap(64, 48))
			{
				using(Graphics g = Graphics.FromImage(bmp)) g.Clear(color);
				bmp.Save(file, ImageFormat.Png);
			}
		}

		/// <summary>A new profile over a new picture folder, with its wallpaper list, as the wizard makes it.</summary>
		public static TWCLeoCore NewProfile(string name, out ProfileData pd)
		{
			TWCLeoCore core = Core(name);
			pd = core.SaveNewProfile(Pictures(name));
			pd.BasicProperty.WallpaperSize = 2;
			pd.Basic.ListCount = core.CreateWallpaperList(pd.Basic.RootPath, true, "0", 100);
			core.SaveProfile(pd);
			return core;
		}

		public static TWCLeoCore Core(string profileName)
		{
			TWCLeoCore core = new TWCLeoCore();
			core.ProfileName = profileName;
			return core;
		}

		/// <summary>The centre of the wallpaper bitmap last written for the profile.</summary>
		public static Color WallpaperCentre(TWCLeoCore core)
		{
			using(Bitmap bmp = new Bitmap(Path.GetFullPath(core.Env.TempWallpaperFile)))
				return bmp.GetPixel(bmp.Width / 2, bmp.Height / 2);
		}
	}
}
