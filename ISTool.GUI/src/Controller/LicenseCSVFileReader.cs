using Microsoft.VisualBasic.FileIO;
using System;
using System.Collections.Generic;
using System.Text;

namespace ISTool.GUI.Controller
{
    /// <summary>
    /// ライセンス番号登録CSVの1行分
    /// </summary>
    public class LicenseCSVFileData
    {
        public string SerialNo { get; private set; }
        public string LicenseID { get; private set; }
        public string LicenseNo { get; set; }

        public LicenseCSVFileData(string serialNo, string licenseId, string licenseNo)
        {
            SerialNo = serialNo;
            LicenseID = licenseId;
            LicenseNo = licenseNo;
        }
    }

    /// <summary>
    /// ライセンス番号登録CSVファイル読み込み (書式は派生クラス)
    /// </summary>
    public abstract class LicenseCSVFileReader
    {
        protected List<LicenseCSVFileData> m_fileDataList = new List<LicenseCSVFileData>();

        public IEnumerable<LicenseCSVFileData> CSVFileDatas { get { return m_fileDataList; } }

        /// <summary>
        /// 1行目を見出しとして書式を確認し、2行目以降を読み込む
        /// </summary>
        /// <returns>false: 読み込めない・書式エラー</returns>
        public bool ReadCSVFile(string path)
        {
            m_fileDataList.Clear();
            try
            {
                using (var parser = new TextFieldParser(path, Encoding.GetEncoding("Shift_JIS"), true))
                {
                    parser.TextFieldType = FieldType.Delimited;
                    parser.SetDelimiters(",");
                    if (parser.EndOfData || isFormError(parser.ReadFields())) return false;
                    while (!parser.EndOfData)
                    {
                        getLicenseData(parser.ReadFields());
                    }
                }
                return true;
            }
            catch (Exception)
            {
                m_fileDataList.Clear();
                return false;
            }
        }

        protected LicenseCSVFileData createLicenseData(string serialNo, string licenseId, string licenseNo)
        {
            return new LicenseCSVFileData(serialNo, licenseId, licenseNo);
        }

        /// <summary>見出し行が書式と合わないとき true</summary>
        protected abstract bool isFormError(string[] values);

        /// <summary>データ行を読み込み m_fileDataList に加える</summary>
        protected abstract void getLicenseData(string[] values);
    }
}
