/*
 * Gives serializable subclasses a deep copy and binary file save and load, by round-tripping the
 * whole object graph through BinaryFormatter. Clone works in memory and SaveMe writes a file.
 * LoadMe reads a file back as the base type, which the caller casts to the subclass it saved.
 * Every field in the graph must be serializable for any of these to work.
 */
using System;
using System.IO;
using System.Runtime.Serialization.Formatters.Binary;
namespace Pririnex.TWCLeo
{
    /// <summary>
    /// クローン可能なオブジェクトのベースクラス。
    /// 　他のクラスにはオブジェクトのファイル保存や復元の機能を含んではならないので
    /// 　このクラスを専用に作りシリアライズ関係の機能を固めた
    /// 　※ファイル保存は必須ではなく、オブジェクトを保存する機能を継承しているだけで対象オブジェクトだけの
    /// 　意味をもっていない。よって、例えば、画像ファイルをこの方法で復元出来ない等である
    /// </summary>
    [Serializable]
    public class ClonableObjectBase : ICloneable 
    {
        /// <summary>
        /// コンストラクタ
        /// </summary>
        public ClonableObjectBase() {
        }

        /// <summary>
        /// オブジェクト自身の複製。シリアライゼーションを使用してコピー
        /// </summary>
        public object Clone() {
            BinaryFormatter bf = new BinaryFormatter();
            MemoryStream ms = new MemoryStream();
            try {
                // Rewinding to position 0 is required because Deserialize reads from the current
                // position; any failure in either step makes Clone return null.
                bf.Serialize(ms, this);
                ms.Seek(0, SeekOrigin.Begin);
                return bf.Deserialize(ms);
            } 
            catch (Exception e) {
                e.ToString();
                return null;
            }
            finally {
                try {
                    ms.Close();
                }
                catch (Exception ex) {
                    ex.ToString();
                }
            }
        }

        /// <summary>
        /// ファイルにオブジェクトを保存する
        /// (バイナリ形式）
        /// (保存できるファイル不正に注意、特に不正チェックはしていません。アプリ内で保存してアプリ内で読み込む限りにおいて正常です)
        /// </summary>
        /// <param name="path">ファイルパス</param>
        internal void SaveMe(string path) {
            BinaryFormatter bf = new BinaryFormatter();
            FileStream fs = null;
            try {
                // File.Create overwrites an existing file, and only IOException is swallowed here,
                // so a serialization error still reaches the caller after the stream is closed.
                fs = File.Create(path);
                bf.Serialize(fs, this);
                fs.Flush();
            }
            catch (IOException ie) {
                ie.ToString();
            }
            finally {
                try {
                    if (fs != null) fs.Close();
                }
                catch (Exception ex) {
                    ex.ToString();
                }
            }
        }

        /// <summary>
        /// オブジェクトをファイルから読み込む
        /// (パスが不正の場合はなにもしない。保存ファイルが不正の場合は動作保証外)
        /// </summary>
        /// <param name="path">ファイルパス</param>
        internal static ClonableObjectBase LoadMe(string path) {
            BinaryFormatter bf = new BinaryFormatter();
            FileStream fs = null;
            ClonableObjectBase readObj = null;
            try {
                // A missing file or another IOException leaves readObj null, so null is returned;
                // other exceptions, such as content that does not deserialize to a
                // ClonableObjectBase, propagate after the stream is closed.
                fs = File.Open(path, FileMode.Open);
                readObj = (ClonableObjectBase)bf.Deserialize(fs);
            } 
            catch (IOException ie) {
                ie.ToString();
            }
            finally {
                try {
                    if (fs != null) fs.Close();
                }
                catch (Exception ex) {
                    ex.ToString();
                }
            }
            return readObj;
        }
    }
}
