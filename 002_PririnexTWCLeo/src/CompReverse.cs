using System;
using System.Data;
using System.Collections;

namespace Pririnex.TWCLeo
{
	/// <summary>
	/// ProfileData の PropertyRow のフィルェ名逆順ソートのための IComparer
	/// </summary>
	internal class CompReverse : IComparer
	{
		public CompReverse()
		{
		}
		/// <summary>メソッド依存に注意して逆順比較を行う IComparer の実装</summary>
		/// <remarks>
		/// ProfileData のプロパティの DataRow の AcceptChange ごとの Sort は
		/// 値の変動が大きく、Viewの値を参照し続けるメソッドには向いていす、あくまで .pref へ情報
		/// を保存させるときの通過点としてのみ Sort すべき。
		/// </remarks>
		public int Compare(object x, object y)
		{
			string px = x.ToString();
			string py = y.ToString();
			if(px.Equals(py)) return 0;
			// Flips the ordinal of the string compare to sort from high to low.
			return -px.CompareTo(py);
		}

	}
}
