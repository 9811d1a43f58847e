/*
 * Manages per-profile settings files and builds the wallpaper list file that a profile cycles
 * through. An instance holds one Env, and setting ProfileName lets Env prepare the profile paths
 * that the profile, changer and list methods then read. CreateWallpaperList copies its options
 * into fields and calls ChargeBuffer, which walks folders depth-first to collect supported image
 * paths up to a cap. It then sorts, reverse-sorts or shuffles them and writes one path per line to
 * the list file. Static helpers give the desktop color, fixed wallpaper sizes, extension filtering
 * and a lookup that walks up folders for the nearest matching property row.
 */
using System;
using System.IO;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using System.Collections;
using Pririnex.TWCLeo.Utility;
using Pririnex.TWCLeo.Data;

namespace Pririnex.TWCLeo
{
	/// <summary>
	/// State is the Env plus two fields that last for one CreateWallpaperList call; after Dispose
	/// the Env is null, so members that read it then throw.
	/// </summary>
	public class TWCLeoCore : IDisposable
	{
		/// <summary>
		/// Published upper bounds for callers; none of these four limits is read inside this class.
		/// </summary>
		public static readonly int SpecMaxWallpapers	= 99999;
		public static readonly int SpecMaxCountDown		= 99;
		public static readonly int SpecMaxElapsedHour	= 9999;
		internal static readonly int SpecListBuffer		= 40;
		public static readonly string VERSION_TEXT		= "TWC.NET Leo";
		//====================================================
		private Utility.Env _env;
		/// <summary>
		/// Copied from the CreateWallpaperList arguments so that the recursive ChargeBuffer can
		/// read them without passing them through each level.
		/// </summary>
		private bool _searchSubFolder;
		private int _maxWallpapers;


		public TWCLeoCore()
		{
			// Each instance gets its own Env, so choosing a profile on one core leaves other cores
			// unchanged.
			_env = GetEnv();
		}

		

		public void Dispose()
		{
			this._env = null;
		}


		internal Utility.Env Env
		{
			get{ return this._env; }
		}
		public string ProfileName
		{
			get{ return this._env.ProfileName; }
			// Nothing is stored here; the name goes to Env.PrepareProfilePath and the getter reads
			// it back from Env.
			set{ this._env.PrepareProfilePath(value); }
		}


#region public method
		// ---------------------------------------------------------------------------
		// Profile
		// ---------------------------------------------------------------------------
		public ProfileData SaveNewProfile(string rootPath)
		{
			// The new profile is bound to the current ProfileName and written at once.
			ProfileData prof = this.NewProfile(rootPath);
			prof.SaveMe();
			return prof;
		}


		// Private
		private ProfileData NewProfile(string rootPath)
		{
			return new ProfileData(_env.ProfileName, rootPath);
		}


		// Public
		public void SaveProfile(ProfileData profile)
		{
			profile.SaveMe();
		}


		// Public
		public ProfileData LoadProfile()
		{
			return ProfileData.LoadMe(this._env.ProfileName);
		}


		// Public
		public bool IsExistProfile()
		{
			// No separator is inserted between ProfilePath and the name, so ProfilePath is
			// expected to end with its own.
			return File.Exists(this._env.ProfilePath + this._env.ProfileName + ".PROF");
		}
		public bool IsExistProfile(string profileName)
		{
			return File.Exists(this._env.ProfilePath + profileName + ".PROF");
		}


		// Public
		public void DeleteProfile()
		{
			// Any exception is caught and discarded, so the caller gets no sign of whether the
			// file was removed.
			try{
				File.Delete(this._env.ProfilePath + this._env.ProfileName + ".PROF");
			}catch(Exception e){
				e.ToString();
			}
		}

		// Public
		public void DeleteTempWallpaper()
		{
			try{
				File.Delete(this._env.TempWallpaperFile);
			}catch(Exception e){
				e.ToString();
			}
		}

		// Public
		public bool CopyProfileSet(string orgName, string copyName)
		{
			// The order matters: the .PROF file is copied first, then loaded under the new name so
			// Basic.ProfileName can be rewritten before the changer and list files follow.
			try{
				// Copy profile
				File.Copy(this._env.ProfilePath + orgName + ".PROF", this._env.ProfilePath + copyName + ".PROF", true);
				// Change Basic.ProfileName
				ProfileData pd = ProfileData.LoadMe(copyName);
				pd.Basic.ProfileName = copyName;
				pd.SaveMe();

				// The changer and list files of orgName, under the names that copyName gets
				Utility.Env org = GetEnv();
				org.PrepareProfilePath(orgName);
				Utility.Env copy = GetEnv();
				copy.PrepareProfilePath(copyName);
				// Copy changerdata (a profile that has never switched has none yet)
				if(File.Exists(org.ChangerFilename))
					File.Copy(org.ChangerFilename, copy.ChangerFilename, true);
				// Copy listdata
				File.Copy(org.ListFilename, copy.ListFilename, true);

				return true;
			}catch(Exception e){
				e.ToString();
				return false;
			}
		}


		// Public static...
		public static bool DeleteProfileSet(string profileName)
		{
			// Each delete call swallows its own errors, so false comes back only when setting
			// ProfileName throws.
			TWCLeoCore me = new TWCLeoCore();
			try{
				me.ProfileName = profileName;
				// Delete profile
				me.DeleteProfile();
				// Delete changerdata
				me.DeleteChanger();
				// Delete listdata
				me.DeleteList();
				// Delete temp
				me.DeleteTempWallpaper();

				return true;
			}catch(Exception e){
				e.ToString();
				return false;
			}
		}


		// ---------------------------------------------------------------------------
		// global
		// ---------------------------------------------------------------------------
		// Public
		public GlobalData SaveNewGlobal(string profileName)
		{
			// The new global data records profileName as the selected profile before it is saved.
			GlobalData global = this.NewGlobal();
			global.SelectedProfileName = profileName;
			global.SaveMe(this._env.GlobalFile);
			return global;
		}


		// Private
		private GlobalData NewGlobal()
		{
			return new GlobalData();
		}


		// Public
		public void SaveGlobal(GlobalData global)
		{
			global.SaveMe(this._env.GlobalFile);
		}


		// Public
		public GlobalData LoadGlobal()
		{
			// The stored object is cast, so a file holding another type throws
			// InvalidCastException.
			return (GlobalData)ClonableObjectBase.LoadMe(this._env.GlobalFile);
		}


		// ---------------------------------------------------------------------------
		// Changer
		// ---------------------------------------------------------------------------
		// Public
		public ChangerData SaveNewChanger()
		{
			ChangerData chg = this.NewChanger();
			chg.SaveMe(this._env.ChangerFilename);
			return chg;
		}


		// Private
		private ChangerData NewChanger()
		{
			return new ChangerData();
		}


		// Public
		public void SaveChanger(ChangerData changer)
		{
			changer.SaveMe(this._env.ChangerFilename);
		}


		// Public
		public ChangerData LoadChanger()
		{
			return (ChangerData)ClonableObjectBase.LoadMe(this._env.ChangerFilename);
		}


		// Public
		public bool IsExistChanger()
		{
			return File.Exists(this._env.ChangerFilename);
		}


		// Public
		public void DeleteChanger()
		{
			try{
				File.Delete(this._env.ChangerFilename);
			}catch(Exception e){
				e.ToString();
			}
		}


		// ---------------------------------------------------------------------------
		// Misc
		// ---------------------------------------------------------------------------
		// Public
		public SortedList GetProfileList()
		{
			// Keys and values are both the full path, so entries come out ordered by full path.
			SortedList sl = new SortedList();

			// A missing profile folder is created and the empty list returned without a search.
			if(!Directory.Exists(this._env.ProfilePath)){
				Directory.CreateDirectory(this._env.ProfilePath);
				return sl;
			}

			string[] files = Directory.GetFiles(this._env.ProfilePath, "*.PROF");
			foreach(string s in files){
				sl.Add(s, s);
			}
			return sl;
		}


		// Public
		public AuthorData GetAuthorData(string path)
		{
			// A FrameNormal is used whatever frame mode the caller works in.
			FrameNormal fn = new FrameNormal(this._env);
			return fn.GetAuthorData(path);
		}


		// ---------------------------------------------------------------------------
		// Main routine
		// ---------------------------------------------------------------------------
		public int CreateWallpaperList(string targetPath, bool searchSubFolder, string shuffleList, int maxWallpapers)
		{
			// The list file name depends on the profile, so the list cannot be written without a
			// profile name.
			if(this._env == null || this._env.ProfileName == null || this._env.ProfileName.Equals("")){
				throw new ApplicationException("プロファイルが正しく指定されていない可能性があります。処理が続行できません。");
			}
			
			_searchSubFolder	= searchSubFolder;
			_maxWallpapers		= maxWallpapers;
			int count			= 0;
			ArrayList buffer	= new ArrayList();
			Random random		= new Random();

			// Create buffer at most _maxWallpapers
			this.ChargeBuffer(ref buffer, ref count, targetPath);
			// then count is real wallpapers count
			if(count==0){
				// No list file is written in this case, so a file left by an earlier run stays as
				// it was.
				return 0;
			}

			// "0" gives ascending order, "1" the CompReverse order, and any other value a shuffle.
			switch(shuffleList){
				case "0":
					buffer.Sort();
					break;
				case "1":
					buffer.Sort(new CompReverse());
					break;
				default:
					string tmp;
					for (int i=0; i<count; i++) {
						// NextDouble is below 1, so truncating gives 0..count-1; with count 3 and
						// 0.7 the result is j = 2, and position i swaps with that slot.
						int j = (int)(random.NextDouble()*count);
						// ...swap!
						tmp			= buffer[i].ToString();
						buffer[i]	= buffer[j].ToString();
						buffer[j]	= tmp;
					}
					break;
			}	// end switch

			// save to file from buffer
			StreamWriter sw = null;
			try{
				// The file is overwritten, not appended; IOException and
				// UnauthorizedAccessException derive from SystemException, so write failures give
				// -1.
				sw = new StreamWriter(this._env.ListFilename, false);
				for (int i=0; i<count; i++){
					sw.WriteLine(buffer[i]);
				}
			}catch(SystemException e){
				e.ToString();
				return -1;
			}finally{
				if(sw != null){
					sw.Close();
				}
			}
			// return the count of Wallpapers
			return count;
		}


		// Delete listdata
		public void DeleteList()
		{
			try{
				File.Delete(this._env.ListFilename);
			}catch(Exception e){
				e.ToString();
			}
		}


		/// <summary>
		/// Files in a folder are added before its subfolders are searched. With a cap of 3, a
		/// folder holding two images and a subfolder holding five gives both images plus the first
		/// qualifying file of the subfolder.
		/// </summary>
		private void ChargeBuffer(ref ArrayList buffer, ref int count, string targetPath)
		{
			// A cap of 0 or less returns here on the first call, so CreateWallpaperList returns 0.
			if(count >= _maxWallpapers){
				return;
			}
			
			// 表示できるファイルのみAddする。
			string[] files;
			try{
				files = Directory.GetFiles(targetPath);
			}catch(UnauthorizedAccessException e){
				// A folder that cannot be read is skipped with its subfolders.
				e.ToString();
				// Returning here also leaves this folder's subfolders unsearched.
				return;
			}
			if(files != null){
				for(int i=0; i<files.Length; i++){
					if(IsSupported(files[i])){
						count++;
						buffer.Add(files[i]);
						if(count >= _maxWallpapers){
							return;
						}
					}
				}
			}
			if(count >= _maxWallpapers){
				return;
			}

			// Without the subfolder option only the top folder is read.
			if (this._searchSubFolder){
				// Get subfolders
				string[] folders = Directory.GetDirectories(targetPath);
				if(folders != null){
					for(int i=0; i<folders.Length; i++){
						this.ChargeBuffer(ref buffer, ref count, folders[i]);
						if(count >= _maxWallpapers){
							return;
						}
					}
				}
			}

		}
#endregion
		
#region frame public method
		// ---------------------------------------------------------------------------
		// Frame
		// ---------------------------------------------------------------------------
		public string[] GetFolders(Types.FrameMode fm)
		{
			// Each call asks FrameManager for the frame of the given mode bound to this core's
			// Env.
			IFrame frame = FrameManager.GetInstance(fm, this._env);
			return frame.GetFolders();
		}
		public string[] GetFiles(Types.FrameMode fm, string path)
		{
			IFrame frame = FrameManager.GetInstance(fm, this._env);
			return frame.GetFiles(path);
		}

		public void GetFrameInfo(Types.FrameMode fm, string path, out MetafileData meta, out Bitmap bmp)
		{
			IFrame frame = FrameManager.GetInstance(fm, this._env);
			// Metafile and Bitmap are read only after GetFrameInfo has run on path.
			frame.GetFrameInfo(path);
			meta = frame.Metafile;
			bmp = frame.Bitmap;
		}
		
#endregion

#region misc public method

		// ---------------------------------------------------------------------------
		// Misc
		// ---------------------------------------------------------------------------
		public Bitmap GetSampleImage()
		{
			Bitmap bmp = null;
			try{
				// GetFullPath resolves a relative sample path against the process's current
				// directory.
				bmp = new Bitmap(Path.GetFullPath(_env.SamplePictureFile));
			}catch(Exception e){
				e.ToString();

				// Failed, cannnot read sample wallpaper; get pure image...
				bmp = new Bitmap(240, 180);
				Graphics g = Graphics.FromImage(bmp);
				g.FillRectangle(new SolidBrush(Color.Gray), 0, 0, bmp.Width, bmp.Height);
				g.Dispose();
			}

			return bmp;
		}
#endregion

#region misc public static method
		// ---------------------------------------------------------------------------
		// Misc
		// ---------------------------------------------------------------------------
		internal static Utility.Env GetEnv()
		{
			return new Utility.Env();
		}

		public static bool GetDesktopColor(ref int r, ref int g, ref int b)
		{
			// The registry text is parsed into r, g and b; when that fails a default for the OS
			// version is used.
			string s = Share.GetFromReg(@"Control Panel\Colors", "Background");
			bool f = Share.GetRgbFromRegText(ref r, ref g, ref b, s);
			if(!f){
				switch(Share.GetOSVer()){
					case Share.OSVer.Win98:
					case Share.OSVer.WinNT:
						r = 0;		g = 128;	b = 128;
						break;
					case Share.OSVer.WinMe:
					case Share.OSVer.Win2000:
						r = 58;		g = 110;	b = 165;
						break;
					case Share.OSVer.WinXP:
						r = 0;		g = 78;		b = 152;
						break;
				}
				// Set whatever the parse gave, so this method returns true in every case; on an OS
				// version not listed, r, g and b keep the values passed in.
				f = true;
			}
			return f;
		}


		public static Color GetDesktopColor()
		{
			int r, g, b;
			// Starting at zero means an unlisted OS with an unreadable registry value gives black.
			r = g = b = 0;
			TWCLeoCore.GetDesktopColor(ref r, ref g, ref b);
			return Color.FromArgb(r, g, b);
		}


		// ---------------------------------------------------------------------------
		// Wallpaper size for the given mode
		// ---------------------------------------------------------------------------
		public static void GetWallpaperSize(ref int width, ref int height, int mode)
		{
			// Mode 1 takes the primary screen size and modes 2 to 9 fixed sizes, e.g. mode 4 gives
			// 1024 by 768; any other mode leaves width and height unchanged.
			switch(mode){
				case 1:
					width	= Screen.PrimaryScreen.Bounds.Width;
					height	= Screen.PrimaryScreen.Bounds.Height;
					break;
				case 2:
					width	= 640;
					height	= 480;
					break;
				case 3:
					width	= 800;
					height	= 600;
					break;
				case 4:
					width	= 1024;
					height	= 768;
					break;
				case 5:
					width	= 1280;
					height	= 1024;
					break;
				case 6:
					width	= 1400;
					height	= 1050;
					break;
				case 7:
					width	= 1600;
					height	= 1200;
					break;
				case 8:
					width	= 2048;
					height	= 1536;
					break;
				case 9:
					width	= 2560;
					height	= 2048;
					break;
			}
		}


		// ---------------------------------------------------------------------------
		// Check whether the filename is supported or not
		// ---------------------------------------------------------------------------
		public static bool IsSupported(string filename)
		{
			string ext = Share.GetFileExtension(filename);

			if(ext == null){
				return false;
			}

			bool result = true;
			// A string switch is case-sensitive, so only these exact upper-case extensions count
			// as supported.
			switch(ext){
				case "BMP":		// BMP
				case "PNG":		// PNG
				case "TIFF":	// TIFF
				case "TIF":		// TIFF
				case "EXIF":	// EXIF
				case "WMF":		// WMF
				case "EMF":		// EMF
				case "GIF":		// GIF
				case "JPG":		// JPEG
				case "JPEG":	// JPEG
					break;
				default:
					result = false;
					break;
			}

			return result;
		}


		// ---------------------------------------------------------------------------
		// Get the supported files in a folder, sorted
		// ---------------------------------------------------------------------------
		public static string[] GetTargetFiles(string path, bool getFilenameOnly)
		{
			// Only the folder itself is read, not its subfolders.
			string[] src = System.IO.Directory.GetFiles(path);
			if(src.Length == 0){
				return src;
			}

			// Sized for every file and filled only with supported ones; i counts the filled slots,
			// e.g. 5 files with 2 images give i = 2 and a two-item result.
			string[] result = new string[src.Length];
			int i = 0;
			if(getFilenameOnly){
				foreach(string s in src){
					if(TWCLeoCore.IsSupported(s)){
						result[i++] = Share.GetFilename(s);
					}
				}
			}else{
				foreach(string s in src){
					if(TWCLeoCore.IsSupported(s)){
						result[i++] = s;
					}
				}
			}

			if(i == 0)	return new string[0];

			// Trim and copy values
			string[] ret = new string[i];
			Array.Copy(result, ret, ret.Length);
			// Sorting after trimming means the filename-only form is ordered by name alone.
			Array.Sort(ret);

			return ret;
		}


		// ---------------------------------------------------------------------------
		// Get the property of a file or folder, walking up the folder hierarchy
		// ---------------------------------------------------------------------------
		// filename: absolute
		public static Data.Prof.PropertyRow GetPropertyWithHierarchy(string filename, bool fileIsFolder, ProfileData pd)
		{
			// Eventually, result data is always Prof.PropertyRow
			string curPath = filename;
			// A file needs an 'i' row with its folder path and name; for D:\pics\a.jpg that is
			// Path 'D:\pics\' and Filename 'a.jpg'.
			DataRow[] dr = null;

			if(fileIsFolder){
				// filename: folder
				// case 1 exact
				dr = pd.Properties.Select("PropertyType='f' AND " + 
					"Path='" + EscapeFilterValue(Path.GetDirectoryName(curPath) + @"\") + "' AND Filename=''");
			}else{
				// filename: file
				// case 1 exact
				dr = pd.Properties.Select("PropertyType='i' AND " + 
					"Path='" + EscapeFilterValue(Path.GetDirectoryName(curPath) + @"\") + "' AND Filename='" + EscapeFilterValue(Path.GetFileName(curPath)) + "'");
			}

			// Only a single match counts; no rows or several rows fall through to the folder
			// search.
			if(dr.Length == 1){
				return (Data.Prof.PropertyRow)dr[0];
			}

			// no match yet; then check hierarchy
			do{
				// Each pass moves one level up. With basic path D:\pics\ and file D:\pics\x\a.jpg,
				// D:\pics\x is checked for an 'f' row first, then D:\pics matches the basic path.
				curPath = Path.GetDirectoryName(curPath);

				// in case of reaching BasicPath
				if(
					(curPath + @"\").Equals(pd.BasicProperty.Path) ||
					// when d:\ is basic...
					(curPath.Length == 3 && curPath.Equals(pd.BasicProperty.Path))
				){
					return pd.BasicProperty;
				}

				// Leaving the basic path ends the search: with basic D:\pics\ (8 characters),
				// curPath D:\ gives 3 + 1 < 8, so null comes back.
				if(curPath.Length + 1 < pd.BasicProperty.Path.Length){
					return null;
				}

				// from next level
				dr = pd.Properties.Select("PropertyType='f' AND " + 
					"Path='" + EscapeFilterValue(curPath + @"\") + "' AND Filename=''");
				
			}while(dr.Length != 1);
			return (Data.Prof.PropertyRow)dr[0];
		}


		// Quote a value for a DataTable filter expression
		private static string EscapeFilterValue(string value)
		{
			if(value == null){
				return value;
			}
			// Doubling single quotes keeps a name like it's from ending the filter's string
			// literal early.
			return value.Replace("'", "''");
		}
#endregion

	}
}
