/*
 * Keeps, per CC, a sorted set of license entries for a registration form, each holding its license
 * number as six 4-character blocks. Construction creates an empty set for every CC and clears the
 * license data of every CC in the model. LoadFromModel rebuilds a CC's set from its FunctionList,
 * keeping typed numbers only for licenses whose registration result is Default or MonitorSuccess.
 * SetLicenseNo and SetLicenseNoAll write the joined numbers back to the model. A set that is still
 * empty marks a CC not yet filled, which IsEndMonitor and GetMonitorErrCount count.
 */
using CcModel;
using ISTool.GUI.Controller;
using ISTool.GUI.Resources.StringResource;
using System;
using System.Collections.Generic;
using System.Linq;

namespace ISTool.GUI.FormData
{
    /// <summary>
    /// ライセンス登録データ
    /// </summary>
    public class RegistLicenseData
    {
        #region 定数
        /// <summary>
        /// IsLengthError measures the joined blocks against this length, which is six blocks of
        /// LICENSE_NO_SPLIT_LEN.
        /// </summary>
        public const int LICENSE_NO_LEN = 24; //ライセンス番号：ハイフンなし24桁
        public const int LICENSE_NO_SPLIT_LEN = 4; //ライセンス番号：1ブロック4桁
        #endregion
        #region ライセンスＩＤ
        public enum LicenseIDList
        {
            Account = 0,
            SaveEnergyControl = 1,
            SaveEnergyControl_Peakcut = 2,
            IndividualBrowser = 3,
            Maintenance_Simple = 4,
            Maintenance_Full = 5,
            GeneralContactPLC = 6,
            LicensePack_Energy = 7,
            InterLockControl = 8,
            EControl = 9,
            SuperUser = 10,
            OutdoorDriveMonitor = 11,
            MaintenanceMonitor = 12,
            LicensePack_RMI = 13,
            ColdMeltouch = 14,
            HighSensibleHeatControl = 15,
            BACnet = 16,
            NewWebBrowser = 17,
            DTRConnect = 18,
            HeatPumpWaterHeater = 19,
            BrainCooler = 20,
        }
        #endregion
        #region ライセンス情報
        /// <summary>
        /// Ordered by DispOrderNo through CompareTo; in a SortedSet two entries with the same order
        /// number count as equal, so the second Add is dropped.
        /// </summary>
        public class RegistLicenseInfo : IComparable<RegistLicenseInfo>
        {
            public LicenseIDList LicenseID { get; set; }
            public string LicenseName { get; set; }
            public string UseState { get; set; }
            public string[] LicenseNo { get; set; }
            public int DispOrderNo { get; set; }

            public RegistLicenseInfo(LicenseIDList id, string name, string state, string[] no, int OrderNo)
            {
                LicenseID = id;
                LicenseName = name;
                UseState = state;
                LicenseNo = no;
                DispOrderNo = OrderNo;
            }
            public string GetLicenseNo()
            {
                string licenseNo = "";

                // Joins the blocks with no separator, so six empty blocks give an empty string.
                foreach (string str in LicenseNo)
                {
                    licenseNo += str;
                }
                return licenseNo;
            }

            public void SetLicenseNo(string no)
            {
                // Needs at least 24 characters or Substring throws ArgumentOutOfRangeException,
                // and characters after the 24th are ignored; "123456789012345678901234" gives
                // "1234", "5678", "9012", "3456", "7890", "1234".
                string[] newNo = new string[6]{ 
                    no.Substring(0 ,4),  no.Substring(4 ,4), no.Substring(8 ,4),
                    no.Substring(12,4), no.Substring(16,4), no.Substring(20,4) };
                LicenseNo = newNo;
            }

            public bool IsLengthError()
            {
                int str_len = GetLicenseNo().Length;
                // Only a partly entered number is an error: empty is allowed, 20 characters is an
                // error, 24 is not.
                return (str_len != 0 && str_len < LICENSE_NO_LEN);
            }

            public int CompareTo(RegistLicenseInfo other)
            {
                // Ascending by display order.
                return DispOrderNo - other.DispOrderNo;
            }
        }
        #endregion

        private CcData DataModel;
        /// <summary>
        /// One set per CC, keyed by form ID; the keys are fixed by ClearData from the CCs present
        /// at that time, and the indexing methods throw KeyNotFoundException for any other ID.
        /// </summary>
        private Dictionary<CcID_form, SortedSet<RegistLicenseInfo>> LicenseDataList;

        public RegistLicenseData(CcData data)
        {
            DataModel = data;

            // The form sets start empty and every CC's license data in the model is cleared.
            ClearData();
            ClearModelLicense();
        }

        public void ClearData()
        {
            LicenseDataList = new Dictionary<CcID_form, SortedSet<RegistLicenseInfo>>();

            foreach (CcID ccNo in DataModel.CCs.Select((c)=>c.ID))
            {
                LicenseDataList[(CcID_form)ccNo] = new SortedSet<RegistLicenseInfo>();
            }
        }

        public void ClearModelLicense()
        {
            foreach (CC model in DataModel.CCs)
            {
                model.FunctionList.ClearLicenseData();
            }
        }
        
        public void LoadFromModel(IEnumerable<CcID_form> ccNoList)
        {
            foreach (CcID_form ccNo_form in ccNoList)
            {
                CcID ccNo = (CcID)ccNo_form;
                //現在のライセンス情報を取得
                SortedSet<RegistLicenseInfo> licenceInfo = LicenseDataList[(CcID_form)ccNo];

                //新しいライセンス情報を作成
                SortedSet<RegistLicenseInfo> newLicenseInfo = new SortedSet<RegistLicenseInfo>();

                CC model = DataModel.FindCC(ccNo);
                // A CC whose FunctionList has no indexes keeps its current set unchanged.
                if (model.FunctionList.Indexes.Count() != 0)
                {
                    foreach (FunctionList.LicenseIndexList index in model.FunctionList.Indexes)
                    {
                        FunctionList.FunctionListInfo initialInfo = model.FunctionList.GetLisenceInfo(index);

                        LicenseIDList licenseIndex = ctlRegistLicense.toForm_LicenseID(index);

                        // Licenses not enabled for this CC type, AE200 or not, are left out of the
                        // new set.
                        if (!ctlRegistLicense.IsEnableLicense(licenseIndex, model.IsAE200)) {continue;}

                        string licenseName = ctlRegistLicense.toString_LicenseName(licenseIndex);
                        string useState = ctlRegistLicense.toString_LisenceStatus(initialInfo);
                        int dispNo = ctlRegistLicense.GetOrderNo(licenseIndex);

                        //ライセンス番号
                        string[] no = new string[] { "", "", "", "", "", "" };

                        // The number typed earlier is kept only when the registration result is
                        // Default or MonitorSuccess, otherwise the blocks start empty; the kept
                        // array is the same instance as the old entry's.
                        if (initialInfo.RegistResult == FunctionList.RegistResultList.Default
                            || initialInfo.RegistResult == FunctionList.RegistResultList.MonitorSuccess)
                        {
                            RegistLicenseInfo licence = licenceInfo.FirstOrDefault((l) => l.LicenseID == licenseIndex);
                            if (licence != null) { no = licence.LicenseNo; }
                        }

                        //新しいライセンス情報を生成
                        newLicenseInfo.Add(new RegistLicenseInfo(
                            licenseIndex, licenseName, useState, no, dispNo));
                    }
                    // The old set is replaced as a whole, so licenses no longer listed disappear
                    // from the form data.
                    LicenseDataList[(CcID_form)ccNo] = newLicenseInfo;
                }
            }
        }
        
        public bool SetLicenseNoAll()
        {
            bool setFlg = false;
            // Every CC is processed, even after one has already returned true.
            foreach (CcID_form ccNo_form in LicenseDataList.Keys)
            {
                CcID ccNo = (CcID)ccNo_form;
                if (SetLicenseNo((CcID_form)ccNo))
                {
                    setFlg = true;
                }
            }
            return setFlg;
        }
        public bool SetLicenseNo(CcID_form ccNo)
        {
            // Returns false for an unknown CC, a CC missing from the model, or when every license
            // number is empty.
            if (!LicenseDataList.ContainsKey(ccNo)) { return false; }

            CC model = DataModel.FindCC((CcID)ccNo);
            if (model == null) { return false; }

            bool setFlg = false;
            //フォーム使用データ
            foreach (RegistLicenseInfo license in (LicenseDataList[ccNo]))
            {
                //ライセンス番号
                string no = license.GetLicenseNo();

                // Every license is written, including empty numbers; only non-empty ones set the
                // return flag.
                model.FunctionList.SetLicenseNo(ctlRegistLicense.toModel_LicenseID(license.LicenseID), no);
                if (!no.Equals(""))
                {
                    setFlg = true;
                }
            }
            return setFlg;
        }

        public bool IsEndMonitor(CcID ccNo)
        {
            // A non-empty set means LoadFromModel found licenses for this CC.
            return LicenseDataList[(CcID_form)ccNo].Count != 0;
        }


        public int GetMonitorErrCount()
        {
            int errCount = 0;
            List<CcID> ccNoList = DataModel.CCs.Select((c)=>c.ID).ToList();

            foreach (CcID ccNo in ccNoList)
            {
                // Counts CCs in the model whose set is still empty.
                if (!IsEndMonitor(ccNo)) { errCount++; }
            }
            return errCount;
        }

        public bool CheckInputError(IEnumerable<CcID_form> ccNoList,
            out Dictionary<CcID_form, List<string>> errorList)
        {
            bool ret = false;
            errorList = new Dictionary<CcID_form, List<string>>();

            foreach (CcID_form ccNo in ccNoList)
            {
                foreach (RegistLicenseInfo license in LicenseDataList[ccNo])
                {
                    if (license.IsLengthError())
                    {
                        // Only CCs with at least one length error get a key, listing their license
                        // names.
                        if (!errorList.ContainsKey(ccNo))
                        {
                            errorList[ccNo] = new List<string>();
                        }
                        errorList[ccNo].Add(license.LicenseName);
                        ret = true;
                    }
                }
            }
            return ret;
        }

        public string GetNumber(CcID ccNo)
        {
            return DataModel.FindCC(ccNo).SystemData.Number;
        }
        public string GetVersion(CcID ccNo)
        {
            CC model = DataModel.FindCC(ccNo);
            string version = "";

            // Empty only when both Version and VersionIF are blank after trimming; otherwise the
            // untrimmed values are joined, e.g. "1.00" and "" give "1.00()".
            if(!(model.SystemData.Version.Trim().Equals("") && model.SystemData.VersionIF.Trim().Equals("")))
            { version = model.SystemData.Version + "(" + model.SystemData.VersionIF + ")"; }

            return version;
        }

        public SortedSet<RegistLicenseInfo> GetLicenseList(CcID ccNo)
        {
            // Returns the stored set itself, so the caller's changes to its entries are seen by
            // SetLicenseNo and CheckInputError.
            return LicenseDataList[(CcID_form)ccNo];
        }

        public RegistLicenseInfo GetLicenseInfo(CcID ccNo, LicenseIDList idx)
        {
            // Null when the CC's set has no entry with that ID.
            return LicenseDataList[(CcID_form)ccNo].FirstOrDefault((l) => l.LicenseID == idx);
        }
    }
}
