using System;
using System.Globalization;
using System.Threading;
using System.Windows.Forms;
using CcModel;
using ISTool.GUI.Controller;
using ISTool.GUI.Data;
using ISTool.GUI.Forms;
using ISTool.GUI.Properties;

namespace ISTool.GUI
{
    static class Program
    {
        /// <summary>
        /// アプリケーションのメイン エントリ ポイント
        /// </summary>
        [STAThread]
        static void Main()
        {
            Application.EnableVisualStyles();
            Application.SetCompatibleTextRenderingDefault(false);

            // 機種CSV等の相対パスはプログラムフォルダ基準
            Environment.CurrentDirectory = Application.StartupPath;

            // 表示言語(未設定ならOSの言語)
            if (!string.IsNullOrEmpty(AppSettings.LanguageCulture))
            {
                Thread.CurrentThread.CurrentUICulture = new CultureInfo(AppSettings.LanguageCulture);
            }

            ThreadPool.GetMinThreads(out _, out int ioThreads);
            ThreadPool.SetMinThreads(Settings.Default.MinWorkerThreads, ioThreads);

            FunctionManager.Instance.LogLevel = (Interfaces.LogLevel)Enum.Parse(typeof(Interfaces.LogLevel), AppSettings.LogLevelSetting.ToString());

            // 終了済みプロセスの床画像一時フォルダを削除
            FloorImageUtility.DeleteNonUsedTempProcDirs();

            // 機種データ読み込み(1回のみ)
            KisyuModel.ReadData();
            KisyuData.ReadData();

            frmMain mainForm = new frmMain();
            while (true)
            {
                frmInit initForm = new frmInit();
                initForm.ShowDialog();
                if (initForm.InitResult == frmInit.InitResultList.Abort)
                {
                    return;
                }
                if (initForm.InitResult == frmInit.InitResultList.Create)
                {
                    mainForm.MainController.CreateNew();
                    break;
                }
                // 開けなかった場合は初期画面に戻る
                if (mainForm.MainController.OpenFile())
                {
                    break;
                }
            }

            Application.Run(mainForm);
        }
    }
}
