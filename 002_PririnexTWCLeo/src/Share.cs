/*
 * Static helpers used across the program: splitting file paths into name and extension, parsing
 * numbers with inclusive range checks and fallbacks, and splitting delimited strings into tokens.
 * They also read the OS kind and a string from the current user's registry, and copy a DataTable.
 * The helpers build on each other: GetRgbFromRegText uses GetToken and IsValidNumeric, and the
 * ConvNumeric overloads all end in the one that catches parse errors.
 */
using System;
using System.Data;
using System.Runtime.InteropServices;

namespace Pririnex.TWCLeo
{
	/// <summary>
	/// 共有クラス
	/// </summary>
	public class Share
	{
		/// <summary>基本的にはVB6での翻訳資品</summary>
		public Share()
		{
		}

		#region OS 情報利用機能
		/// <summary>
		/// Sequential layout with a 128-character inline string matches the structure GetVersionEx
		/// fills. Its size field must hold the marshalled struct size before the call.
		/// </summary>
		[StructLayout(LayoutKind.Sequential, CharSet=System.Runtime.InteropServices.CharSet.Auto)]
		public struct OSVersionInfo 
		{
			public int OSVersionInfoSize;
			public int MajorVersion;
			public int MinorVersion;
			public int BuildNumber;
			public int PlatformId;
			[MarshalAs(UnmanagedType.ByValTStr,SizeConst=128)]
			public string versionString;
		}

		[ DllImport( "kernel32", EntryPoint = "GetVersionEx") ]   
		private static extern bool   GetVersionEx(  ref   OSVersionInfo   osvi ) ;     

		/// <summary>OSタイプ</summary>
		public enum OSVer
		{
			Win98,
			WinMe,
			WinNT,
			Win2000,
			WinXP
		}

		/// <summary>Registry Share</summary>
		[DllImport("advapi32", EntryPoint = "RegOpenKeyEx")]
		private extern static int RegOpenKeyEx(int hKey, string lpSubKey, int ulOptions, int samDesired, ref int phkResult);

		[DllImport("advapi32", EntryPoint = "RegQueryValueEx")]
		private static extern int RegQueryValueEx(int hKey, string lpValueName, int lpReserved, int lpType, ref byte[] lpData, int lpcbData);

		#endregion

		#region パス関連

		/// <summary>実行ファイルの位置を返す</summary>
		public static string GetExecPos()
		{
			return ""; 
		}

		/// <summary>拡張子取得</summary>
		public static string GetFileExtension(string path)
		{
			// A dot before the last backslash belongs to a folder, so C:\a.b\file gives null,
			// while C:\p\x.jpg gives JPG.
			int posDot = path.LastIndexOf(".");
			if(posDot == -1) return null;
			int posSep = path.LastIndexOf("\\");
			if(posSep > posDot) return null;
			return path.Substring(posDot + 1, path.Length - posDot - 1).ToUpper();
		}
		
		/// <summary>ファイル名(フルパスじゃない)取得</summary>
		public static string GetFilename(string path)
		{
			// "/" counts as a separator too, as it does on Windows and as Mono's file calls answer.
			int posSep = path.LastIndexOfAny(new char[] { '\\', '/' });
			// With no separator the path is already a bare name; C:\p\a.jpg gives a.jpg.
			if(posSep == -1) return path;
			return path.Substring(posSep + 1, path.Length - posSep - 1);
		}
		
		/// <summary>ファイル名(拡張子なし,パスもなし)取得</summary>
		public static string GetMainFilename(string path)
		{
			string str = GetFilename(path);
			// Only the last dot in the name is cut: a.b.jpg gives a.b, and .ini gives an empty
			// string.
			int pos = str.LastIndexOf(".");
			if(pos == -1) return str;
			return str.Substring(0, pos);
		}
		
		/// <summary>文字列の妖怪化防止</summary>
		internal static string ToStr(string text)
		{
			if(text == null) return "";
			return text;
		}

		#endregion

		#region 文字列操作

		/// <summary>整数チェック</summary>
		public static bool IsValidNumeric(string data, int min, int max)
		{
			try
			{
				// Bad format, overflow and null input all raise SystemException types, so each of
				// them yields false. Both bounds are inclusive, so 255 passes for 0 to 255 and 256
				// fails.
				int ti = int.Parse(data);
				if(ti < min || ti > max) return false; 
				return true;
			}
			catch(SystemException e)
			{
				e.ToString();
				return false;
			}
		}

		/// <summary>数値チェック</summary>
		public static bool IsValidNumeric(string data, decimal min, decimal max)
		{
			try
			{
				decimal td = Decimal.Parse(data);
				if(td < min || td > max) return false; 
				return true;
			}
			catch(SystemException e)
			{
				e.ToString();
				return false;
			}
		}

		/// <summary>数値変換,不正な値なら指定値で置き換え</summary>
		public static int ConvNumeric(string data, int iMin, int iMax, int iDefault)
		{
			// A value that parses but falls outside iMin to iMax is also replaced by iDefault,
			// which itself is not range-checked.
			int conv = ConvNumeric(data, iDefault);
			if(conv < iMin || conv > iMax) conv = iDefault;
			return conv;
		}

		/// <summary>数値変換</summary>
		public static int ConvNumeric(string data, int iDefault)
		{
			try
			{
				return int.Parse(data);
			}
			catch(SystemException e)
			{
				e.ToString();
				return iDefault;
			}
		}

		/// <summary>数値変換(失敗なら 0 が返る)</summary>
		public static int ConvNumeric(string data)
		{
			return ConvNumeric(data, 0);
		}
		
		/// <summary>bool -> 整数文字列 (VB6 Mimic)</summary>
		public static string BoolToNumeric(bool b)
		{
			if(b)
				return "1";
			else
				 return "0";
		}

		/// <summary>バッファデータ作成</summary>
		public static string PrepareBuffer(int len)
		{
			// Returns len characters, the last one NUL; len must be at least 1.
			return new string(' ', len - 1) + "\0";
		}
		
		/// <summary>バッファから正規化文字列取得</summary>
		public static string GetResultFromBuffer(string text)
		{
			// Every NUL, not only a trailing one, becomes a space before trimming.
			return text.Replace("\0", " ").Trim();
		}

		/// <summary>文字列のトークン処理</summary> 
		public static string GetToken(string text, int index, string delimiter)
		{
			// Tokens are zero-based, and a delimiter is appended so the last token ends like the
			// others. For a,b,c and index 1, the first comma at position 1 is skipped and start
			// becomes 1. The next comma, at 3, returns Substring(2, 1), which is b. An index past
			// the last token gives an empty string.
			string tmpText = text + delimiter;
			int dlen = delimiter.Length;
			int prevpos = 0;
			int count = 0;
			int start = -dlen;
			int tpos;
			while(true)
			{
				tpos = tmpText.IndexOf(delimiter, prevpos);
				if(tpos < 0) break;
				if(count >= index) return tmpText.Substring(start + dlen, tpos - start - dlen);
				count++;
				prevpos = tpos + dlen;
				start = tpos;
			}
			return "";
		}

		/// <summary>文字列のトークン処理(デフォルトデリミタ=",")</summary>
		public static string GetToken(string text, int index)
		{
			return GetToken(text, index, ",");
		}

		/// <summary>トークン数取得</summary>
		public static int GetTokenCount(string text, string delimiter)
		{
			// Empty tokens count too: an empty text gives 1 and a,,b gives 3.
			string tmpText = text + delimiter;
			int dlen = delimiter.Length;
			int tpos;
			int prevpos = 0;
			int count = 0;
			while(true)
			{
				tpos = tmpText.IndexOf(delimiter, prevpos);
				if(tpos < 0) break;
				prevpos = tpos + dlen;
				count++;
			}
			// Counts the delimiters in text plus the added one, one per token, so "a,b" gives 2.
			return count;
		}

		/// <summary>トークン数取得 (デフォルトデリミタ=",")</summary>
		public static int GetTokenCount(string text)
		{
			return GetTokenCount(text, ",");
		}

		/// <summary>文字列から RGB を取得</summary>
		public static bool GetRgbFromRegText(ref int r, ref int g, ref int b, string regText)
		{
			//r
			string token = GetToken(regText, 0, " ");
			// Expects three space-separated values such as 255 128 0. A double space yields an
			// empty token and fails, and r or g may already be set when a later token fails.
			if(IsValidNumeric(token, 0, 255)) r = int.Parse(token); else return false;
			token = GetToken(regText, 1, " ");
			if(IsValidNumeric(token, 0, 255)) g = int.Parse(token); else return false;
			//b
			token = GetToken(regText, 2, " ");
			if(IsValidNumeric(token, 0, 255)) b = int.Parse(token); else return false;
			return true;
		}

		#endregion

		#region システム系関数

		/// <summary>OSの種類を取得</summary>
		public static OSVer GetOSVer()
		{
            OperatingSystem os = System.Environment.OSVersion;

            switch (os.Platform)
            {
                case PlatformID.Win32NT:
                    switch (os.Version.Major)
                    {
                        case 4:
                            return OSVer.WinNT;
                        case 5:
                            // Major 5 is split on Minor: 0 gives Win2000, any other gives WinXP.
                            if (os.Version.Minor == 0) // Win2000
                                return OSVer.Win2000;
                            else
                                return OSVer.WinXP;

                    }
                    // Major 6 and up are later NT systems and count as WinXP.
                    if (os.Version.Major > 5)
                        return OSVer.WinXP;
                    break;
                case PlatformID.Win32Windows:
                    // Version 4.10 gives Win98; any other version on this platform, such as 4.90,
                    // gives WinMe.
                    if (os.Version.Major >= 4 && os.Version.Minor == 10)
                        return Share.OSVer.Win98;
                    else
                        return Share.OSVer.WinMe;
            }

            // Other platforms, and NT versions below 4, fall through to WinMe.
            return Share.OSVer.WinMe; // Unknown - ?
		}

		/// <summary>レジストリから値取得</summary>
		internal static string GetFromReg(string subKey, string key)
		{
			// The key is opened read-only under CurrentUser. A missing key gives an empty string,
			// a missing value gives null, and a non-string value fails the cast.
			Microsoft.Win32.RegistryKey reg 
				= Microsoft.Win32.Registry.CurrentUser.OpenSubKey(subKey);
			if(reg == null) return "";
			string str = (string)reg.GetValue(key);
			reg.Close();
			return str;
		}

		#endregion

		#region DataTable Helper

		/// <summary>DataTable のコピーを作る</summary>
		public static DataTable CopyDataTable(DataTable dt)
		{
			// Columns are copied by name, type and expression only, without constraints or keys;
			// ImportRow copies each row with its row state.
			DataTable dtn = new DataTable(dt.TableName);
			foreach(DataColumn dc in dt.Columns)
			{
				DataColumn nc = new DataColumn(dc.ColumnName, dc.DataType, dc.Expression);
				dtn.Columns.Add(nc);
			}
			foreach(DataRow dr in dt.Rows)
			{
				dtn.ImportRow(dr);
			}
			return dtn;
		}
		#endregion
	}
}
