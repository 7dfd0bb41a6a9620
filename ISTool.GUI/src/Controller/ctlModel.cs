/*
 * Holds the current CcData together with its per-controller authentication state and open file,
 * plus flags for unsaved and unsent changes. The constructor builds an empty model for the
 * configured country and seeds AuthInfo from its controllers. SetDataModel only swaps the model
 * and leaves AuthInfo's entries as they were until RenewScComposition is called. The Enumerate
 * methods filter the model's controllers into ComboBoxData arrays for selection lists.
 */
using CcModel;
using System.IO;
using System.Linq;
using ISTool.GUI.FormData;

namespace ISTool.GUI.Controller
{
    /// <summary>
    /// 現在のデータモデル(CcData)を保持する。
    /// </summary>
    public class ctlModel
    {
        /// <summary>
        /// 保持しているデータモデルを返す。
        /// </summary>
        public CcData DataModel { get; private set; }
        /// <summary>
        /// 認証情報の管理
        /// </summary>
        public AuthInfoManager AuthInfo { get; private set; }
        /// <summary>
        /// ファイルの管理
        /// </summary>
        public FileInfoManager FileInfo { get; private set; }

        /// <summary>
        /// ファイルの変更を管理する
        /// </summary>
        public bool IsDataChanged { get; set; } = false;
        /// <summary>
        /// データ送信を管理する
        /// </summary>
        public bool IsDataNotSend { get; set; } = false;
        /// <summary>
        /// データモデルを初期化する
        /// </summary>
        public ctlModel()
        {
            this.DataModel = CreateCcModel();

            AuthInfo = new AuthInfoManager();
            // Registering the model's controllers here means GetAuthData returns an entry for each
            // of them from the start.
            AuthInfo.RenewScComposition(DataModel.CCs.ToArray());

            FileInfo = new FileInfoManager();
        }
        /// <summary>
        /// ToolModel の初期化
        /// </summary>
        /// <returns></returns>
        public static CcData CreateCcModel()
        {
            var country = CountryList.OTHER;
            // Only JA and NA map to their own country list; any other setting falls to OTHER.
            switch (AppSettings.CountrySetting) {
                case AppSettings.Country.JA:
                    country = CountryList.JA;
                    break;
                case AppSettings.Country.NA:
                    country = CountryList.NA;
                    break;
                default:
                    country = CountryList.OTHER;
                    break;
            }
            return new CcData(country);
        }

        public void SetDataModel(CcData model)
        {
            this.DataModel = model;
        }

        public ComboBoxData[] EnumerateCCs() {
            return EnumerateCCs(cc => true);
        }
        public ComboBoxData[] EnumerateParentCCs() {
            return EnumerateCCs(cc => (cc is ParentCC));
        }
        public ComboBoxData[] EnumerateMnetCCs() {
            return EnumerateCCs(cc => cc.UseMnet);
        }
        public ComboBoxData[] EnumerateAccountCCs() {
            return EnumerateCCs(cc => cc.UseApportion);
        }
        public ComboBoxData[] EnumerateAccountSubCCs() {
            // Tests the parent's UseApportion, not the sub controller's own.
            return EnumerateCCs(cc => (cc is SubCC) && ((SubCC)cc).ParentCc.UseApportion);
        }

        public ComboBoxData[] EnumerateCCs(System.Func<CC, bool> predicate) {
            var datalist = new System.Collections.Generic.List<ComboBoxData>();
            // Order follows DataModel.CCs, and when nothing matches the result is an empty array,
            // not null.
            foreach (CC cc in DataModel.CCs.Where(predicate)) {
                datalist.Add(new ComboBoxData(cc));
            }
            return datalist.ToArray();
        }

    }
}
