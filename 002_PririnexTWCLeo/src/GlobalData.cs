/*
 * Holds application-wide state that is saved and restored as one serialized object: the player and
 * property view window positions, the last profile name and the paused flag.
 */
using System;
namespace Pririnex.TWCLeo
{
    /// <summary>
    /// グローバルクラス保存構造情報クラス、オブジェクト全体を保存する
    /// 　各クラスにおいて本クラスの初期化情報を取得して処理に反映させる。
    /// </summary>
    [Serializable]
    public class GlobalData : ClonableObjectBase
    {
        //プレイヤの位置------
        public WindowPos Player = new WindowPos();

        //プロパティビューの位置------
        public WindowPos PropertyExplorer = new WindowPos();

        //グローバル管理クラスの情報-------------
        public string SelectedProfileName;      //直近に使用し終了したプロファイル名（同時使用可能だが、終了直前で有ることを仮定）
        public bool Pause;                      //停止中を示す      ※プロファイル情報から取ってくるようにも見えるが。。
        
        //予約
        public string Reserve01;
        public string Reserve02;
        public string Reserve03;
    }

}
