/*
 * Holds one profile as a DataSet with two typed tables, Basic and Property, which the constructor
 * creates and the two getters return by name. Each table overrides GetRowType and
 * NewRowFromBuilder, so every row it creates is a BasicRow or a PropertyRow and the casts in
 * NewBasicRow, NewPropertyRow and the Property indexer hold. Each row exposes one typed property
 * per column, which casts the stored value straight to string, int or bool. No column gets a
 * DefaultValue, so a property read before its column is assigned meets DBNull and throws
 * InvalidCastException.
 */
using System;
using System.Data;

namespace Pririnex.TWCLeo.Data
{
	/// <summary>
	/// プロファイル保管庫 (型付き DataSet)
	/// Table 0 "Basic": row 0 holds the profile's basic settings.
	/// Table 1 "Property": row 0 holds the root's "b" property, then one row per folder "f" or file "i".
	/// </summary>
	public class Prof : DataSet
	{
		/// <summary>
		/// Adds Basic first and Property second, so Tables[0] and Tables[1] are these two; the
		/// getters below find them only under these exact names.
		/// </summary>
		public Prof()
		{
			DataSetName = "Prof";
			Tables.Add(new BasicDataTable());
			Tables.Add(new PropertyDataTable());
		}

		public BasicDataTable Basic
		{
			// Tables["Basic"] returns null when no table has that name; the cast is valid because
			// the constructor put a BasicDataTable there.
			get { return (BasicDataTable)Tables["Basic"]; }
		}

		public PropertyDataTable Property
		{
			get { return (PropertyDataTable)Tables["Property"]; }
		}

		/// <summary>列の追加</summary>
		private static void AddColumns(DataTable dt, Type type, params string[] names)
		{
			// Every name becomes a column of the single given type; a name already in the table
			// makes Columns.Add throw DuplicateNameException.
			foreach(string name in names)
				dt.Columns.Add(name, type);
		}

		public class BasicDataTable : DataTable
		{
			public BasicDataTable() : base("Basic")
			{
				// Columns are grouped by type, so their order in the table is the strings, then
				// the ints, then the bools, not the order of the properties in BasicRow.
				AddColumns(this, typeof(string), "ProfileName", "RootPath", "ShuffleList", "IntervalMode");
				AddColumns(this, typeof(int), "MaxWallpapers", "CountDownInterval", "ElapsedTimeInterval", "ListCount");
				AddColumns(this, typeof(bool), "SearchSubFolder", "zPropertyEditor_AutoRefresh",
					"zPropertyExplorer_Preview", "zPropertyExplorer_PreviewEx");
			}

			/// <summary>
			/// The returned row is detached and all its columns are DBNull until set; it joins the
			/// table only through AddBasicRow.
			/// </summary>
			public BasicRow NewBasicRow()
			{
				return (BasicRow)NewRow();
			}

			public void AddBasicRow(BasicRow row)
			{
				Rows.Add(row);
			}

			protected override Type GetRowType()
			{
				return typeof(BasicRow);
			}

			/// <summary>
			/// DataTable builds every row it creates through this method; without the override,
			/// NewRow would return a plain DataRow and the casts to BasicRow would fail.
			/// </summary>
			protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
			{
				return new BasicRow(builder);
			}
		}

		public class BasicRow : DataRow
		{
			/// <summary>
			/// The constructor is internal, so outside this assembly only the table can make a
			/// BasicRow.
			/// </summary>
			internal BasicRow(DataRowBuilder builder) : base(builder) {}

			/// <summary>
			/// Each getter casts the column value directly, so an unset column (DBNull) throws
			/// InvalidCastException, even for the string properties.
			/// </summary>
			public string ProfileName { get { return (string)this["ProfileName"]; } set { this["ProfileName"] = value; } }
			public string RootPath { get { return (string)this["RootPath"]; } set { this["RootPath"] = value; } }
			public bool SearchSubFolder { get { return (bool)this["SearchSubFolder"]; } set { this["SearchSubFolder"] = value; } }
			public string ShuffleList { get { return (string)this["ShuffleList"]; } set { this["ShuffleList"] = value; } }
			public int MaxWallpapers { get { return (int)this["MaxWallpapers"]; } set { this["MaxWallpapers"] = value; } }
			public string IntervalMode { get { return (string)this["IntervalMode"]; } set { this["IntervalMode"] = value; } }
			public int CountDownInterval { get { return (int)this["CountDownInterval"]; } set { this["CountDownInterval"] = value; } }
			public int ElapsedTimeInterval { get { return (int)this["ElapsedTimeInterval"]; } set { this["ElapsedTimeInterval"] = value; } }
			public int ListCount { get { return (int)this["ListCount"]; } set { this["ListCount"] = value; } }
			public bool zPropertyEditor_AutoRefresh { get { return (bool)this["zPropertyEditor_AutoRefresh"]; } set { this["zPropertyEditor_AutoRefresh"] = value; } }
			public bool zPropertyExplorer_Preview { get { return (bool)this["zPropertyExplorer_Preview"]; } set { this["zPropertyExplorer_Preview"] = value; } }
			public bool zPropertyExplorer_PreviewEx { get { return (bool)this["zPropertyExplorer_PreviewEx"]; } set { this["zPropertyExplorer_PreviewEx"] = value; } }
		}

		public class PropertyDataTable : DataTable
		{
			public PropertyDataTable() : base("Property")
			{
				// As in Basic, the columns are grouped by type: seven strings, ten ints, then
				// eight bools.
				AddColumns(this, typeof(string), "PropertyType", "Path", "Filename", "AlignMode",
					"FrameMode", "FrameName", "SpaceType");
				AddColumns(this, typeof(int), "WallpaperSize", "CutPos", "Blightness", "FilterCustomR",
					"FilterCustomG", "FilterCustomB", "LeftSpace", "RightSpace", "TopSpace", "BottomSpace");
				AddColumns(this, typeof(bool), "WallpaperSizeLock", "GetDesktopColor", "FilterNone",
					"FilterMono", "FilterSepia", "FilterCustomSepia", "FilterApplyAll", "SpaceLock");
			}

			/// <summary>
			/// Looks rows up by position in Rows, not by key; an index outside 0 to Count-1 throws
			/// IndexOutOfRangeException.
			/// </summary>
			public PropertyRow this[int index]
			{
				get { return (PropertyRow)Rows[index]; }
			}

			/// <summary>
			/// The cast holds because NewRowFromBuilder below returns a PropertyRow; the row stays
			/// detached until AddPropertyRow.
			/// </summary>
			public PropertyRow NewPropertyRow()
			{
				return (PropertyRow)NewRow();
			}

			public void AddPropertyRow(PropertyRow row)
			{
				Rows.Add(row);
			}

			protected override Type GetRowType()
			{
				return typeof(PropertyRow);
			}

			protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
			{
				// Same role as in BasicDataTable: this makes NewRow, and every other row the table
				// creates, a PropertyRow.
				return new PropertyRow(builder);
			}
		}

		public class PropertyRow : DataRow
		{
			internal PropertyRow(DataRowBuilder builder) : base(builder) {}

			/// <summary>
			/// Each property reads and writes the column whose name is the same string, so renaming
			/// a column means changing both strings of its property, including spellings such as
			/// Blightness.
			/// </summary>
			public string PropertyType { get { return (string)this["PropertyType"]; } set { this["PropertyType"] = value; } }
			public string Path { get { return (string)this["Path"]; } set { this["Path"] = value; } }
			public string Filename { get { return (string)this["Filename"]; } set { this["Filename"] = value; } }
			public int WallpaperSize { get { return (int)this["WallpaperSize"]; } set { this["WallpaperSize"] = value; } }
			public bool WallpaperSizeLock { get { return (bool)this["WallpaperSizeLock"]; } set { this["WallpaperSizeLock"] = value; } }
			public string AlignMode { get { return (string)this["AlignMode"]; } set { this["AlignMode"] = value; } }
			public int CutPos { get { return (int)this["CutPos"]; } set { this["CutPos"] = value; } }
			public bool GetDesktopColor { get { return (bool)this["GetDesktopColor"]; } set { this["GetDesktopColor"] = value; } }
			public string FrameMode { get { return (string)this["FrameMode"]; } set { this["FrameMode"] = value; } }
			public string FrameName { get { return (string)this["FrameName"]; } set { this["FrameName"] = value; } }
			public int Blightness { get { return (int)this["Blightness"]; } set { this["Blightness"] = value; } }
			public bool FilterNone { get { return (bool)this["FilterNone"]; } set { this["FilterNone"] = value; } }
			public bool FilterMono { get { return (bool)this["FilterMono"]; } set { this["FilterMono"] = value; } }
			public bool FilterSepia { get { return (bool)this["FilterSepia"]; } set { this["FilterSepia"] = value; } }
			public bool FilterCustomSepia { get { return (bool)this["FilterCustomSepia"]; } set { this["FilterCustomSepia"] = value; } }
			public int FilterCustomR { get { return (int)this["FilterCustomR"]; } set { this["FilterCustomR"] = value; } }
			public int FilterCustomG { get { return (int)this["FilterCustomG"]; } set { this["FilterCustomG"] = value; } }
			public int FilterCustomB { get { return (int)this["FilterCustomB"]; } set { this["FilterCustomB"] = value; } }
			public bool FilterApplyAll { get { return (bool)this["FilterApplyAll"]; } set { this["FilterApplyAll"] = value; } }
			public string SpaceType { get { return (string)this["SpaceType"]; } set { this["SpaceType"] = value; } }
			public bool SpaceLock { get { return (bool)this["SpaceLock"]; } set { this["SpaceLock"] = value; } }
			public int LeftSpace { get { return (int)this["LeftSpace"]; } set { this["LeftSpace"] = value; } }
			public int RightSpace { get { return (int)this["RightSpace"]; } set { this["RightSpace"] = value; } }
			public int TopSpace { get { return (int)this["TopSpace"]; } set { this["TopSpace"] = value; } }
			public int BottomSpace { get { return (int)this["BottomSpace"]; } set { this["BottomSpace"] = value; } }
		}
	}
}
