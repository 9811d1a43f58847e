/*
 * Reads a Shift_JIS text file of KEY=value lines into an AuthorData. LoadAuthor buffers every line
 * first and returns null when the file has no lines. It then matches each line's upper-cased
 * keyword, so only Author, Url, MailTo and Comment are ever filled here.
 */
using System;
using System.Text;
using System.IO;
using System.Collections;
namespace Pririnex.TWCLeo
{
    /// <summary>
    /// テーマ構造情報クラス（著者情報）
    /// </summary>
    [Serializable]
    public class AuthorData : ClonableObjectBase 
    {
        //変更可能項目--------
        public string Author;               //作者名（必須、最大文字数制限あり）
        public string Url;                  //HP等のＵＲＬ
        public string MailTo;               //メールアドレス
        public string Comment;              //コメント
        public string Signature;            //署名
        public string Hash;                 //作成日
        public string Reserve01;            //予約
        public string Reserve02;            //予約
        public string Reserve03;            //予約

        public AuthorData() {
        }

        /// <summary>
        /// 指定パスから著作者情報ファイルを読み込む
        /// (内容が空の場合はnullを戻す)
        /// </summary>
        public static AuthorData LoadAuthor(string path) {
            AuthorData work = null;
            ArrayList alLines = new ArrayList();
            // The whole file is read and closed before any parsing, so an empty file is detected
            // by its line count alone.
            using (StreamReader rd = new StreamReader(path, Encoding.GetEncoding("Shift_JIS"))) {
                string line = null;
                while ((line = rd.ReadLine()) != null) {
                    alLines.Add(line);
                }
            }
            if (alLines.Count == 0) {
                return null;
            }
            work = new AuthorData();
            foreach (string line in alLines) {
            	 string strKeyword = Share.GetToken(line, 0, "=").ToUpper();
            	 string strVal = null;
            	 // The value is everything after the first '=', so "URL=a=b" yields "a=b"; a line
            	 // with no '=' or one that starts with '=' gives an empty value.
            	 int idx = line.IndexOf("=");
		 if (idx > 0) {     //「=」の右側は空という事はないと思うが。その場合は -1 
		     strVal = line.Substring(idx + 1);
		 }
		 else {
		     strVal = "";
		 }
                 // Unknown keywords are ignored and a repeated keyword overwrites the earlier one,
                 // so a file with lines but no known keys returns an object whose fields are all
                 // null.
                 switch (strKeyword) {
                 case "AUTHOR":
                    work.Author = strVal;
                    break;
                 case "URL":
                    work.Url = strVal;
                    break;
                 case "MAILTO":
                    work.MailTo = strVal;
                    break;
                 case "COMMENT":
                    // For example, a 1500-character comment keeps only its first 1024 characters.
                    if (strVal.Length > 1024) {
                        strVal = strVal.Substring(0, 1024);
                    }
                    work.Comment = strVal;
                    break;
                 }
            }
            return work;
        }
        
    }
}
