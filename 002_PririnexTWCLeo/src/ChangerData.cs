namespace Pririnex.TWCLeo
{
    using System;

    /// <summary>
    /// チェンジャークラス保存構造情報クラス、オブジェクト全体を保存する
    /// 　各チェンジャークラスにおいて本クラスの初期化情報を取得して処理に反映させる。
    /// 　※処理継続時において不要であるが、将来使う可能性に懸けて未使用フィールドを残している。
    ///    　親クラスの構造を全部いじれと言われたときの為、フィールドを確保しておく。
    ///    　チェンジャークラスに継続的な情報を追加する時に簡単な追加を可能とする
    /// (各チェンジャークラスのRefresh処理を参考に)
    /// </summary>
    [Serializable]
    public class ChangerData : ClonableObjectBase
    {
        /// <summary>
        /// 現在画像番号（通し番号。）
        /// </summary>
        public int CurrentImageNo = -1;

        /// <summary>
        /// 画像名(直近に表示となった画像のファイル名。)　　
        /// </summary>
        public string CurrentImageName;

        /// <summary>
        /// 直近の変更日時（形式はyyyyMMddにて保持する。文字列にしている。なぜ？→構造体DateTime扱いかつ保存対応が面倒なので対応していない形式とした）
        /// </summary>
        public string LastChangedDate;

        /// <summary>
        /// 変更カウント（ランダム画像において使用、何回変更したかを保持。直近で設定が変更された場合以外はここからスタートする）
        /// </summary>
        public int ChangedCount;

        /// <summary>
        /// 予約
        /// </summary>
        public string Reserve01;

        /// <summary>
        /// 予約
        /// </summary>
        public string Reserve02;

        /// <summary>
        /// 予約
        /// </summary>
        public string Reserve03;
    }
}
