/*
 * Reads license rows from a CSV layout whose header has the G50_SERIAL_NO, G50_SW_ID and
 * G50_PIN_KEY titles at fixed positions. isFormError validates the header. getLicenseData copies
 * the serial, license ID and license number from each data row unchanged into entries in the
 * shared m_fileDataList. A row that repeats a stored serial and ID pair overwrites the stored
 * license number instead of being ignored, so the last occurrence wins.
 */
using System;
using System.Linq;

namespace ISTool.GUI.Controller
{
    public class LicenseCSVFileReader_Other : LicenseCSVFileReader
    {

        private const string SERIAL_NO_OTHER = "G50_SERIAL_NO";
        private const string LICENSE_ID_OTHER = "G50_SW_ID";
        private const string LICENSE_NO_OTHER = "G50_PIN_KEY";

        /// <summary>
        /// Zero-based column indexes shared by the header check and the row read.
        /// </summary>
        private const int SERIAL_NO_OTHER_POS = 23;
        private const int LICENSE_ID_OTHER_POS = 24;
        private const int LICENSE_NO_OTHER_POS = 27;


        protected override bool isFormError(string[] values)
        {
            //G50_SERIAL_NOがない場合はエラー
            if (!values[SERIAL_NO_OTHER_POS].Equals(SERIAL_NO_OTHER))
            {
                return true;
            }
            //G50_SW_IDがない場合はエラー
            if (!values[LICENSE_ID_OTHER_POS].Equals(LICENSE_ID_OTHER))
            {
                return true;
            }
            //G50_PIN_KEYがない場合はエラー
            if (!values[LICENSE_NO_OTHER_POS].Equals(LICENSE_NO_OTHER))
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
                serialNo = values[SERIAL_NO_OTHER_POS];
                // Rows with an empty serial are skipped; any exception, such as a row too short
                // for these indexes, is swallowed by the catch and only that row is lost.
                if (serialNo.Equals(""))
                {
                    return;
                }
                licenseId = values[LICENSE_ID_OTHER_POS];
                licenseNo = values[LICENSE_NO_OTHER_POS];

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
        /// Keyed on serial and license ID: two rows for serial S and ID 5 with numbers X then Y
        /// leave one entry holding Y.
        /// </summary>
        private void saveLicenseData(LicenseCSVFileData saveData)
        {
            if(saveData == null)
            {
                return;
            }

            //データ重複チェック
            var src = m_fileDataList.FirstOrDefault(
                d => d.SerialNo.Equals(saveData.SerialNo) 
                && d.LicenseID.Equals(saveData.LicenseID));
            if (src != null)
            {
                //重複した場合は上書き
                src.LicenseNo = saveData.LicenseNo;
                return;
            }
            //重複しない場合はデータ格納
            m_fileDataList.Add(saveData);
        }

    }
}
