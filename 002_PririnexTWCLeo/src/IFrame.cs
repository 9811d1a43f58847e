/*
 * Base for the frame kinds: each kind supplies a LayType suffix. The shared methods join
 * Env.FramePath, a frame folder name and that suffix to list frame folders and their files.
 * GetFrameInfo fills the Metafile and Bitmap fields for one frame file, and GetAuthorData reads a
 * folder's Author.txt.
 */
using System;
using System.IO;
using System.Collections;
using System.Drawing;
using Pririnex.TWCLeo.Utility;

namespace Pririnex.TWCLeo
{
	/// <summary>
	/// フレームのインターフェィス
	/// </summary>
	internal abstract class IFrame
	{
		#region インターフェィスの定義
		public abstract string LayType{get;}

		public string[] GetFolders()
		{
			ArrayList al = new ArrayList();
			string[] sta = Directory.GetDirectories(_env.FramePath);
			foreach(string s in sta)
			{
				// A folder counts only if it has the subfolder named by LayType; for the normal
				// kind the suffix is empty, so every folder passes.
				if(Directory.Exists(s + this.LayType)) al.Add(s);
			}
			// No matching folder gives null, not an empty array.
			if(al.Count == 0) return null;
            string[] ret = (string[])al.ToArray(typeof(string));
            System.Array.Sort(ret);
            return ret;
		}

		public string[] GetFiles(string path)
		{
			if(!Directory.Exists(_env.FramePath + path + this.LayType)) return null;
			return TWCLeoCore.GetTargetFiles(_env.FramePath + path + this.LayType, 
				false);
		}
		public void GetFrameInfo(string path)
		{
			if(path == null || path.Equals(""))
			{
				_meta = null;
				_bmp = null;
				return;
			}
			_meta = MetafileData.LoadMetafile(_env.FramePath + path + ".META");
			try
			{
				_bmp = new Bitmap(Path.GetFullPath(_env.FramePath + path));
			}
			catch(Exception ex)
			{
				ex.ToString();
				_bmp = null;
			}
		}
		#endregion

		protected Env _env;
		public MetafileData Metafile{get{return _meta;}}
		public Bitmap Bitmap{get{return _bmp;}}
		protected MetafileData _meta;
		protected Bitmap _bmp;
		
		/// <summary>フレームフォルダの作者ファイル相当を取得する</summary>
		public AuthorData GetAuthorData(string path)
		{
			if(path == null || path.Equals("")) return null;
			try
			{
				return AuthorData.LoadAuthor(_env.FramePath + path + "\\Author.txt");
			}
			catch(Exception er)
			{
				er.ToString();
				return null;
			}
		}
	}
}
