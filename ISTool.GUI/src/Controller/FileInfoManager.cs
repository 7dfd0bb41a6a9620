/*
 * Owns at most one open FileStream for the current project file and reports whether one is open,
 * whether it is writable, and its path. Each open method builds the new stream first and only then
 * closes the old one, so a failed open leaves the previous file open and returns false.
 */
using System.IO;

namespace ISTool.GUI.Controller {



    public class FileInfoManager {
        public System.IO.FileStream Stream { get; private set; }

        public bool IsOpening { get { return (this.Stream != null); } }
        public bool CanWrite {
            get {
                if ( this.Stream == null ) return false;
                return this.Stream.CanWrite;
            }
        }
        public string Fullpath {
            get {
                if (this.Stream != null)
                    return this.Stream.Name;

                return "";
            }
        }


        /// <summary>
        /// ファイルを読み書きモードで開く
        /// </summary>
        /// <param name="filepath"></param>
        /// <returns></returns>
        public bool OpenReadWrite( string filepath ) {
            System.IO.FileStream newfs = null;
            try {
                // OpenOrCreate makes the file if it is absent; FileShare.Read lets other processes
                // read the file but not write it while it is held.
                newfs = new System.IO.FileStream(
                        filepath, System.IO.FileMode.OpenOrCreate, System.IO.FileAccess.ReadWrite, System.IO.FileShare.Read
                    );
            }
            catch (System.Exception) {
                return false;
            }

            Close();

            this.Stream = newfs;
            return true;
        }

        public bool OpenReadonly(string filepath) {
            System.IO.FileStream newfs = null;
            try {
                // Open fails on a missing file; FileShare.ReadWrite lets other processes keep the
                // file open for writing.
                newfs = new System.IO.FileStream(
                        filepath, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.ReadWrite
                    );
            }
            catch (System.Exception) {
                return false;
            }

            Close();

            this.Stream = newfs;
            return true;
        }

        /// <summary>
        /// それまでに取得しているファイルがあったら閉じる
        /// </summary>
        public void Close() {
            if (this.Stream != null) {
                this.Stream.Close();
                this.Stream = null;
            }
        }

        /// <summary>
        /// 開いたファイルが既に書き込み用として開いている場合はそのファイルストリームを持つ
        /// </summary>
        /// <param name="fs"></param>
        public void SetCurrentFile(System.IO.FileStream fs) {
            // Passing the stream already held does nothing, so it is not closed under the caller;
            // any other stream, including null, closes the current one and takes its place.
            if (this.Stream != null) {
                if (this.Stream.Equals(fs))
                    return;

                this.Stream.Close();
            }

            this.Stream = fs;
        }
    }
}
