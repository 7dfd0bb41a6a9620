/*
 * Reads license rows from a CSV layout with Japanese column titles. isFormError checks that the
 * header row has the expected titles at fixed positions, and getLicenseData turns each data row
 * into a LicenseCSVFileData entry in the shared m_fileDataList. If an extension controller serial
 * is present, it replaces the central controller serial. The license name is converted to a
 * numeric ID through a fixed lookup table. A row is dropped if its central serial is empty, its
 * license name is unknown, or any other exception occurs, and a repeated serial and ID pair is
 * ignored, so the first occurrence wins.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace ISTool.GUI.Controller
{
    public class LicenseCSVFileReader_JA : LicenseCSVFileReader
    {

        private const string SERIAL_NO_PARENT_JA = "集中コントローラシリアル番号";
        private const string SERIAL_NO_SUB_JA = "拡張コントローラシリアル番号";
        private const string LICENSE_NAME_JA = "ライセンス名称";
        private const string LICENSE_NO_JA = "ライセンス番号";

        /// <summary>
        /// Zero-based column indexes used by both the header check and the row read, so a layout
        /// change must update both together.
        /// </summary>
        private const int SERIAL_NO_PARENT_JA_POS = 15;
        private const int SERIAL_NO_SUB_JA_POS = 17;
        private const int LICENSE_NAME_JA_POS = 19;
        private const int LICENSE_NO_JA_POS = 22;

        /// <summary>
        /// Maps each Japanese license name to the number stored as LicenseID; a name not listed
        /// here makes the lookup throw, and the catch in getLicenseData then drops the row.
        /// </summary>
        private static Dictionary<string, int> m_tbl_LicenseName_csv
            = new Dictionary<string, int>()
            {
                {"電力按分課金支援ライセンス", 3},
                {"省エネ制御ライセンス",  6},
                {"省エネピークカットライセンス",  11},
                {"汎用制御ライセンス",  12},
                {"連動制御ライセンス",  18},
                {"E制御ライセンス",  22},
                {"低温MELTOUCHライセンス",  31},
                {"高顕熱制御ライセンス",  32},
                {"BACnet接続ライセンス",  30},
                {"Web統合管理ライセンス",  33},
                {"DT-R接続ライセンス",  35},
                {"業務用ヒートポンプ給湯機",  21},
                {"スーパーユーザーライセンス",  25},
                {"ブラインクーラ接続", 38 }
            };

        /// <summary>
        /// Returns true as soon as any of the four expected titles is missing from its column;
        /// string Equals compares exactly, so extra spaces or different text fail the check.
        /// </summary>
        protected override bool isFormError(string[] values)
        {
            //集中コントローラシリアル番号がない場合はエラー
            if (!values[SERIAL_NO_PARENT_JA_POS].Equals(SERIAL_NO_PARENT_JA))
            {
                return true;
            }
            //拡張コントローラシリアル番号がない場合はエラー
            if (!values[SERIAL_NO_SUB_JA_POS].Equals(SERIAL_NO_SUB_JA))
            {
                return true;
            }
            //ライセンス名称がない場合はエラー
            if (!values[LICENSE_NAME_JA_POS].Equals(LICENSE_NAME_JA))
            {
                return true;
            }
            //ライセンス番号がない場合はエラー
            if (!values[LICENSE_NO_JA_POS].Equals(LICENSE_NO_JA))
            {
                return true;
            }
            return false;
        }

        protected override void getLicenseData(string[] values)
        {
            string serialNo = "";
            string licenseId = "";
            string licenseNo = "";
            try
            {
                //1行データ取得
                serialNo = values[SERIAL_NO_PARENT_JA_POS];
                if (serialNo.Equals(""))
                {
                    return;
                }
                // For example, a row with central serial A and extension serial B is stored under
                // B; with the extension column empty it is stored under A.
                if (!values[SERIAL_NO_SUB_JA_POS].Equals(""))
                {
                    serialNo = values[SERIAL_NO_SUB_JA_POS];
                }
                licenseId = toIndex_LicenseName(values[LICENSE_NAME_JA_POS]).ToString();
                licenseNo = values[LICENSE_NO_JA_POS];

                //1行データを格納
                LicenseCSVFileData saveData 
                    = createLicenseData(serialNo, licenseId, licenseNo);
                saveLicenseData(saveData);
            }
            catch
            {
                //例外は無視して処理続行
            }

        }

        /// <summary>
        /// Rows are treated as duplicates by serial and license ID only, so a later row with the
        /// same pair but a different license number is discarded; a null entry is not stored.
        /// </summary>
        private void saveLicenseData(LicenseCSVFileData saveData)
        {
            if (saveData == null)
            {
                return;
            }
            
            //データ重複チェック
            //一致したらデータ格納しない
            if (m_fileDataList.FirstOrDefault(
                d => d.SerialNo.Equals(saveData.SerialNo)
                 && d.LicenseID.Equals(saveData.LicenseID))
                != null)
            {
                return;
            }
            //重複しない場合はデータ格納
            m_fileDataList.Add(saveData);
        }


        //ライセンス名称から数値に変換する
        private static int toIndex_LicenseName(string value)
        {
            return m_tbl_LicenseName_csv[value];
        }
    }
}
