/*
 * Builds the folder and file paths the program uses. The constructor takes the run path from the
 * startup folder and a base path under the current user's Personal shell folder. It makes sure the
 * base, System, System\Profiles and User folders exist, then fills the frame and profile paths.
 * Each '@' in a template is replaced by names, which include the user name on Win98 and WinMe.
 * PrepareProfilePath must run before ChangerFilename, ListFilename, TempWallpaperFile or
 * SamplePictureFile are read, as they stay null until then.
 */
using System;
using System.IO;
using System.Windows.Forms;

namespace Pririnex.TWCLeo.Utility
{
	/// <summary>使用するパスを列挙するクラス。</summary>
	internal class Env : ClonableObjectBase
	{
		#region プロパティ
		public string ProfileName{get{return _profileName;}}
		public string BasePath{get{return _basePath;}}
		public string RunPath{get{return _runPath;}}
		public string ProfilePath{get{return _profilePath;}}
		public string FramePath{get{return _framePath;}}
		public string ChangerFilename{get{return _chgFile;}}
		public string ListFilename{get{return _lstFile;}}
		public string TempWallpaperFile{get{return _tmpWallpaperFile;}}
		public string SamplePictureFile{get{return _samplePictureFile;}}
		public string GlobalFile{get{return _globalFile;}}
		private string _profileName;
		private string _basePath;
		private string _runPath;
		private string _profilePath;
		private string _authorPath;
		private string _overlayPath;
		private string _underlayPath;
		private string _framePath;
		private string _chgFile;
		private string _lstFile;
		private string _tmpWallpaperFile;
		private string _samplePictureFile;
		private string _globalFile;
		private readonly string _profileR  = "System\\Profiles\\";
		private readonly string _authorR   = "Frames\\$\\Authors\\";
		private readonly string _overlayR  = "Frames\\$\\Overlays\\";
		private readonly string _underlayR = "Frames\\$\\Underlays\\";
		private readonly string _frameR    = "Frames\\";
		private readonly string _chgR      = "System\\Profiles\\@.chg";
		private readonly string _lstR      = "System\\Profiles\\@.lst";
		private readonly string _tmpR      = "User\\LEO_@.BMP";
		private readonly string _sampleR   = "Frames\\SamplePicture.jpg";
		private readonly string _globalR   = "System\\Global@.Config";
		#endregion

		internal Env()
		{
			PrepareBasePath(Application.StartupPath);
		}

		#region 準備メソッド
		/// <summary>run path は別途規定(初期化時のみ要求)</summary>
		private void PrepareBasePath(string runPath)
		{
			_runPath = runPath + "\\";
			string tUserName = System.Environment.UserName;
			// An empty user name becomes $, so no name part is left blank.
			if(tUserName.Equals(""))
				tUserName = "$";

			string tBasePath = null;
			Share.OSVer osVer = Share.GetOSVer();
			switch(osVer)
			{
				case Share.OSVer.Win98:
				case Share.OSVer.WinMe:
					string subKey = @".DEFAULT\Software\Microsoft\Windows\CurrentVersion\Explorer\User Shell Folders";
					// If the key or value is missing, the lookup yields empty or null, and the
					// base path becomes \TWC.NET Leo.
					tBasePath = Share.GetFromReg(subKey, "Personal") 
                        + "\\"
						+ "TWC.NET Leo";
					break;
				case Share.OSVer.WinNT:
				case Share.OSVer.Win2000:
				case Share.OSVer.WinXP:
					string subKey2 = @"Software\Microsoft\Windows\CurrentVersion\Explorer\User Shell Folders";
					tBasePath = Share.GetFromReg(subKey2, "Personal") 
                        + "\\" 
						+ "TWC.NET Leo";
					break;
			}

			// File.Exists is false for a folder, so CreateDirectory runs on every construction; it
			// does nothing for a folder that already exists.
			if(!System.IO.File.Exists(tBasePath))
                System.IO.Directory.CreateDirectory(tBasePath);
			if(!System.IO.File.Exists(tBasePath + "\\System"))
                System.IO.Directory.CreateDirectory(tBasePath + "\\System");
			if(!System.IO.File.Exists(tBasePath + "\\System\\Profiles"))
                System.IO.Directory.CreateDirectory(tBasePath + "\\System\\Profiles");
			if(!System.IO.File.Exists(tBasePath + "\\User"))
                System.IO.Directory.CreateDirectory(tBasePath + "\\User");
            // Adds the trailing backslash the later joins rely on, so ...\TWC.NET Leo becomes
            // ...\TWC.NET Leo\.
            if(!tBasePath.Substring(tBasePath.Length - 1).Equals("\\"))
                tBasePath += "\\";
            _basePath = tBasePath;

            _authorPath  = _runPath + _authorR;
			_overlayPath = _runPath + _overlayR;
			_underlayPath = _runPath + _underlayR;
            _framePath = _runPath + _frameR;
			_profilePath = _basePath + _profileR;
			_globalFile = _basePath + _globalR;
			// On Win98 and WinMe with user u, the global file is System\Globalu.Config; elsewhere
			// it is System\Global.Config.
			switch(osVer)
			{
				case Share.OSVer.Win98:
				case Share.OSVer.WinMe:
					_globalFile   = _globalFile.Replace("@", tUserName);			
					break;
				default:
					_globalFile = _globalFile.Replace("@", "");
					break;
			}
		}

		/// <summary>プロファイル名から必要なパスを準備</summary>
		internal void PrepareProfilePath(string profileName)
		{
			_profileName = profileName;
			string tUserName = System.Environment.UserName;
			if(tUserName.Equals(""))
				tUserName = "$";

            // For profile Work on NT systems, the changer file is System\Profiles\Work.chg and the
            // temporary wallpaper is User\LEO_Work.BMP. On Win98 and WinMe with user u, they
            // become u_Work.chg and LEO_u_Work.BMP.
            _chgFile = _basePath + _chgR;
            _lstFile = _basePath + _lstR;
            _tmpWallpaperFile = _basePath + _tmpR;
            _samplePictureFile = _runPath + _sampleR;
            switch (Share.GetOSVer())
            {
                case Share.OSVer.Win98:
                case Share.OSVer.WinMe:
                    _chgFile = _chgFile.Replace("@", tUserName + "_" + profileName);
                    _lstFile = _lstFile.Replace("@", tUserName + "_" + profileName);
                    _tmpWallpaperFile =
                        _tmpWallpaperFile.Replace("@", tUserName + "_" + profileName);
                    break;
                default:
                    _chgFile = _chgFile.Replace("@", profileName);
                    _lstFile = _lstFile.Replace("@", profileName);
                    _tmpWallpaperFile = _tmpWallpaperFile.Replace("@", profileName);
                    // _globalFile has no '@' left after PrepareBasePath, so this leaves it
                    // unchanged.
                    _globalFile = _globalFile.Replace("@", "");
                    break;
            }
		}

        
		#endregion
	}
}
