/*
 * Parses a theme's one-line metafile of KEY=value tokens into a wallpaper size code, a space type
 * and four margins, then checks that the margins fit. The fields are private and have only
 * getters, so LoadMetafile is the only place that sets them. Clear resets them all to -1 or 0. An
 * unreadable or invalid file is not reported by an exception; the returned object simply carries
 * the cleared values.
 */
using System;
using System.IO;

namespace Pririnex.TWCLeo
{
    /// <summary>
    /// テーマのサイズ情報を付加情報を構造体として保持する
    /// （メモリ上に存在させる、このファイルは作成後は変更しないので保存は不要）
    /// 　
    /// 　※ファイルは本体のメモリ空間に作成しているだけでＯＳと連動していない
    /// </summary>
    [Serializable]
    public class MetafileData : ClonableObjectBase
    {
        //プロパティ付き変数======================
        private int _wallpaperSize = -1;                //壁紙サイズ ※初期値は-1でクリア
        /// <summary>
        /// 壁紙サイズプロパティ
        /// </summary>
        public int WallpaperSize
        {
            get { return _wallpaperSize; }
        }
        private int _spaceType = -1;                    //空き値の設定方法 ※初期値は-1でクリア
        /// <summary>
        /// 空き値設定方法プロパティ
        /// </summary>
        public int SpaceType
        {
            get { return _spaceType; }
        }
        private int _leftSpace = 0;                     //左側の空き値
        /// <summary>
        /// 左側の空き値プロパティ
        /// </summary>
        public int LeftSpace
        {
            get { return _leftSpace; }
        }
        private int _rightSpace = 0;                    //右側の空き値
        /// <summary>
        /// 右側の空き値プロパティ
        /// </summary>
        public int RightSpace
        {
            get { return _rightSpace; }
        }
        private int _topSpace = 0;                      //上側の空き値
        /// <summary>
        /// 上側の空き値プロパティ
        /// </summary>
        public int TopSpace
        {
            get { return _topSpace; }
        }
        private int _bottomSpace = 0;                   //下側の空き値
        /// <summary>
        /// 下側の空き値プロパティ
        /// </summary>
        public int BottomSpace
        {
            get { return _bottomSpace; }
        }
        /// <summary>
        /// This field has no getter; it only gates the range check at the end of LoadMetafile.
        /// </summary>
        private bool _isError = false;                  //メタファイルの不正が有ったか否か

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public MetafileData()
        {
            Clear(false);
        }
        /// <summary>
        /// クリア
        /// (空き値は不正があってもなくても０にしておく)
        /// </summary>
        /// <param name="isError">不正があったか否か</param>
        private void Clear(bool isError)
        {
            _wallpaperSize = -1;
            _spaceType = -1;
            _leftSpace = 0;
            _rightSpace = 0;
            _topSpace = 0;
            _bottomSpace = 0;
            _isError = isError;
        }

        /// <summary>
        /// 指定パスからメタファイルを読み込む（空白は作成させない、パスが不正の場合はエラー扱い）
        /// </summary>
        public static MetafileData LoadMetafile(string path)
        {
            StreamReader rd = null;
            MetafileData work = new MetafileData();
            try {
                rd = File.OpenText(path);
                // Only the first line is read, and any later lines are ignored.
                string line = rd.ReadLine();
                int tokenCount = Share.GetTokenCount(line);
                for (int idx = 0; idx < tokenCount; ++idx) {
            	    string data = Share.GetToken(line, idx);
                    string left = Share.GetToken(data, 0, "=").ToUpper();
            	    string right = Share.GetToken(data, 1, "=").ToUpper();
                
                    switch (left) {
                    case "WALLPAPERSIZE":
                        work._wallpaperSize = Share.ConvNumeric(right, 2, 9, -1);
                        break;
                    case "SPACETYPE":
                        work._spaceType = Share.ConvNumeric(right, 0, 1, -1);
                        break;
                    case "LEFTSPACE":
                        // For a bad margin, int.Parse throws FormatException or OverflowException.
                        // Both derive from SystemException, so the catch below clears everything
                        // and marks the file invalid.
                        work._leftSpace = int.Parse(right);
                        break;
                    case "RIGHTSPACE":
                        work._rightSpace = int.Parse(right);
                        break;
                    case "TOPSPACE":
                        work._topSpace = int.Parse(right);
                        break;
                    case "BOTTOMSPACE":
                        work._bottomSpace = int.Parse(right);
                        break;
                    }
                }
            }
            catch (SystemException ie) {
                // An unreadable file or a space value that is not a number marks it invalid.
                ie.ToString();
                work.Clear(true);
            }
            finally {
                if (rd != null) rd.Close();
            }
            // The margin check runs only for a file read without error whose size code is not -1.
            // A space type other than 0 or 1 skips the check and keeps the margins.
            if (!work._isError && work._wallpaperSize != -1) {
                switch(work._spaceType) {
                case 0:
                    // Type 0 compares each pair of margins against 100: left 60 plus right 40
                    // reaches 100 and clears the data, while 60 plus 39 passes.
                    if ((work.LeftSpace + work.RightSpace >= 100) ||
                        ((work.TopSpace + work.BottomSpace) >= 100)) {
                        // Clear(true) discards the parsed size code and space type as well, not
                        // just the margins.
                        work.Clear(true);
                    }
                    break;
                case 1:
                    int width, height;
                    width   = 0;
                    height  = 0;
                    // Type 1 measures each pair against the width and height that
                    // TWCLeoCore.GetWallpaperSize fills in for the size code; with a width of
                    // 1024, left 500 plus right 524 reaches it and is rejected.
                    TWCLeoCore.GetWallpaperSize(ref width, ref height, work._wallpaperSize);
                    if ((work.LeftSpace + work.RightSpace >= width) ||
                        ((work.TopSpace + work.BottomSpace) >= height)) {
                        work.Clear(true);
                    }
                    break;
                }
            }
            // A failed load returns WallpaperSize and SpaceType of -1 and zero margins, the same
            // values a file lacking those keys produces.
            return work;
        }
    }
}
