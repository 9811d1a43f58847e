/*
 * Changes the Windows desktop wallpaper to an image taken from a list file, and renders previews
 * with the same drawing code. RunWallpaperMode loads or creates the changer state through
 * TWCLeoCore and checks the interval on automatic runs. It then reads the list with MountList,
 * resolves display properties for the chosen path, decodes the image and renders it with DrawSub.
 * It applies the result with SystemParametersInfo and records the image name and time. DrawSub
 * picks a filter, computes margins, lays a frame under or over the photo, crops or fits it and
 * applies brightness. CreateWallpaper runs DrawSub at a caller-given size using the PropertyRow
 * from the constructor, and failures are reported through LastError rather than thrown.
 */
using System;
using System.Collections;
using System.IO;
using System.Drawing;
using System.Drawing.Imaging;
using System.Drawing.Drawing2D;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using Microsoft.Win32;
using System.Diagnostics;

using Pririnex.TWCLeo.Data;
using static Pririnex.TWCLeo.Data.Prof;


namespace Pririnex.TWCLeo
{
	/// <summary>
	/// TWCLeoへ向けて実行処理を提供します。
	/// </summary>
	public class TWCLeoExec : IDisposable
	{
		/// <summary>
		/// Win32 action code and flag bits for SystemParametersInfo: action 20 sets the desktop
		/// wallpaper from a file path, flag 1 writes the setting to the user profile and flag 2
		/// broadcasts the change to running windows.
		/// </summary>
		private const int SPI_SETDESKWALLPAPER = 20;
		private const int SPIF_UPDATEINIFILE   =  1;
		private const int SPIF_SENDWININICHANGE =  2;

        /// <summary>
        /// CharSet.Auto marshals the path as Unicode on current Windows, so the wide-character form
        /// of the call is used.
        /// </summary>
        [DllImport("user32", CharSet=CharSet.Auto)]
        private static extern int SystemParametersInfo(int uAction, int uParam, string lpvParam, int fuWinIni);

        /// <summary>
        /// エラーなどの情報を取得します。
        /// </summary>
        public LastError LastError
        {
            get
            {
                return this._le;
            }
        }

        /// <summary>
        /// Holds the outcome of the last run; RunWallpaperMode and DrawSub clear it first, and
        /// callers must read it because failures return early instead of throwing.
        /// </summary>
        private LastError _le = new LastError();
        private TWCLeoCore _tlc = null;
        private ProfileData _pd = null;
        /// <summary>
        /// Changer state persisted through TWCLeoCore: list position, current image name, last
        /// change time and the countdown used by interval mode "1"; loaded at the start of
        /// RunWallpaperMode.
        /// </summary>
        private ChangerData _cd = null;
        /// <summary>
        /// Display properties of the image being drawn; RunWallpaperMode resolves it per image,
        /// while CreateWallpaper relies on the one given to the constructor.
        /// </summary>
        private PropertyRow _pr = null;
        /// <summary>
        /// Lines of the list file as returned by MountList, which may be a window around the
        /// current position rather than the whole file.
        /// </summary>
        private ArrayList _list = null;
        /// <summary>
        /// Canvas size for previews, set by CreateWallpaper just before DrawSub reads it.
        /// </summary>
        private int _workX = 0;
        private int _workY = 0;

		/// <summary>
        /// メンバ変数(ProfileData)を初期化しインスタンスを生成します。
		/// </summary>
		/// <param name="tlc">使用するTWCLeoCore</param>
        /// <param name="pd">使用するプロファイル情報</param>
        public TWCLeoExec(TWCLeoCore tlc, ProfileData pd)
		{
            // For list-driven changes: RunWallpaperMode reads interval settings and the list
            // length from the profile and resolves its own property row.
            this._tlc = tlc;
            this._pd = pd;
		}

		/// <summary>
		/// メンバ変数(PropertyRow)を初期化しインスタンスを生成します。
		/// </summary>
		/// <param name="tlc">使用するTWCLeoCore</param>
		/// <param name="pr">使用するプロパティ</param>
        public TWCLeoExec(TWCLeoCore tlc, PropertyRow pr)
		{
            // For rendering single images through CreateWallpaper; no profile is set, and the
            // list-driven path reads the profile, so this instance is meant only for
            // CreateWallpaper.
            this._tlc = tlc;
            this._pr = pr;
		}

		/// <summary>
		/// リソースを解放します。
		/// </summary>
		public void Dispose()
		{
			//メンバ変数を初期化
            this._tlc = null;
            this._pd = null;
            this._cd = null;
            this._pr = null;
            this._list = null;
		}

		/// <summary>
		///  自動切り替えのインターバルをチェックし、
		///  切り替えが行われるかどうかを判断します。
		/// </summary>
		/// <returns>切り替えが行われる場合はtrue</returns>
		private bool CheckInterval()
		{
			// Mode "0" switches on every call, "1" switches every CountDownInterval-th call and
			// "2" switches once ElapsedTimeInterval hours have passed since the last change; each
			// branch saves the changer data before returning so the countdown survives between
			// runs.
			if(this._pd.Basic.IntervalMode.Equals("0"))
			{
				//実行間隔設定が「毎回」の場合
				//ChangedCount(2004/05/17の仕様変更でこの仕様は使われていないはずではあるが)を初期化
				this._cd.ChangedCount = 0;
				this._tlc.SaveChanger(this._cd);
				return true;
			}
			else if(this._pd.Basic.IntervalMode.Equals("1"))
			{
				//実行間隔設定が「指定回数」の場合
				if(this._cd.ChangedCount > 1)
				{
					//1回以上の場合
					//ChangedCount(2004/05/17の仕様変更でこの仕様は使われていないはずではあるが)をデクリメント
					this._cd.ChangedCount -= 1;
					this._tlc.SaveChanger(this._cd);
					return false;
				}
				else
				{
					//0回以下の場合、実行
					//ChangedCount(2004/05/17の仕様変更でこの仕様は使われていないはずではあるが)をプロパティから取得
					this._cd.ChangedCount = this._pd.Basic.CountDownInterval;
					// With CountDownInterval 3: a count of 3 drops to 2 and skips, 2 drops to 1
					// and skips, then 1 fails the greater-than-1 test, the count resets to 3 and
					// the wallpaper changes, so there is one change per three calls.
					this._tlc.SaveChanger(this._cd);
					return true;
				}
			}
			else if(this._pd.Basic.IntervalMode.Equals("2"))
			{
				//ChangedCount(2004/05/17の仕様変更でこの仕様は使われていないはずではあるが)を初期化
				this._cd.ChangedCount = 0;
				this._tlc.SaveChanger(this._cd);

				//最終切り替え日時にデータがあった場合
				if(!Share.ToStr(this._cd.LastChangedDate).Equals(""))
				{
					//経過時間指定から、切り替え
					DateTime dt = DateTime.Parse(this._cd.LastChangedDate);
					dt = dt.AddHours(this._pd.Basic.ElapsedTimeInterval);
					if(dt > DateTime.Now)
					{
						return false;
					}
				}
				return true;
			}
			else
			{
				//ほぼ無いと思われるが、実行間隔設定が予期せぬ値だった場合
				//ChangedCount(2004/05/17の仕様変更でこの仕様は使われていないはずではあるが)を初期化
				this._cd.ChangedCount = 0;
				// Any other mode value behaves like mode "0".
				this._tlc.SaveChanger(this._cd);
				return true;
			}
		}

		/// <summary>
		///  壁紙切り替え動作を行います。
		/// </summary>
        public void RunWallpaperMode(Types.RunMode runMode)
		{
			//エラーを初期化
			this._le.Clear();

			//チェンジャーデータの取得
            if (this._tlc.IsExistChanger())
            {
                // Existing changer state is reused so the list position carries over between runs;
                // otherwise a fresh one is created and stored.
                this._cd = this._tlc.LoadChanger();
            }
            else
            {
                this._cd = this._tlc.SaveNewChanger();
            }

			//自動切り替えの場合
            if (runMode == Types.RunMode.NormalNext)
            {
				//Intervalのチェック
                if (this.CheckInterval() == false)
                {
					//切り替えが行われなかった場合
                    return;
                }
            }

            // Only NormalNext consults the interval; forced next, previous, first and last always
            // reach this point. A missing list file is reported here with its own message before
            // MountList tries to read it.
            if (!File.Exists(this._tlc.Env.ListFilename))
            {
                this._le.SetError("壁紙リストファイルがみつかりませんでした", Share.GetExecPos());
                return;
            }

			//壁紙URLのリストの取得
            // MountList sets newPos to the chosen image's index inside the returned list, which is
            // not its line number in the file when the list is windowed.
            int newPos = 0;
            // MountList also moves _cd.CurrentImageNo according to runMode; that position is
            // written back by SaveChanger at the end, or in the image-load failure branch below.
            this._list = this.MountList(ref newPos, runMode);
            if (this._list == null || this._list.Count == 0)
            {
                this._le.SetError("壁紙リストファイルが読み込めませんでした", Share.GetExecPos());
                return;
            }

			//プロパティを取得
            this._pr = TWCLeoCore.GetPropertyWithHierarchy(this._list[newPos] as string, false, this._pd);
			if (this._pr == null)
			{
				this._le.SetError("属性が取得できませんでした(" + this._list[newPos] + ")", Share.GetExecPos());
				return;
			}

			//画像読み込み
            Bitmap bmpPic = null;
			try
			{
				// GetFullPath resolves a relative list entry against the process's current
				// directory before GDI+ opens the file.
				bmpPic = new Bitmap(Path.GetFullPath(this._list[newPos] as string));
			}
			catch(Exception e)
			{
				Debug.Print(e.ToString());
				if(bmpPic != null)
				{
					bmpPic.Dispose();
					bmpPic = null;
				}
				// On a decode failure the name is cleared but the advanced position is saved, so
				// the next run moves on from this entry.
				this._cd.CurrentImageName = "";
            	this._tlc.SaveChanger(this._cd);
				this._le.SetError("画像が取得できませんでした(" + this._list[newPos] + ")", Share.GetExecPos());
				return;
			}

			//壁紙への描画
            Bitmap bmpCreated = this.DrawSub(bmpPic, false);
            // DrawSub returns null only after recording a margin error in LastError; the source
            // bitmap is still owned here and has to be released.
            if (bmpCreated == null)
            {
                bmpPic.Dispose();
                return;
            }

            // The bitmap passed to PutBitmapToDesktop is disposed there, so only the decoded
            // source needs releasing here.
            bmpPic.Dispose();

			//壁紙に設定
            this.PutBitmapToDesktop(bmpCreated);

			//チェンジャ情報の変更
            this._cd.CurrentImageName = this._list[newPos] as string;
            // This timestamp format is the one CheckInterval parses in elapsed-time mode.
            this._cd.LastChangedDate = DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss");
            this._tlc.SaveChanger(this._cd);
        }

		/// <summary>
		///  壁紙のファイルパスから壁紙に設定します。
		/// </summary>
		/// <param name="filename">壁紙ファイルのファイルパス</param>
		public void PutBitmapFileToDesktop(string filename)
		{
			// With both flags the new wallpaper is persisted for the user and announced to other
			// windows; the return value is not checked, so LastError is not set by this call.
			SystemParametersInfo(TWCLeoExec.SPI_SETDESKWALLPAPER, 0, filename, TWCLeoExec.SPIF_UPDATEINIFILE | TWCLeoExec.SPIF_SENDWININICHANGE);
		}

		/// <summary>
		///  Bitmapオブジェクトから壁紙に設定します。
		/// </summary>
		/// <param name="bmp">壁紙にするBitmapオブジェクト</param>
		public void PutBitmapToDesktop(Bitmap bmp)
		{
            // Takes ownership of bmp: it is written as an uncompressed BMP to the fixed temp path
            // and disposed, then that file is set as the wallpaper; each run overwrites the same
            // file.
            bmp.Save(Path.GetFullPath(this._tlc.Env.TempWallpaperFile), ImageFormat.Bmp);
            bmp.Dispose();
            this.PutBitmapFileToDesktop(this._tlc.Env.TempWallpaperFile);
		}

		/// <summary>
		/// リストを作成し、リストとインデックスを返します。
		/// </summary>
		/// <param name="index">呼び出し側のIndex</param>
		private ArrayList MountList(ref int index, Types.RunMode runMode)
		{
			// The stored position moves first, with wrap-around: next from the last entry
			// (ListCount - 1) or from a negative position goes to 0, and previous from 0 goes to
			// the last entry, so with 10 entries next from 9 gives 0.
			switch(runMode)
			{
				case Types.RunMode.NormalNext:
				case Types.RunMode.ForceNext:
                if (this._cd.CurrentImageNo >= 0 && this._cd.CurrentImageNo < this._pd.Basic.ListCount - 1)
				{
													this._cd.CurrentImageNo += 1;
				}
				else
				{
													this._cd.CurrentImageNo = 0;
				}
				break;
				case Types.RunMode.ForcePrev:
				if (this._cd.CurrentImageNo > 0)
				{
													this._cd.CurrentImageNo -= 1;
				}
				else
				{
					this._cd.CurrentImageNo = this._pd.Basic.ListCount - 1;
				}
				break;
				case Types.RunMode.ForceFirst:
				this._cd.CurrentImageNo = 0;
				break;
				case Types.RunMode.ForceLast:
				this._cd.CurrentImageNo = this._pd.Basic.ListCount - 1;
				break;
			}

			ArrayList tmpArray = new ArrayList();
            StreamReader sr = null;
            int startPos = -1;
            int endPos = -1;
			
            int startPosH = -1;
            int endPosH = -1;

			//リストファイルの全行数が、展開パネルを先取りしてメモリに乗せておくバッファ数の倍数より少ない場合
			if(this._pd.Basic.ListCount < TWCLeoCore.SpecListBuffer * 2 + 1)
			{
				// Lists shorter than 2 * SpecListBuffer + 1 lines are read whole, so the position
				// in the file is also the index into the returned list.
				index = this._cd.CurrentImageNo;
				
				try
				{
					string line = null;
					sr = new StreamReader(this._tlc.Env.ListFilename);
					while (sr.Peek() != -1)
					{
						line = sr.ReadLine();
						tmpArray.Add(line);
					}
				}
				catch(Exception ex)
				{
					// Read errors are only logged; a partial or empty list is returned, and
					// RunWallpaperMode reports an empty one as unreadable.
					Debug.Print(ex.ToString());
				}
				finally
				{
					if(sr != null)
					{
						sr.Close();
					}
				}
			}
			else
			{
				// Longer lists return only SpecListBuffer lines on each side of the current
				// position, wrapping around the ends, so the current image sits at index
				// SpecListBuffer in every case. The bounds come from the profile's ListCount,
				// which must match the file's line count.
				index = TWCLeoCore.SpecListBuffer;

				//現在のデータの位置が最初のところであれば			
				if (this._cd.CurrentImageNo - TWCLeoCore.SpecListBuffer < 0)
				{
                    startPos = 0;
                    endPos = this._cd.CurrentImageNo + TWCLeoCore.SpecListBuffer;

                    startPosH = this._pd.Basic.ListCount - (TWCLeoCore.SpecListBuffer - this._cd.CurrentImageNo);
                    endPosH = this._pd.Basic.ListCount - 1;
				}
					//現在のデータの位置が最後のところであれば
				else if (this._cd.CurrentImageNo + TWCLeoCore.SpecListBuffer > this._pd.Basic.ListCount - 1)
				{
                    startPosH = this._cd.CurrentImageNo - TWCLeoCore.SpecListBuffer;
                    endPosH = this._pd.Basic.ListCount - 1;

                    startPos = 0;
                    endPos = TWCLeoCore.SpecListBuffer - (this._pd.Basic.ListCount - this._cd.CurrentImageNo);
				}
				else
				{
                    startPos = this._cd.CurrentImageNo - TWCLeoCore.SpecListBuffer;
                    endPos = this._cd.CurrentImageNo + TWCLeoCore.SpecListBuffer;
				}

                ArrayList al = new ArrayList();
                ArrayList alH = new ArrayList();

                try
                {
                    int cnt = 0;
                    string line = null;
                    sr = new StreamReader(this._tlc.Env.ListFilename);
                    while (sr.Peek() != -1)
                    {
                        line = sr.ReadLine();
                        if (startPos <= cnt && cnt <= endPos)
                        {
                            al.Add(line);
                        }
                        if (startPosH > -1 && startPosH <= cnt && cnt <= endPosH)
                        {
                            alH.Add(line);
                        }
                        // Without a wrapped range nothing past endPos is needed, so reading stops
                        // early; with one, the loop continues to reach the tail lines.
                        if (startPosH == -1 && cnt > endPos)
                        {
                            break;
                        }
                        cnt++;
                    }

                    // The wrapped tail goes first so the lines keep their circular order around
                    // the current position.
                    tmpArray = alH;

                    foreach (object o in al)
                    {
                        tmpArray.Add(o);
                    }

                }
                catch(Exception ex)
                {
                    Debug.Print(ex.ToString());
                }
                finally
                {
                    if (sr != null)
                    {
                        sr.Close();
                    }
                }
			}
			return tmpArray;
		}

		/// <summary>
		/// Bitmapオブジェクトを作成
		///  プロパティの設定を見て背景を描画し、
		///  加工・拡大・縮小し描画します。
		/// </summary>
		/// <param name="bmpOrg">読み込まれた壁紙元画像Bitmapオブジェクト</param>
		/// <param name="x">作成する壁紙の幅</param>
		/// <param name="y">作成する壁紙の高さ</param>
		/// <returns>作成された壁紙Bitmapオブジェクト</returns>
		public Bitmap CreateWallpaper(Bitmap bmpOrg, int x, int y)
		{
			this._workX = x;
			this._workY = y;
			return this.DrawSub(bmpOrg, true);
		}
        
        /// <summary>
        /// Renders onto a new canvas and returns it, or null when margins leave no room; the caller
        /// keeps ownership of bmpOrg, while the frame and the filter and composition copies made
        /// here are disposed before returning.
        /// </summary>
        private Bitmap DrawSub(Bitmap bmpOrg, bool preview)
        {
            this._le.Clear();
            // The caller's bitmap; the frame and the work copies made below are released once the
            // result is drawn.
            Bitmap bmpSrc = bmpOrg;

            //フィルタ処理
            int filterNo = 0;
            // Enabled filters are collected as 0 none, 1 monochrome, 2 sepia and 3 custom tint,
            // matching ProcessFilter's modes; with none enabled filter 0 is used.
            ArrayList al = new ArrayList();

            if (this._pr.FilterNone)
            {
                al.Add(0);
            }
            if (this._pr.FilterMono)
            {
                al.Add(1);
            }
            if (this._pr.FilterSepia)
            {
                al.Add(2);
            }
            if (this._pr.FilterCustomSepia)
            {
                al.Add(3);
            }

            if (al.Count != 0)
            {
                if (al.Count != 1)
                {
                    if (!preview)
                    {
                        // With several enabled, a real change picks one at random: Next(36000)
                        // gives 0-35999, and scaling by the count maps it to an index, e.g. with 3
                        // filters 24000 * 3 / 36000 = 2. Previews skip the draw and keep filter 0.
                        Random rnd = new Random();
                        int iRnd = rnd.Next(36000);
                        iRnd = (iRnd * al.Count) / 36000;
                        filterNo = (int)al[iRnd];
                    }
                }
                else
                {
                    filterNo = (int)al[0];
                }
            }

            //壁紙サイズ設定
            int worked = 1;
            // The canvas starts at the image's own size; previews replace it with the size given
            // to CreateWallpaper, otherwise GetWallpaperSize adjusts it from the WallpaperSize
            // property.
            int workX = bmpOrg.Width;
            int workY = bmpOrg.Height;

            if (preview)
            {
                workX = this._workX;
                workY = this._workY;
            }
            else
            {
                TWCLeoCore.GetWallpaperSize(ref workX, ref workY, this._pr.WallpaperSize);
            }
            Bitmap bmpFrame = null;

            Rectangle rOrg = new Rectangle(0, 0, workX, workY);
            Rectangle rProcessed = new Rectangle(0, 0, workX, workY);

            // WallpaperSize 0 skips margins, frame and alignment: worked becomes 0 and source and
            // destination rectangles are both the canvas size.
            if (this._pr.WallpaperSize == 0)
            {
                worked = 0;
            }
            else
            {
                int left = 0;
                int right = 0;
                int top = 0;
                int bottom = 0;

                string fName = this._pr.FrameName;

                // Frame mode "0" loads a frame only when a name is set, "1" puts the frame under
                // the photo and "2" over it; the bitmap GetFrameInfo hands back is disposed at the
                // end of this method.
                switch (this._pr.FrameMode)
                {
                    case "0":
                        if (fName != "")
                        {
                            MetafileData fData = null;
                            this._tlc.GetFrameInfo(Types.FrameMode.Normal, fName, out fData, out bmpFrame);
                        }
                        break;
                    case "1":
                        {
                            MetafileData fData = null;
                            this._tlc.GetFrameInfo(Types.FrameMode.Underlay, fName, out fData, out bmpFrame);
                        }
                        break;
                    case "2":
                        {
                            MetafileData fData = null;
                            this._tlc.GetFrameInfo(Types.FrameMode.Overlay, fName, out fData, out bmpFrame);
                        }
                        break;
                }

                int aW = 0;
                int aH = 0;

                // If mode "1" or "2" yields no frame bitmap, worked becomes 0 and the image is
                // drawn plainly over the whole canvas.
                if (bmpFrame == null && this._pr.FrameMode != "0")
                {
                    worked = 0;
                }
                else
                {
                    if (this._pr.SpaceType == "0")
                    {
                        // SpaceType "0" reads margins as percentages of the canvas: on a 1024-wide
                        // canvas, 10% left and right give 102 pixels each and an area 820 wide;
                        // other values take them as pixels.
                        left = (workX * this._pr.LeftSpace) / 100;
                        right = (workX * this._pr.RightSpace) / 100;
                        top = (workY * this._pr.TopSpace) / 100;
                        bottom = (workY * this._pr.BottomSpace) / 100;

                        aW = workX - right - left;
                        aH = workY - bottom - top;

                        // Margins adding up past the canvas leave a negative area, which aborts
                        // with an error and a null result.
                        if (aW < 0 || aH < 0)
                        {
                            this._le.SetError("余白指定が正しくありません", Share.GetExecPos());
                            return null;
                        }
                    }
                    else
                    {
                        left = this._pr.LeftSpace;
                        right = this._pr.RightSpace;
                        top = this._pr.TopSpace;
                        bottom = this._pr.BottomSpace;

                        switch (this._pr.FrameMode)
                        {
                            case "0":
                                aW = workX - right - left;
                                aH = workY - bottom - top;
                                break;
                            case "1":
                                aW = workX - right - left;
                                aH = workY - bottom - top;
                                break;
                            case "2":
                                aW = workX - right - left;
                                aH = workY - bottom - top;
                                break;
                        }

                        if (aW < 0 || aH < 0)
                        {
                            this._le.SetError("余白指定が正しくありません", Share.GetExecPos());
                            return null;
                        }
                    }

                    int orgW = bmpOrg.Width;
                    int orgH = bmpOrg.Height;

                    // For AlignMode "0" this shrinks orgW and orgH to the part of the source to
                    // cut out; other modes keep the full size.
                    this.GetSourceRange(ref orgW, ref orgH, aW, aH);

                    // AlignMode "0" cuts a region placed by CutPos and stretches it into the area,
                    // "1" stretches the whole image into the area, and "2" fits the whole image
                    // inside the area keeping its shape, centred.
                    switch (this._pr.AlignMode)
                    {
                        case "0":
                            rOrg = this.GetSourceRectForCut(orgW, orgH, bmpOrg.Width, bmpOrg.Height);
                            rProcessed = new Rectangle(left, top, aW, aH);
                            break;
                        case "1":
                            rOrg = new Rectangle(0, 0, orgW, orgH);
                            rProcessed = new Rectangle(left, top, aW, aH);
                            break;
                        case "2":
                            rOrg = new Rectangle(0, 0, orgW, orgH);
                            int pW = orgW;
                            int pH = orgH;
                            this.AlignSize(ref pW, ref pH, aW, aH);
                            // With an area of 1000x600 and an image of 800x400, the fit is
                            // 1000x500 placed 50 pixels below the area's top.
                            rProcessed = new Rectangle(left + (aW - pW) / 2, top + (aH - pH) / 2, pW, pH);
                            break;
                    }
                }
            }

            // The desktop colour, when enabled, is painted first so any margin the image doesn't
            // cover shows it.
            Bitmap bmpResult = new Bitmap(workX, workY);

            Graphics g = Graphics.FromImage(bmpResult);
            g.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.High;

            if (this._pr.GetDesktopColor)
            {
                this.PaintBackgroundColor(g, workX, workY);
            }

            // Each case leaves bmpOrg, rOrg and rProcessed describing what the final DrawImage
            // copies: the filtered photo with its own rectangles or, for framed modes, the whole
            // composed canvas with full-size rectangles.
            switch (worked)
            {
                case 0:
                    bmpOrg = this.ProcessFilter(filterNo, bmpOrg);
                    break;
                case 1:
                    switch (this._pr.FrameMode)
                    {
                        case "0":
                            bmpOrg = this.ProcessFilter(filterNo, bmpOrg);
                            break;
                        case "1":
                            {
                                // The composition is built on a copy of the canvas so the
                                // background colour stays under the frame, which is stretched to
                                // the full canvas.
                                Bitmap bmpResult2 = new Bitmap(bmpResult);
                                Graphics g2 = Graphics.FromImage(bmpResult2);

                                // With FilterApplyAll off, only the photo is filtered before it is
                                // laid over the frame; with it on, frame and photo are composed
                                // first and the filter runs over the result.
                                if (!this._pr.FilterApplyAll)
                                {
                                    g2.DrawImage(bmpFrame, new Rectangle(0, 0, bmpResult.Width, bmpResult.Height), new Rectangle(0, 0, bmpFrame.Width, bmpFrame.Height), GraphicsUnit.Pixel);
                                    bmpOrg = this.ProcessFilter(filterNo, bmpOrg);
                                    g2.DrawImage(bmpOrg, rProcessed, rOrg, GraphicsUnit.Pixel);
                                    // The filtered copy is released once drawn; the caller's
                                    // bitmap is not disposed here.
                                    if (bmpOrg != bmpSrc) bmpOrg.Dispose();
                                    bmpOrg = bmpResult2;
                                    rProcessed = new Rectangle(0, 0, bmpResult.Width, bmpResult.Height);
                                    rOrg = rProcessed;
                                }
                                else
                                {
                                    g2.DrawImage(bmpFrame, new Rectangle(0, 0, bmpResult.Width, bmpResult.Height), new Rectangle(0, 0, bmpFrame.Width, bmpFrame.Height), GraphicsUnit.Pixel);
                                    g2.DrawImage(bmpOrg, rProcessed, rOrg, GraphicsUnit.Pixel);
                                    bmpOrg = bmpResult2;
                                    rProcessed = new Rectangle(0, 0, bmpResult.Width, bmpResult.Height);
                                    rOrg = rProcessed;
                                    bmpOrg = this.ProcessFilter(filterNo, bmpOrg);
                                    // ProcessFilter returns a new bitmap unless the filter is 0,
                                    // so the unfiltered composition is released only when it was
                                    // replaced.
                                    if (bmpOrg != bmpResult2) bmpResult2.Dispose();
                                }
                                g2.Dispose();
                            }
                            break;
                        case "2":
                            {
                                Bitmap bmpResult2 = new Bitmap(bmpResult);
                                Graphics g2 = Graphics.FromImage(bmpResult2);
                                // Overlay draws the frame on a separate canvas copy, and
                                // FrameOverlay.Draw merges it over the photo already placed in
                                // bmpResult2.
                                Bitmap bmpWork = new Bitmap(bmpResult);
                                Graphics gWork = Graphics.FromImage(bmpWork);
                                gWork.DrawImage(bmpFrame, new Rectangle(0, 0, bmpWork.Width, bmpWork.Height), new Rectangle(0, 0, bmpFrame.Width, bmpFrame.Height), GraphicsUnit.Pixel);
                                if (!this._pr.FilterApplyAll)
                                {
                                    bmpOrg = this.ProcessFilter(filterNo, bmpOrg);
                                    g2.DrawImage(bmpOrg, rProcessed, rOrg, GraphicsUnit.Pixel);
                                    FrameOverlay.Draw(bmpResult2, bmpWork);
                                    if (bmpOrg != bmpSrc) bmpOrg.Dispose();
                                    bmpOrg = bmpResult2;
                                    rProcessed = new Rectangle(0, 0, bmpResult.Width, bmpResult.Height);
                                    rOrg = rProcessed;
                                }
                                else
                                {
                                    g2.DrawImage(bmpOrg, rProcessed, rOrg, GraphicsUnit.Pixel);
                                    FrameOverlay.Draw(bmpResult2, bmpWork);
                                    bmpOrg = bmpResult2;
                                    rProcessed = new Rectangle(0, 0, bmpResult.Width, bmpResult.Height);
                                    rOrg = rProcessed;
                                    bmpOrg = this.ProcessFilter(filterNo, bmpOrg);
                                    if (bmpOrg != bmpResult2) bmpResult2.Dispose();
                                }
                                g2.Dispose();
                                gWork.Dispose();
                                bmpWork.Dispose();
                            }
                            break;
                    }
                    break;
            }

            // Brightness 10 draws unchanged; any other value goes through a colour matrix.
            if (this._pr.Blightness == 10)
            {
                g.DrawImage(bmpOrg, rProcessed, rOrg.X, rOrg.Y, rOrg.Width, rOrg.Height, GraphicsUnit.Pixel);
            }
            else
            {
                ImageAttributes ia = this.GetBlightnessSetting();
                g.DrawImage(bmpOrg, rProcessed, rOrg.X, rOrg.Y, rOrg.Width, rOrg.Height, GraphicsUnit.Pixel, ia);
                ia.Dispose();
            }

            g.Dispose();
            // bmpOrg is released only when it is a copy made in this method, which leaves the
            // caller's bitmap to the caller.
            if (bmpOrg != bmpSrc) bmpOrg.Dispose();
            if (bmpFrame != null) bmpFrame.Dispose();

            return bmpResult;
        }


        /// <summary>
        /// Only AlignMode "0" changes the size: the result is the largest part of the source with
        /// the area's aspect ratio, or the area's exact size when the source is larger on both
        /// axes.
        /// </summary>
        private void GetSourceRange(ref int x, ref int y, int xSize, int ySize)
        {
            switch (this._pr.AlignMode)
            {
                case "0":
                    double xx = x;
                    double yy = y;
                    double valueX = xSize;
                    double valueY = ySize;
                    double d1 = xx / yy;
                    double d2 = valueX / valueY;
                    double d3 = valueX / xx;
                    double d4 = valueY / yy;

                    // Source smaller on both axes: the limiting side is kept and the other follows
                    // the area's ratio. Source 800x400 (ratio 2) into 1000x600 (ratio 1.67) gives
                    // d4 = 1.5 and a width of 1000 / 1.5 = 666, a 666x400 cut.
                    if (valueX > xx && valueY > yy)
                    {
                        if (d1 > d2)
                        {
                            xx = valueX / d4;
                        }
                        else
                        {
                            yy = valueY / d3;
                        }
                    }
                    else if (valueX <= xx && valueY <= yy)
                    {
                        // Source at least as large on both axes: the cut is exactly the area's
                        // size, so it is drawn at 1:1 without scaling.
                        xx = valueX;
                        yy = valueY;
                    }
                    else if (valueX <= xx)
                    {
                        // Area narrower but taller than the source: the full height is kept and
                        // the width follows the area's ratio, so 800x400 into 600x800 gives 600 /
                        // 2 = 300, a 300x400 cut.
                        xx = valueX / d4;
                    }
                    else
                    {
                        // The reverse case keeps the full width and derives the height the same
                        // way.
                        yy = valueY / d3;
                    }
                    // The casts truncate toward zero.
                    x = (int)xx;
                    y = (int)yy;
                    break;
                case "1":
                    break;
                case "2":
                    break;
            }
        }

        private Rectangle GetSourceRectForCut(int x, int y, int orgX, int orgY)
        {
            Rectangle r;

            if (x == orgX && y == orgY)
            {
                r = new Rectangle(0, 0, x, y);
                return r;
            }

            // CutPos 0-8 selects a 3x3 grid read row by row: columns left, centre, right and rows
            // top, middle, bottom. A centred cut 666 wide from 800 starts at (800 - 666) / 2 = 67;
            // unknown values fall back to top-left.
            switch (this._pr.CutPos)
            {
                case 0:
                    r = new Rectangle(0, 0, x, y);
                    return r;
                case 1:
                    r = new Rectangle((orgX - x) / 2, 0, x, y);
                    return r;
                case 2:
                    r = new Rectangle(orgX - x, 0, x, y);
                    return r;
                case 3:
                    r = new Rectangle(0, (orgY - y) / 2, x, y);
                    return r;
                case 4:
                    r = new Rectangle((orgX - x) / 2, (orgY - y) / 2, x, y);
                    return r;
                case 5:
                    r = new Rectangle(orgX - x, (orgY - y) / 2, x, y);
                    return r;
                case 6:
                    r = new Rectangle(0, orgY - y, x, y);
                    return r;
                case 7:
                    r = new Rectangle((orgX - x) / 2, orgY - y, x, y);
                    return r;
                case 8:
                    r = new Rectangle(orgX - x, orgY - y, x, y);
                    return r;
                default:
                    r = new Rectangle(0, 0, x, y);
                    return r;
            }
        }

        /// <summary>
        /// 元のサイズからターゲットサイズに合わせるためのアラインサイズを取得します。
        /// </summary>
        /// <param name="x">元のX</param>
        /// <param name="y">元のY</param>
        /// <param name="xSize">ターゲットのXサイズ</param>
        /// <param name="ySize">ターゲットのYサイズ</param>
        /// <returns></returns>
        public static Rectangle GetAlignRectangle(int x, int y, int xSize, int ySize)
        {
            // The fitted size is centred in the target, so 800x400 into 1000x600 gives the
            // rectangle (0, 50, 1000, 500).
            AlignSizeInternal(ref x, ref y, xSize, ySize);
            return new Rectangle((xSize - x) / 2, (ySize - y) / 2, x, y);
        }
        
        private static void AlignSizeInternal(ref int x, ref int y, int xSize, int ySize)
        {
            int xOrg = x;
            int yOrg = y;
            // The longer side is scaled to its target first and the other follows proportionally;
            // if that overshoots, the other axis becomes the limit. 400x800 into 1000x600 gives x
            // = 400 * 600 / 800 = 300 and y = 600, with integer division truncating.
            if (x > y)
            {
                y = (yOrg * xSize) / xOrg;
                x = xSize;
                if (y > ySize)
                {
                    x = (xOrg * ySize) / yOrg;
                    y = ySize;
                }
            }
            else
            {
                x = (xOrg * ySize) / yOrg;
                y = ySize;
                if (x > xSize)
                {
                    y = (yOrg * xSize) / xOrg;
                    x = xSize;
                }
            }
        }

        private void AlignSize(ref int x, ref int y, int xSize, int ySize)
        {
            // Modes "0" and "1" fill the whole area; only "2" keeps the image's proportions.
            switch (this._pr.AlignMode)
            {
                case "0":
                    x = xSize;
                    y = ySize;
                    break;
                case "1":
                    x = xSize;
                    y = ySize;
                    break;
                case "2":
                    AlignSizeInternal(ref x, ref y, xSize, ySize);
                    break;
            }
        }

        private void PaintBackgroundColor(Graphics g, int width, int height)
        {
            if (!this._pr.GetDesktopColor)
            {
                return;
            }

            int red = 0;
            int green = 0;
            int blue = 0;

            // Nothing is painted when GetDesktopColor reports failure, leaving the new canvas
            // transparent.
            if (TWCLeoCore.GetDesktopColor(ref red, ref green, ref blue))
            {
                g.FillRectangle(
                    new SolidBrush(Color.FromArgb(red, green, blue)),
                    0, 0, width, height);
            }
        }

        private ImageAttributes GetBlightnessSetting()
        {
            ColorMatrix colorMatrix = new ColorMatrix();
            // Brightness is in tenths: 7 scales red, green and blue by 0.7 and 15 by 1.5, while
            // alpha and the rest of the identity matrix stay as they are.
            colorMatrix.Matrix00 = (float)this._pr.Blightness * 10 / 100;
            colorMatrix.Matrix11 = (float)this._pr.Blightness * 10 / 100;
            colorMatrix.Matrix22 = (float)this._pr.Blightness * 10 / 100;

            ImageAttributes ia = new ImageAttributes();
            ia.SetColorMatrix(colorMatrix);
            return ia;
        }

        /// <summary>
        /// フィルタメソッド
        /// </summary>
        /// <param name="filterMode">フィルタモード</param>
        /// <param name="bmp">Bitmap</param>
        /// <returns>Bitmap</returns>
        private unsafe Bitmap ProcessFilter(int filterMode, Bitmap bmp)
        {
            // Filter 0 returns the same instance, which is why callers compare against the source
            // before disposing.
            if (filterMode == 0)
            {
                return bmp;
            }

            Bitmap bmpWork = null;
            BitmapData bmpData = null;

            try
            {
                // Filters work on a copy and leave the input untouched; locked as 32-bit ARGB,
                // each pixel is one uint laid out as 0xAARRGGBB with no row padding, so the loops
                // walk Width * Height values from Scan0.
                bmpWork = new Bitmap(bmp, bmp.Width, bmp.Height);

                bmpData = bmpWork.LockBits(new Rectangle(0, 0, bmp.Width, bmp.Height), ImageLockMode.ReadWrite, PixelFormat.Format32bppArgb);

                uint* pD = (uint*)bmpData.Scan0.ToPointer();

                int iCount = bmp.Width * bmp.Height;

                switch (filterMode)
                {
                    case 1:
                        {
                            uint ave = 0;
                            for (int i = iCount; i > 0; i--)
                            {
                                // Monochrome writes the plain average of R, G and B to all three
                                // channels and forces full opacity: R 200, G 100, B 0 becomes
                                // 0xFF646464.
                                ave = (((*pD & 0x00ff0000) >> 16) + ((*pD & 0x0000ff00) >> 8) + ((*pD & 0x000000ff))) / 3;
                                *pD++ = 0xff000000 + ave * 0x10000 + ave * 0x100 + ave;
                            }
                        }
                        break;
                    case 2:
                        {
                            uint r = 0;
                            uint g = 0;
                            uint b = 0;
                            uint ave = 0;

                            for (int i = iCount; i > 0; i--)
                            {
                                // Sepia shifts the average toward warm tones with clamping: an
                                // average of 100 gives R 135, G 115, B 90, and 230 gives R 255, G
                                // 245, B 220.
                                ave = (((*pD & 0x00ff0000) >> 16) + ((*pD & 0x0000ff00) >> 8) + ((*pD & 0x000000ff))) / 3;
                                r = ave > 220 ? 255 : ave + 35;
                                g = ave > 240 ? 255 : ave + 15;
                                b = ave > 10 ? ave - 10 : 0;
                                *pD++ = 0xff000000 + r * 0x10000 + g * 0x100 + b;
                            }
                        }
                        break;
                    case 3:
                        {
                            uint r = 0;
                            uint g = 0;
                            uint b = 0;
                            uint ave = 0;
                            int valueR = this._pr.FilterCustomR;
                            int valueG = this._pr.FilterCustomG;
                            int valueB = this._pr.FilterCustomB;
                            // Custom tint adds each signed offset to the average and saturates at
                            // 0 and 255, so an offset of -30 on an average of 20 gives 0 and +30
                            // on 240 gives 255.
                            uint valueAR = (uint)Math.Abs(valueR);
                            uint valueAG = (uint)Math.Abs(valueG);
                            uint valueAB = (uint)Math.Abs(valueB);
                            for (int i = iCount; i > 0; i--)
                            {
                                ave = (((*pD & 0x00ff0000) >> 16) + ((*pD & 0x0000ff00) >> 8) + ((*pD & 0x000000ff))) / 3;
                                if (valueR >= 0)
                                {
                                    r = ave > 255 - valueAR ? 255 : ave + valueAR;
                                }
                                else
                                {
                                    r = ave > valueAR ? ave - valueAR : 0;
                                }
                                if (valueG >= 0)
                                {
                                    g = ave > 255 - valueAG ? 255 : ave + valueAG;
                                }
                                else
                                {
                                    g = ave > valueAG ? ave - valueAG : 0;
                                }
                                if (valueB >= 0)
                                {
                                    b = ave > 255 - valueAB ? 255 : ave + valueAB;
                                }
                                else
                                {
                                    b = ave > valueAB ? ave - valueAB : 0;
                                }
                                *pD++ = 0xff000000 + r * 0x10000 + g * 0x100 + b;
                            }
                        }
                        break;
                    default:
                        break;
                }
            }
            catch (Exception e)
            {
                // An exception is only logged; the copy is still unlocked and returned, possibly
                // partly filtered.
                Debug.Print(e.ToString());
            }
            finally
            {
                if (bmpData != null)
                {
                    bmpWork.UnlockBits(bmpData);
                }
            }

            return bmpWork;
        }
	}
}
