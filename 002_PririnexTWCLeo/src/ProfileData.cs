/*
 * Keeps one profile as a typed Data.Prof dataset. Row 0 of Tables[0] holds the basic settings, and
 * Tables[1] holds property rows, where row 0 is the root row typed 'b' and the others are typed
 * 'f' for folders or 'i' for files. A second dataset keeps a single editor row: callers load it
 * with PrepareEditorRow or ResetEditorRow, change it, then copy it into the profile with
 * AddPropertyFromEditorRow or the AfterEdit methods. SortProperty rebuilds the property table with
 * the 'b' row first, and SaveMe and LoadMe write and read the dataset as XML with its schema.
 */
using System;
using System.Data;
using System.Xml;

namespace Pririnex.TWCLeo
{
	/// <summary>
	/// プロファイル管理、WALパラメータ用格納場所
	/// </summary>
	[Serializable()] 
	public class ProfileData
	{
		private Data.Prof _prof;
        private Data.Prof _edit;

		// Default constructor add on 070417
		internal ProfileData(){}

		/// <summary>
		/// 初期化、プロファイル名担当
		/// (好ましくないが) basic/property table はプロファイル名以外全て初期値を返す
		/// property table の最初の行はエディタ用として使われているので, 削除しない！
		/// 該当がなければ, 位置情報が入っているため, 初期値(空白)を返す
		/// </summary>
        internal ProfileData(string profileName, string rootPath)
        {
            // The basic row is added first because the property row takes its path from Basic,
            // which reads row 0 of Tables[0]. The root row is created typed 'f' and then switched
            // to 'b' through BasicProperty.
            _prof = new Data.Prof();
            AddBasicRowInit(_prof.Basic, profileName, rootPath);
            AddPropertyRowInit(_prof.Property, Basic.RootPath, ""); //empty = abnormal

            // The editor dataset starts with one row, so EditorRow, which reads row 0, works at
            // once.
            _edit = new Data.Prof(); //save editor's
            AddPropertyRowInit(_edit.Property, Basic.RootPath, "");
            BasicProperty.PropertyType = "b";
        }

		/// <summary>財産保管庫取得処理</summary>
		internal void SetProf(Data.Prof pf)
		{
			// Row 0 of the loaded property table is forced to 'b', and a fresh editor row is built
			// from the loaded root path.
			this._prof = pf;
            _edit = new Data.Prof(); //save editor's
            AddPropertyRowInit(_edit.Property, Basic.RootPath, "");
            BasicProperty.PropertyType = "b";
		}

		/// <summary>プロパティ編集担当行取得(一時データ保管庫から)</summary>
		public Data.Prof.PropertyRow EditorRow()
		{
			return (Data.Prof.PropertyRow)_edit.Property.Rows[0];
		}
		
		/// <summary>プロパティ型設定</summary>
		private void SetPropertyType(Data.Prof.PropertyRow pr, Types.PropertyType pt)
		{
			switch(pt)
			{
				case Types.PropertyType.Basic:
					pr.PropertyType = "b"; //明らかに逸脱してるが, 不明の方向けに...
					break;
				case Types.PropertyType.Folder:
					pr.PropertyType = "f";
					break;
				case Types.PropertyType.File:
					pr.PropertyType = "i";
					break;
			}
			pr.AcceptChanges();
		}
		
		/// <summary>プロパティ編集担当行再設定</summary>
		public void ResetEditorRow(string path, string filename, Types.PropertyType pt)
		{
			// Until the AcceptChanges below, the deleted row can still sit at index 0. Once it is
			// gone, the new row, added at the end, becomes the row 0 that EditorRow reads.
			_edit.Property.Rows[0].Delete();
			Data.Prof.PropertyRow pr = AddPropertyRowInit(_edit.Property, path, filename);
			SetPropertyType(pr, pt);
			_edit.Property.AcceptChanges();
		}
		
		/// <summary>プロパティ編集用データベース準備</summary>
		public Data.Prof.PropertyRow PrepareEditorRow(
			Data.Prof.PropertyRow pr, Types.PropertyType pt)
		{
			_edit.Property.Rows.Clear(); //静的に実行できないらしい
			// ImportRow copies pr, so the row handed back is the copy, and edits to it leave the
			// profile untouched until they are copied back.
			_edit.Property.ImportRow(pr);
			SetPropertyType(_edit.Property[0], pt);
			_edit.Property.AcceptChanges();
			return EditorRow();
		}
		
		/// <summary>プロパティ編集</summary>
		public void AddPropertyFromEditorRow()
		{
			//行のクリアは ImportRow で適切に同一行を探して更新する
			_prof.Property.ImportRow(EditorRow());
			_prof.Property.AcceptChanges();
		}
		
		/// <summary>basic property のみ取替え(独自仕様)</summary>
		public void SetBasicPropertyAfterEdit()
		{
			// Row 0 is only marked deleted here, and SortProperty drops it because Select returns
			// current rows only. The imported editor row reaches index 0 only if its type sorts
			// first, as 'b' does.
			BasicProperty.Delete(); //全体の一行目
			_prof.Property.ImportRow(EditorRow());
			SortProperty();
			//このケースのみ保存時エディタデータを流用するスジ合いはないため AcceptChanges しない
		}
		
		/// <summary>フォルダ/ファイルサポート</summary>
		public void SetPropertiesAfterEdit(string targetPath, string[] files, Types.PropertyType pt) 
		{
			//つじつまあわせ
			DataRow[] dr = null;
			// Only Folder and File choose rows. Existing rows of that type and path whose Filename
			// is in files are deleted first, so applying the same files again replaces them rather
			// than duplicating them.
			switch(pt)
			{
				case Types.PropertyType.Folder:
					dr = _prof.Property.Select("PropertyType='f' AND Path='" + EscapeFilterValue(targetPath) + "'");
					break;
				case Types.PropertyType.File:
					dr = _prof.Property.Select("PropertyType='i' AND Path='" + EscapeFilterValue(targetPath) + "'");
					break;
			}
			
			if(dr.Length > 0) //置いてあれば消す
			{
				for(int i = dr.Length - 1; i >= 0; i--)
				{
					Data.Prof.PropertyRow pr = (Data.Prof.PropertyRow)dr[i];
					foreach(string file in files)
					{
						if(file.Equals(pr.Filename))
						{
							pr.Delete();
							break;
						}
					}
				}
				_prof.Property.AcceptChanges();
			}

			// The editor row serves as a template: for files a.jpg and b.jpg under one path, two
			// rows are imported that share its settings and differ only in Filename.
			foreach(string file in files)
			{
				EditorRow().Path = targetPath;
				EditorRow().Filename = file;
				SetPropertyType(EditorRow(), pt);
				_prof.Property.ImportRow(EditorRow());
			}
			_prof.Property.AcceptChanges();
			SortProperty();
		}
		
		/// <summary>フォルダ/ファイルサポート</summary>
		public void DeleteProperties(string targetPath, string[] files, Types.PropertyType pt) 
		{
			//つじつまあわせ
			DataRow[] dr = null;
			// Rows are chosen as in SetPropertiesAfterEdit, but nothing is added afterwards.
			switch(pt)
			{
				case Types.PropertyType.Folder:
					dr = _prof.Property.Select("PropertyType='f' AND Path='" + EscapeFilterValue(targetPath) + "'");
					break;
				case Types.PropertyType.File:
					dr = _prof.Property.Select("PropertyType='i' AND Path='" + EscapeFilterValue(targetPath) + "'");
					break;
			}
			
			if(dr.Length > 0) //置いてあれば消す
			{
				for(int i = dr.Length - 1; i >= 0; i--)
				{
					Data.Prof.PropertyRow pr = (Data.Prof.PropertyRow)dr[i];
					foreach(string file in files)
					{
						if(file.Equals(pr.Filename))
						{
							pr.Delete();
							break;
						}
					}
				}
				_prof.Property.AcceptChanges();
			}
			
			SortProperty();
		}

		/// <summary>Select 条件式に埋め込む文字列値のエスケープ</summary>
		private static string EscapeFilterValue(string value)
		{
			// Quotes are doubled for the quoted filter literal, so it's becomes it''s; null gives
			// an empty literal.
			if(value == null) return "";
			return value.Replace("'", "''");
		}
		
		/// <summary>プロパティ個別アクセス</summary>
		public Data.Prof.PropertyRow PropertyRow(int index)
		{
			return (Data.Prof.PropertyRow)_prof.Tables[1].Rows[index];
		}
		
		/// <summary>プロパティ個別生成</summary>
        public Data.Prof.PropertyRow NewPropertyRow()
        {
            // The new row is detached; it joins the table only when the caller adds it.
            return ((Data.Prof.PropertyDataTable)_prof.Tables[1]).NewPropertyRow();
        }

        /// <summary>初期行作成 for basic</summary>
        private void AddBasicRowInit(Data.Prof.BasicDataTable bdt, 
									string profileName, string rootPath)
		{
			Data.Prof.BasicRow br = bdt.NewBasicRow();
			br.ProfileName = profileName;
			br.RootPath = rootPath;
			br.SearchSubFolder = true;
			br.ShuffleList = "2";
			br.MaxWallpapers = TWCLeoCore.SpecMaxWallpapers;
			br.IntervalMode = "0"; //共通の時計
			br.CountDownInterval = 2;
			br.ElapsedTimeInterval = 18;
			br.ListCount = 0;
			br.zPropertyEditor_AutoRefresh = true;
			br.zPropertyExplorer_Preview = true;
			br.zPropertyExplorer_PreviewEx = false;
			bdt.TableName = "Basic"; //fix for anti loading from XML
			bdt.AddBasicRow(br);
		}

        /// <summary> 初期行作成 for property </summary>
        private Data.Prof.PropertyRow AddPropertyRowInit(Data.Prof.PropertyDataTable pdt, 
                            string path, string filename)
        {
            Data.Prof.PropertyRow pr = pdt.NewPropertyRow();
            pr.PropertyType = "f";
            pr.Path = path ;
            pr.Filename = filename;
            pr.WallpaperSize = 1;
            pr.WallpaperSizeLock = false;
            pr.AlignMode = "2";
            pr.CutPos = 0;
            pr.GetDesktopColor = false;
            pr.FrameMode = "0";
            pr.FrameName = "";
            pr.Blightness = 10;
            pr.FilterNone = true;
            pr.FilterMono = false;
            pr.FilterSepia = false;
            pr.FilterCustomSepia = false;
            pr.FilterCustomR = 0;
            pr.FilterCustomG = 0;
            pr.FilterCustomB = 0;
            pr.FilterApplyAll = false;
            pr.SpaceType = "0";
            pr.SpaceLock = false;
            pr.LeftSpace = 0;
            pr.RightSpace = 0;
            pr.TopSpace = 0;
            pr.BottomSpace = 0;
			pdt.TableName = "Property"; //fix for anti loading from XML
			pdt.AddPropertyRow(pr);
			return pr;
		}

		/// <summary>basic property 取替時のベースパス調整</summary>
		/// <remarks>
		/// ProfileData のプロパティを編集した後はこの処理を必ず呼ぶこと
		/// </remarks>
		public void CleanUpProperties(string newPath)
		{
			//根っこ以外はいったん削除(実際とは矛盾してる可能性もあるが...)
			DataRow[] dr = _prof.Property.Select("PropertyType<>'b'");
			// Every row not typed 'b' is removed, so only the root row remains, which then gets
			// newPath.
			foreach(DataRow d in dr)
			{
				d.Delete();
			}
			_prof.Property.AcceptChanges();
			
			BasicProperty.Path = newPath;
			BasicProperty.AcceptChanges();
		}

		/// <summary>property を path(asc), type(desc), name(asc) で整列</summary>
		public void SortProperty()
		{
			//塩漬け ~ すでに DataTable を継承して実装済みだが, Property の分類なので ~
			//030701 特に4つめの sortorder 文字列が気に食わないがプロンプトからのテストはパス
			DataTable dt = Share.CopyDataTable(_prof.Property); //コピーする
			// Rows are ordered by PropertyType, then Path, then Filename. Because 'b' sorts before
			// 'f' and 'i', the root row stays at index 0 for BasicProperty. Select returns current
			// rows only, so rows marked Deleted but not yet accepted are dropped here.
			DataRow[] dr = dt.Select("", "PropertyType, Path, Filename"); //整列
			_prof.Property.Clear();
			foreach(DataRow d in dr)
			{
				_prof.Property.ImportRow(d);
			}
			_prof.Property.AcceptChanges();
		}

		/// <summary>root base property 行取得(保存庫から)</summary>
		public Data.Prof.BasicRow Basic
		{
			get { return (Data.Prof.BasicRow)_prof.Tables[0].Rows[0]; }
		}

		/// <summary>root base property 行取得(保存庫から)</summary>
		public Data.Prof.PropertyRow BasicProperty
		{
			get {
				return (Data.Prof.PropertyRow)_prof.Tables[1].Rows[0]; }
		}
		
		/// <summary>property row 取得</summary>
		public Data.Prof.PropertyDataTable Properties
		{
			get { return (Data.Prof.PropertyDataTable)_prof.Tables[1]; }
		}
		
		#region IO
		internal void SaveMe()
		{
			Utility.Env env = new Pririnex.TWCLeo.Utility.Env();
			string profilePath = env.ProfilePath;
			if(!System.IO.Directory.Exists(profilePath))
				System.IO.Directory.CreateDirectory(profilePath);

            // The schema is written with the data so LoadMe can read it back with ReadSchema. The
            // file name is the profile name plus .PROF under ProfilePath.
            _prof.WriteXml(profilePath + Basic.ProfileName + ".PROF", XmlWriteMode.WriteSchema);
		}

		/// <summary>財産保管庫読込(Refresh)</summary>
		internal static ProfileData LoadMe(string profileName) 
		{
			Utility.Env env = new Pririnex.TWCLeo.Utility.Env();
			string profilePath = env.ProfilePath;
			ProfileData proDat = new ProfileData();
			Data.Prof pref = new Data.Prof();
			try
			{
				XmlReaderSettings settings = new XmlReaderSettings();
				// DTDs are refused and no resolver is set, so the reader fetches no external
				// content.
				settings.DtdProcessing = DtdProcessing.Prohibit;
				settings.XmlResolver = null;
				using(XmlReader reader = XmlReader.Create(profilePath + profileName + ".PROF", settings))
				{
					pref.ReadXml(reader, XmlReadMode.ReadSchema);
				}
				proDat.SetProf(pref);
			}
			catch(Exception e)
			{
				e.ToString(); //プロファイルデータが存在しなかった場合
				// Any failure, such as a missing file or unreadable XML, gives null.
				proDat = null;
			}
			return proDat;
		}
		#endregion

	}
}
