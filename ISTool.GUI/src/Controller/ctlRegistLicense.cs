/*
 * Fills the license-registration screen data with license numbers read from a CSV file, reads the
 * current license state from one or all connected controllers, and sends license registrations to
 * them. Each license passes through static, country-dependent tables: they map numeric license
 * indexes and model license IDs to screen license IDs, decide which IDs a device type may use, and
 * supply the display mark and name. Reading and sending both go through private helpers that first
 * clear the shared ErrorMessage and then fill it only when the operation fails or a license fails
 * to register. The batch send covers only controllers for which the screen data's IsEndMonitor
 * check returns true.
 */
using ISTool.GUI.Interfaces;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;

namespace ISTool.GUI.Controller
{
    /// <summary>
    /// ライセンス登録制御クラス
    /// </summary>
    internal class ctlRegistLicense
    {
        /// <summary>
        /// モデルオブジェクト
        /// </summary>
        private ctlModel m_model;

        /// <summary>
        /// ライセンス登録画面のデータ
        /// </summary>
        private ISTool.GUI.FormData.RegistLicenseData m_frmData;

        /// <summary>
        /// 親フォーム
        /// </summary>
        private System.Windows.Forms.Form m_parent;

        /// <summary>
        /// ライセンス番号登録CSVファイル読み込みモジュール
        /// </summary>
        private LicenseCSVFileReader m_csvReader;
        

        #region プロパティ
        /// <summary>
        /// エラーメッセージ
        /// </summary>
        private string m_errorMassage = "";
        /// <summary>
        /// Both monitorLisence and transmitLisence reset this text at their start, so it only ever
        /// describes the most recent read or send and is empty after one that succeeded without
        /// registration errors.
        /// </summary>
        public string ErrorMessage
        {
            get { return this.m_errorMassage; }
        }
        /// <summary>
        /// Counts the entries of the name table, which has 21, rather than the licenses allowed for
        /// the current country or device type, so the value is the same under every country
        /// setting.
        /// </summary>
        public static int LicenseCount
        {
            get { return m_tbl_LicenseName.Count; }
        }
        #endregion

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public ctlRegistLicense(ctlModel model, System.Windows.Forms.Form parent, ISTool.GUI.FormData.RegistLicenseData formData)
        {
            // The model supplies the controller list used to match CSV serial numbers and to look
            // up controllers by ID. The parent form is passed to every monitor and transmit
            // controller created later. The form data receives license numbers and answers
            // IsEndMonitor for the batch send.
            this.m_model = model;
            this.m_parent = parent;
            this.m_frmData = formData;
            // The reader variant is fixed here from the country setting: JA gets the JA reader and
            // every other country, NA included, gets the other reader. A later change of the
            // setting does not swap the reader held by an existing instance.
            if (AppSettings.CountrySetting == AppSettings.Country.JA)
            {
                m_csvReader = new LicenseCSVFileReader_JA();
            }
            else
            {
                m_csvReader = new LicenseCSVFileReader_Other();
            }
        }

        /// <summary>
        /// ライセンス番号登録CSVファイル読み込み
        /// </summary>
        /// <param name="path">CSVファイルパス</param>
        /// <returns></returns>
        public bool ReadCSVFile(string path)
        {
            // The reader's result is returned unchanged. Rows skipped below do not make it false:
            // these are rows with an unknown serial number, an unknown or disallowed license, no
            // matching screen entry, or an unlimited license.
            bool result = this.m_csvReader.ReadCSVFile(path);
            if (result)
            {
                // Each row is handled on its own and in file order, so several rows for the same
                // controller and license each reach SetLicenseNo one after another.
                foreach (var fileData in this.m_csvReader.CSVFileDatas)
                {
                    // 機番チェック
                    CcModel.CC cc = m_model.DataModel.CCs.FirstOrDefault(c => c.SystemData.Number.Equals(fileData.SerialNo));
                    // The serial number is compared with string Equals, so it must match the
                    // controller's number exactly, including case and any surrounding spaces. Rows
                    // for devices that are not in the model are dropped here.
                    if (cc == null) continue;

                    // ラインセンスID種別チェック
                    if (!m_tbl_LisenceIndex.Keys.Any(t => t.ToString().Equals(fileData.LicenseID)))
                        continue;
                    // The check above compares the text of each index-table key with the CSV
                    // value, so only the exact decimal forms of the listed indexes pass: "10"
                    // passes, but "010" or " 10" does not. That guard keeps Convert.ToInt32 and
                    // the dictionary lookup here from throwing. Example: "10" becomes 10, which
                    // maps to Maintenance_Full. IsEnableLicense then drops the row if the current
                    // country and device type do not allow that license.
                    FormData.RegistLicenseData.LicenseIDList license
                        = toForm_LicenseIndex(Convert.ToInt32(fileData.LicenseID));

                    // 使用可能ライセンス判定
                    if (!IsEnableLicense(license, cc.IsAE200)) continue;

                    string licenseNo = fileData.LicenseNo;
                    // The entry is looked up by controller ID and screen license ID. A null result
                    // leaves the row unused.
                    var info = this.m_frmData.GetLicenseInfo(cc.ID, license);

                    // UseState is compared with the same resource text that toString_LisenceStatus
                    // returns for an enabled, unlimited license, so such licenses receive no
                    // number from the file.
                    if (info != null
                        && !info.UseState.Equals(Resources.StringResource.Resources_Etc.LicenseState_Enable_UnLimited)) //使用期間無制限は参照のみ
                    {
                        info.SetLicenseNo(licenseNo);
                    }
                }
            }
            return result;
        }

        /// <summary>
        /// ライセンス情報取得読み込み(差分ボタンクリック時)
        /// </summary>
        /// <returns></returns>
        public FunctionMonitorResult MonitorLisenceDiff(CcModel.CcID ccID)
        {
            // Wrapping the single ID in a list lets the single-controller read and the batch read
            // share one path.
            return monitorLisence(new List<CcModel.CcID>() { ccID });
        }

        /// <summary>
        /// ライセンス情報取得読み込み(一括ボタンクリック時)
        /// </summary>
        /// <returns></returns>
        public FunctionMonitorResult MonitorLisenceBatch()
        {
            // A lazy Select over every controller in the model. monitorLisence enumerates it while
            // clearing data and then hands the same sequence to the monitor call.
            return monitorLisence(this.m_model.DataModel.CCs.Select(c => c.ID));
        }

        /// <summary>
        /// ライセンス情報取得読み込み
        /// </summary>
        /// <param name="ccIDList">CCリスト</param>
        /// <returns></returns>
        private FunctionMonitorResult monitorLisence(IEnumerable<CcModel.CcID> ccIDList)
        {
            // Clearing first keeps the failure text of an earlier call from being shown after a
            // read that succeeds.
            this.m_errorMassage = "";
            ctlMonitor ctl = new ctlMonitor(this.m_model, this.m_parent);

            // 読み込み前にライセンスを初期化する
            foreach (var ccID in ccIDList)
            {
                // IDs with no matching controller are skipped when clearing, but they stay in the
                // sequence passed to the monitor call.
                CcModel.CC cc = this.m_model.DataModel.FindCC(ccID);
                if (cc != null)
                {
                    // Clearing has to come before the monitor call; done afterwards, it would
                    // erase the license data that this read has just fetched.
                    cc.FunctionList.ClearLicenseData();
                }
            }

            // Runs MonitorRegistPIN for every ID in the list, with null as the last argument. The
            // result is returned to the caller as is.
            FunctionMonitorResult result = ctl.DoFunctionMonitorNotStop(
                ccIDList, Functions.MonitorRegistPIN, null
            );
            // Only MonitorFailed fills ErrorMessage; every other result leaves it empty.
            if (result == FunctionMonitorResult.MonitorFailed)
            {
                this.m_errorMassage = ctl.createErrorMessage();
            }

            return result;
        }

        /// <summary>
        /// ライセンス情報転送(差分ボタンクリック時)
        /// </summary>
        /// <returns></returns>
        public FunctionTransmitResult TransmitLisenceDiff(CcModel.CcID ccID)
        {
            // Same single-ID wrapping as the read side, so the single and batch sends share
            // transmitLisence.
            return transmitLisence(new List<CcModel.CcID>() { ccID });
        }

        /// <summary>
        /// ライセンス情報転送(一括ボタンクリック時)
        /// </summary>
        /// <returns></returns>
        public FunctionTransmitResult TransmitLisenceBatch()
        {
            // Controllers for which IsEndMonitor is false are left out entirely: they get no reset
            // of registration results and no send. If none qualify, transmitLisence still runs
            // with an empty list.
            List<CcModel.CcID> ccIDList = new List<CcModel.CcID>();
            foreach(var ccID in this.m_model.DataModel.CCs.Select(c => c.ID))
            {
                if(this.m_frmData.IsEndMonitor(ccID))
                {
                    ccIDList.Add(ccID);
                }
            }
            
            return transmitLisence(ccIDList);
        }

        /// <summary>
        /// ライセンス情報転送
        /// </summary>
        /// <param name="ccIDList">CCリスト</param>
        /// <returns></returns>
        private FunctionTransmitResult transmitLisence(IEnumerable<CcModel.CcID> ccIDList)
        {
            // Reset so that neither a transmit failure nor registration errors from an earlier
            // send carry over into this result.
            this.m_errorMassage = "";
            foreach(var ccID in ccIDList)
            {
                CcModel.CC cc = this.m_model.DataModel.FindCC(ccID);
                if(cc != null)
                {
                    // InitRegistResult runs before sending so that the RegistErr values later
                    // checked by createRegistLicenseErrorMessage come from this send and not from
                    // an earlier one.
                    cc.FunctionList.InitRegistResult();
                }
            }
            // A new transmit controller is made for each call; its ComErrCCs are read after the
            // send finishes.
            ctlTransmit ctl = new ctlTransmit(this.m_model, this.m_parent);
            FunctionTransmitResult result = ctl.DoTransmitRegistLicense(ccIDList);
            // Only TransmitFailed fills the message at this point; other results leave it empty
            // until the registration check below.
            if (result == FunctionTransmitResult.TransmitFailed)
            {
                this.m_errorMassage = ctl.createErrorMessage();
            }

            // ComErrCCs is passed so that controllers with communication errors are left out of
            // the per-license registration error list.
            string errorMessage = createRegistLicenseErrorMessage(ccIDList, ctl.ComErrCCs);
            if (!errorMessage.Equals(""))
            {
                // Registration errors are appended after any transmit error text. They turn the
                // result into TransmitFailed even when the send itself succeeded, so the result
                // alone does not tell a transmission failure from a license that failed to
                // register.
                this.m_errorMassage += errorMessage;
                result = FunctionTransmitResult.TransmitFailed;
            }
            return result;
        }

        /// <summary>
        /// 登録エラーライセンスメッセージ作成
        /// </summary>
        /// <param name="ccIDList">送信対象CCIDリスト</param>
        /// <param name="errIDList">登録エラー発生した機の情報</param>
        /// <returns></returns>
        private string createRegistLicenseErrorMessage(IEnumerable<CcModel.CcID> ccIDList, IEnumerable<CcID_form> errIDList)
        {
            // isError records whether any controller added lines, because the builder already
            // holds the header line and so cannot be tested for emptiness.
            bool isError = false;
            StringBuilder builder = new StringBuilder();
            builder.AppendLine(ISTool.GUI.Resources.StringResource.Resources_Msg.Msg_RegistLicense_Err_RegistError);
            //機器単位チェック
            foreach (var ccID in ccIDList)
            {
                // Each ID is rebuilt as a CcID_form from its number and sub-number so that it can
                // be matched with Equals against the communication-error list; a match skips that
                // controller.
                CcID_form ccNoForm = new CcID_form(ccID.CcNo, ccID.CcSubNo);
                //通信エラー対象機は非処理
                if (errIDList.Any(e => e.Equals(ccNoForm))) continue;

                // IDs with no controller in the model add nothing to the message.
                CcModel.CC cc = this.m_model.DataModel.FindCC(ccID);
                if (cc != null)
                {
                    List<string> errorNameList = new List<string>();
                    //ライセンス単位チェック
                    foreach (FormData.RegistLicenseData.LicenseIDList licenseID in System.Enum.GetValues(typeof(FormData.RegistLicenseData.LicenseIDList)))
                    {
                        // Every LicenseIDList value is checked in enum order, whatever the
                        // country. Each is converted to the model ID through toModel_LicenseID and
                        // looked up, and only licenses that are present and marked RegistErr are
                        // collected.
                        var license = cc.FunctionList.GetLisenceInfo(toModel_LicenseID(licenseID));
                        if (license != null
                            && license.RegistResult == CcModel.FunctionList.RegistResultList.RegistErr)
                        {
                            // Collected names carry the country mark, so under JA an Account error
                            // reads as "(1)" followed by the Account name.
                            errorNameList.Add(toString_LicenseName(licenseID));
                        }
                    }

                    if (errorNameList.Count > 0)
                    {
                        // Example for one controller under JA with Account and BACnet errors: the
                        // header, then the CC-number label followed by the ID and the serial
                        // number in parentheses, then the license label, then "(1)" and "(10)"
                        // entries with their names. Each entry is indented by four spaces.
                        builder.AppendLine(ISTool.GUI.Resources.StringResource.Resources_Msg.Label_CCNo + cc.ID.ToString() + "(" + cc.SystemData.Number + ")");
                        builder.AppendLine(ISTool.GUI.Resources.StringResource.Resources_Msg.Label_License);
                        foreach(var errorName in errorNameList)
                        {
                            builder.AppendLine("    " + errorName);
                        }
                        // Set once per controller that contributed lines; controllers without
                        // errors add nothing, not even their number.
                        isError = true;
                    }
                }
            }

            if (!isError)
            {
                // Without any controller lines the header is dropped and an empty string is
                // returned, which transmitLisence treats as no registration error.
                builder.Clear();
            }
            return builder.ToString();
        }

        #region ライセンス関連

        /// <summary>
        /// 各国対応用変換テーブル(Key:モノリシックのライセンスID,Value:CAN-CCのライセンスID)関連
        /// </summary>
        private static Dictionary<CcModel.FunctionList.LicenseIndexList, FormData.RegistLicenseData.LicenseIDList> m_tbl_LicenseID = new Dictionary<CcModel.FunctionList.LicenseIndexList, FormData.RegistLicenseData.LicenseIDList>()
        {
            { CcModel.FunctionList.LicenseIndexList.Account, FormData.RegistLicenseData.LicenseIDList.Account },
            { CcModel.FunctionList.LicenseIndexList.SaveEnergyControl, FormData.RegistLicenseData.LicenseIDList.SaveEnergyControl },
            { CcModel.FunctionList.LicenseIndexList.SaveEnergyControl_Peakcut, FormData.RegistLicenseData.LicenseIDList.SaveEnergyControl_Peakcut },
            { CcModel.FunctionList.LicenseIndexList.IndividualBrowser, FormData.RegistLicenseData.LicenseIDList.IndividualBrowser },
            { CcModel.FunctionList.LicenseIndexList.Maintenance_Simple, FormData.RegistLicenseData.LicenseIDList.Maintenance_Simple },
            { CcModel.FunctionList.LicenseIndexList.Maintenance_Full, FormData.RegistLicenseData.LicenseIDList.Maintenance_Full },
            { CcModel.FunctionList.LicenseIndexList.GeneralContactPLC, FormData.RegistLicenseData.LicenseIDList.GeneralContactPLC },
            { CcModel.FunctionList.LicenseIndexList.LicensePack_Energy, FormData.RegistLicenseData.LicenseIDList.LicensePack_Energy },
            { CcModel.FunctionList.LicenseIndexList.InterLockControl, FormData.RegistLicenseData.LicenseIDList.InterLockControl },
            { CcModel.FunctionList.LicenseIndexList.EControl, FormData.RegistLicenseData.LicenseIDList.EControl },
            { CcModel.FunctionList.LicenseIndexList.SuperUser, FormData.RegistLicenseData.LicenseIDList.SuperUser },
            { CcModel.FunctionList.LicenseIndexList.OutdoorDriveMonitor, FormData.RegistLicenseData.LicenseIDList.OutdoorDriveMonitor },
            { CcModel.FunctionList.LicenseIndexList.MaintenanceMonitor, FormData.RegistLicenseData.LicenseIDList.MaintenanceMonitor},
            { CcModel.FunctionList.LicenseIndexList.LicensePack_RMI, FormData.RegistLicenseData.LicenseIDList.LicensePack_RMI },
            { CcModel.FunctionList.LicenseIndexList.ColdMeltouch, FormData.RegistLicenseData.LicenseIDList.ColdMeltouch },
            { CcModel.FunctionList.LicenseIndexList.HighSensibleHeatControl, FormData.RegistLicenseData.LicenseIDList.HighSensibleHeatControl },
            { CcModel.FunctionList.LicenseIndexList.BACnet, FormData.RegistLicenseData.LicenseIDList.BACnet },
            { CcModel.FunctionList.LicenseIndexList.NewWebBrowser, FormData.RegistLicenseData.LicenseIDList.NewWebBrowser },
            { CcModel.FunctionList.LicenseIndexList.DTRConnect, FormData.RegistLicenseData.LicenseIDList.DTRConnect },
            { CcModel.FunctionList.LicenseIndexList.HeatPumpWaterHeater, FormData.RegistLicenseData.LicenseIDList.HeatPumpWaterHeater },
            { CcModel.FunctionList.LicenseIndexList.BrainCooler, FormData.RegistLicenseData.LicenseIDList.BrainCooler }
        };

        /// <summary>
        /// モノリシックのライセンスID(CcModel.FunctionList.LicenseIndexList)から
        /// CAN-CCのライセンスID(FormData.RegistLicenseData.LicenseIDList)に変換する。
        /// </summary>
        /// <param name="value">モノリシックのライセンスID</param>
        /// <returns>CAN-CCのライセンスID</returns>
        public static FormData.RegistLicenseData.LicenseIDList toForm_LicenseID(CcModel.FunctionList.LicenseIndexList value)
        {
            // The 21 pairs map one to one, and toModel_LicenseID searches the same table in
            // reverse. The indexer throws KeyNotFoundException for a model ID that is not in the
            // table.
            return m_tbl_LicenseID[value];
        }

        /// <summary>
        /// 各国対応用ライセンスリスト(AE200)(CAN-CCのライセンスID)
        /// </summary>
        private static List<FormData.RegistLicenseData.LicenseIDList> m_lst_LicenseID_AE200_JA = new List<FormData.RegistLicenseData.LicenseIDList>()
        {
            FormData.RegistLicenseData.LicenseIDList.Account,
            FormData.RegistLicenseData.LicenseIDList.SaveEnergyControl,
            FormData.RegistLicenseData.LicenseIDList.SaveEnergyControl_Peakcut,
            FormData.RegistLicenseData.LicenseIDList.Maintenance_Full,
            FormData.RegistLicenseData.LicenseIDList.GeneralContactPLC,
            FormData.RegistLicenseData.LicenseIDList.InterLockControl,
            FormData.RegistLicenseData.LicenseIDList.EControl,
            FormData.RegistLicenseData.LicenseIDList.ColdMeltouch,
            FormData.RegistLicenseData.LicenseIDList.HighSensibleHeatControl,
            FormData.RegistLicenseData.LicenseIDList.BACnet,
            FormData.RegistLicenseData.LicenseIDList.NewWebBrowser,
            FormData.RegistLicenseData.LicenseIDList.DTRConnect,
            FormData.RegistLicenseData.LicenseIDList.HeatPumpWaterHeater,
            FormData.RegistLicenseData.LicenseIDList.SuperUser,
            FormData.RegistLicenseData.LicenseIDList.BrainCooler
        };

        /// <summary>
        /// 各国対応用ライセンスリスト(AE200)(CAN-CCのライセンスID)
        /// </summary>
        private static List<FormData.RegistLicenseData.LicenseIDList> m_lst_LicenseID_AE200_NA = new List<FormData.RegistLicenseData.LicenseIDList>()
        {
            FormData.RegistLicenseData.LicenseIDList.Account,
            FormData.RegistLicenseData.LicenseIDList.IndividualBrowser,
            FormData.RegistLicenseData.LicenseIDList.Maintenance_Simple,
            FormData.RegistLicenseData.LicenseIDList.Maintenance_Full,
            FormData.RegistLicenseData.LicenseIDList.GeneralContactPLC,
            FormData.RegistLicenseData.LicenseIDList.InterLockControl,
            FormData.RegistLicenseData.LicenseIDList.OutdoorDriveMonitor,
            FormData.RegistLicenseData.LicenseIDList.MaintenanceMonitor,
            FormData.RegistLicenseData.LicenseIDList.LicensePack_RMI,
            FormData.RegistLicenseData.LicenseIDList.BACnet,
        };

        /// <summary>
        /// 各国対応用ライセンスリスト(AE200)(CAN-CCのライセンスID)
        /// </summary>
        private static List<FormData.RegistLicenseData.LicenseIDList> m_lst_LicenseID_AE200_OTHER = new List<FormData.RegistLicenseData.LicenseIDList>()
        {
            FormData.RegistLicenseData.LicenseIDList.Account,
            FormData.RegistLicenseData.LicenseIDList.IndividualBrowser,
            FormData.RegistLicenseData.LicenseIDList.Maintenance_Simple,
            FormData.RegistLicenseData.LicenseIDList.Maintenance_Full,
            FormData.RegistLicenseData.LicenseIDList.GeneralContactPLC,
            FormData.RegistLicenseData.LicenseIDList.LicensePack_Energy,
            FormData.RegistLicenseData.LicenseIDList.InterLockControl,
            FormData.RegistLicenseData.LicenseIDList.SuperUser,
            FormData.RegistLicenseData.LicenseIDList.OutdoorDriveMonitor,
            FormData.RegistLicenseData.LicenseIDList.MaintenanceMonitor,
            FormData.RegistLicenseData.LicenseIDList.LicensePack_RMI,
            FormData.RegistLicenseData.LicenseIDList.BACnet,
            FormData.RegistLicenseData.LicenseIDList.NewWebBrowser,
        };

        /// <summary>
        /// 各国対応用ライセンスリスト(AE50)(CAN-CCのライセンスID)
        /// </summary>
        private static List<FormData.RegistLicenseData.LicenseIDList> m_lst_LicenseID_AE50_JA = new List<FormData.RegistLicenseData.LicenseIDList>()
        {
            FormData.RegistLicenseData.LicenseIDList.Account,
            FormData.RegistLicenseData.LicenseIDList.SaveEnergyControl,
            FormData.RegistLicenseData.LicenseIDList.SaveEnergyControl_Peakcut,
            FormData.RegistLicenseData.LicenseIDList.Maintenance_Full,
            FormData.RegistLicenseData.LicenseIDList.GeneralContactPLC,
            FormData.RegistLicenseData.LicenseIDList.InterLockControl,
            FormData.RegistLicenseData.LicenseIDList.EControl,
            FormData.RegistLicenseData.LicenseIDList.HighSensibleHeatControl,
            FormData.RegistLicenseData.LicenseIDList.BACnet,
            FormData.RegistLicenseData.LicenseIDList.NewWebBrowser,
            FormData.RegistLicenseData.LicenseIDList.DTRConnect,
            FormData.RegistLicenseData.LicenseIDList.HeatPumpWaterHeater,
            FormData.RegistLicenseData.LicenseIDList.SuperUser,
            FormData.RegistLicenseData.LicenseIDList.BrainCooler
        };

        /// <summary>
        /// 各国対応用ライセンスリスト(AE50)(CAN-CCのライセンスID)
        /// </summary>
        private static List<FormData.RegistLicenseData.LicenseIDList> m_lst_LicenseID_AE50_NA = new List<FormData.RegistLicenseData.LicenseIDList>()
        {
            FormData.RegistLicenseData.LicenseIDList.Account,
            FormData.RegistLicenseData.LicenseIDList.IndividualBrowser,
            FormData.RegistLicenseData.LicenseIDList.Maintenance_Simple,
            FormData.RegistLicenseData.LicenseIDList.Maintenance_Full,
            FormData.RegistLicenseData.LicenseIDList.GeneralContactPLC,
            FormData.RegistLicenseData.LicenseIDList.InterLockControl,
            FormData.RegistLicenseData.LicenseIDList.OutdoorDriveMonitor,
            FormData.RegistLicenseData.LicenseIDList.MaintenanceMonitor,
            FormData.RegistLicenseData.LicenseIDList.LicensePack_RMI,
            FormData.RegistLicenseData.LicenseIDList.BACnet,
        };

        /// <summary>
        /// 各国対応用ライセンスリスト(AE50)(CAN-CCのライセンスID)
        /// </summary>
        private static List<FormData.RegistLicenseData.LicenseIDList> m_lst_LicenseID_AE50_OTHER = new List<FormData.RegistLicenseData.LicenseIDList>()
        {
            FormData.RegistLicenseData.LicenseIDList.Account,
            FormData.RegistLicenseData.LicenseIDList.IndividualBrowser,
            FormData.RegistLicenseData.LicenseIDList.Maintenance_Simple,
            FormData.RegistLicenseData.LicenseIDList.Maintenance_Full,
            FormData.RegistLicenseData.LicenseIDList.GeneralContactPLC,
            FormData.RegistLicenseData.LicenseIDList.LicensePack_Energy,
            FormData.RegistLicenseData.LicenseIDList.InterLockControl,
            FormData.RegistLicenseData.LicenseIDList.SuperUser,
            FormData.RegistLicenseData.LicenseIDList.OutdoorDriveMonitor,
            FormData.RegistLicenseData.LicenseIDList.MaintenanceMonitor,
            FormData.RegistLicenseData.LicenseIDList.LicensePack_RMI,
            FormData.RegistLicenseData.LicenseIDList.BACnet,
            FormData.RegistLicenseData.LicenseIDList.NewWebBrowser,
        };

        /// <summary>
        /// 使用できるライセンス判定
        /// </summary>
        /// <param name="id">ライセンスID</param>
        /// <param name="isAE200">機器がAE200ならTRUE</param>
        /// <returns>使用可能ならTRUE</returns>
        public static bool IsEnableLicense(FormData.RegistLicenseData.LicenseIDList id, bool isAE200)
        {
            // Ends up holding one of six lists, chosen by device type (AE200 or not) and by the
            // three country settings.
            List<FormData.RegistLicenseData.LicenseIDList> licenseKeyList = null;
            // Between device types, the JA lists differ only in ColdMeltouch, which the AE200 list
            // has and the other lacks; the NA lists match each other, as do the OTHER lists.
            // Example: a non-AE200 controller under JA gives false for ColdMeltouch, so
            // ReadCSVFile drops such a row.
            if (isAE200)
            {
                //AE200
                switch (AppSettings.CountrySetting)
                {
                    case AppSettings.Country.JA:
                        licenseKeyList = m_lst_LicenseID_AE200_JA;
                        break;
                    // Both NA lists hold the same 10 IDs.
                    case AppSettings.Country.NA:
                        licenseKeyList = m_lst_LicenseID_AE200_NA;
                        break;
                    // Both OTHER lists hold the same 13 IDs; the lettered mark table uses these
                    // IDs in the same order.
                    case AppSettings.Country.OTHER:
                        licenseKeyList = m_lst_LicenseID_AE200_OTHER;
                        break;
                }
            }
            else
            {
                //AE50
                switch (AppSettings.CountrySetting)
                {
                    case AppSettings.Country.JA:
                        licenseKeyList = m_lst_LicenseID_AE50_JA;
                        break;
                    case AppSettings.Country.NA:
                        licenseKeyList = m_lst_LicenseID_AE50_NA;
                        break;
                    case AppSettings.Country.OTHER:
                        licenseKeyList = m_lst_LicenseID_AE50_OTHER;
                        break;
                }
            }

            // A linear search of a list with at most 15 entries; the result depends only on
            // membership, not position.
            return licenseKeyList.Contains(id);
        }

        /// <summary>
        /// 各国対応用ライセンスID名称変換テーブル(Key:RegistLicenseData.LicenseIDList,Value:ライセンスID名称)
        /// </summary>
        private static Dictionary<FormData.RegistLicenseData.LicenseIDList, string> m_tbl_LicenseName = new Dictionary<FormData.RegistLicenseData.LicenseIDList, string>()
        {
            { FormData.RegistLicenseData.LicenseIDList.Account, ISTool.GUI.Resources.StringResource.Resources_Etc.LicenseName_3},
            { FormData.RegistLicenseData.LicenseIDList.SaveEnergyControl, ISTool.GUI.Resources.StringResource.Resources_Etc.LicenseName_6},
            { FormData.RegistLicenseData.LicenseIDList.SaveEnergyControl_Peakcut, ISTool.GUI.Resources.StringResource.Resources_Etc.LicenseName_11},
            { FormData.RegistLicenseData.LicenseIDList.IndividualBrowser, ISTool.GUI.Resources.StringResource.Resources_Etc.LicenseName_8},
            { FormData.RegistLicenseData.LicenseIDList.Maintenance_Simple, ISTool.GUI.Resources.StringResource.Resources_Etc.LicenseName_7},
            { FormData.RegistLicenseData.LicenseIDList.Maintenance_Full, ISTool.GUI.Resources.StringResource.Resources_Etc.LicenseName_10},
            { FormData.RegistLicenseData.LicenseIDList.GeneralContactPLC, ISTool.GUI.Resources.StringResource.Resources_Etc.LicenseName_12},
            { FormData.RegistLicenseData.LicenseIDList.LicensePack_Energy, ISTool.GUI.Resources.StringResource.Resources_Etc.LicenseName_16},
            { FormData.RegistLicenseData.LicenseIDList.InterLockControl, ISTool.GUI.Resources.StringResource.Resources_Etc.LicenseName_18},
            { FormData.RegistLicenseData.LicenseIDList.EControl, ISTool.GUI.Resources.StringResource.Resources_Etc.LicenseName_22},
            { FormData.RegistLicenseData.LicenseIDList.SuperUser, ISTool.GUI.Resources.StringResource.Resources_Etc.LicenseName_25},
            { FormData.RegistLicenseData.LicenseIDList.OutdoorDriveMonitor, ISTool.GUI.Resources.StringResource.Resources_Etc.LicenseName_26},
            { FormData.RegistLicenseData.LicenseIDList.MaintenanceMonitor, ISTool.GUI.Resources.StringResource.Resources_Etc.LicenseName_28},
            { FormData.RegistLicenseData.LicenseIDList.LicensePack_RMI, ISTool.GUI.Resources.StringResource.Resources_Etc.LicenseName_37},
            { FormData.RegistLicenseData.LicenseIDList.ColdMeltouch, ISTool.GUI.Resources.StringResource.Resources_Etc.LicenseName_31},
            { FormData.RegistLicenseData.LicenseIDList.HighSensibleHeatControl, ISTool.GUI.Resources.StringResource.Resources_Etc.LicenseName_32},
            { FormData.RegistLicenseData.LicenseIDList.BACnet, ISTool.GUI.Resources.StringResource.Resources_Etc.LicenseName_30},
            { FormData.RegistLicenseData.LicenseIDList.NewWebBrowser, ISTool.GUI.Resources.StringResource.Resources_Etc.LicenseName_33},
            { FormData.RegistLicenseData.LicenseIDList.DTRConnect, ISTool.GUI.Resources.StringResource.Resources_Etc.LicenseName_35},
            { FormData.RegistLicenseData.LicenseIDList.HeatPumpWaterHeater, ISTool.GUI.Resources.StringResource.Resources_Etc.LicenseName_21},
            { FormData.RegistLicenseData.LicenseIDList.BrainCooler, ISTool.GUI.Resources.StringResource.Resources_Etc.LicenseName_38 }
        };

        /// <summary>
        /// 各国対応用ライセンスID名称変換テーブル(JA)(Key:RegistLicenseData.LicenseIDList,Value:ライセンスIDマーク)
        /// </summary>
        private static Dictionary<FormData.RegistLicenseData.LicenseIDList, string> m_tbl_LicenseMark_JA = new Dictionary<FormData.RegistLicenseData.LicenseIDList, string>()
        {
            { FormData.RegistLicenseData.LicenseIDList.Account, "(1)"},
            { FormData.RegistLicenseData.LicenseIDList.SaveEnergyControl, "(2)"},
            { FormData.RegistLicenseData.LicenseIDList.SaveEnergyControl_Peakcut, "(3)"},
            { FormData.RegistLicenseData.LicenseIDList.Maintenance_Full, "(4)"},
            { FormData.RegistLicenseData.LicenseIDList.GeneralContactPLC, "(5)"},
            { FormData.RegistLicenseData.LicenseIDList.InterLockControl, "(6)"},
            { FormData.RegistLicenseData.LicenseIDList.EControl, "(7)"},
            { FormData.RegistLicenseData.LicenseIDList.ColdMeltouch, "(8)"},
            { FormData.RegistLicenseData.LicenseIDList.HighSensibleHeatControl, "(9)"},
            { FormData.RegistLicenseData.LicenseIDList.BACnet, "(10)"},
            { FormData.RegistLicenseData.LicenseIDList.NewWebBrowser, "(11)"},
            { FormData.RegistLicenseData.LicenseIDList.DTRConnect, "(12)"},
            { FormData.RegistLicenseData.LicenseIDList.HeatPumpWaterHeater, "(13)"},
            { FormData.RegistLicenseData.LicenseIDList.SuperUser, "(14)"},
            { FormData.RegistLicenseData.LicenseIDList.BrainCooler, "(15)"}
        };

        /// <summary>
        /// 各国対応用ライセンスID名称変換テーブル(Other)(Key:RegistLicenseData.LicenseIDList,Value:ライセンスIDマーク)
        /// </summary>
        private static Dictionary<FormData.RegistLicenseData.LicenseIDList, string> m_tbl_LicenseMark_Other = new Dictionary<FormData.RegistLicenseData.LicenseIDList, string>()
        {
            { FormData.RegistLicenseData.LicenseIDList.Account, "(b)"},
            { FormData.RegistLicenseData.LicenseIDList.IndividualBrowser, "(c)"},
            { FormData.RegistLicenseData.LicenseIDList.Maintenance_Simple, "(d)"},
            { FormData.RegistLicenseData.LicenseIDList.Maintenance_Full, "(e)"},
            { FormData.RegistLicenseData.LicenseIDList.GeneralContactPLC, "(f)"},
            { FormData.RegistLicenseData.LicenseIDList.LicensePack_Energy, "(g)"},
            { FormData.RegistLicenseData.LicenseIDList.InterLockControl, "(h)"},
            { FormData.RegistLicenseData.LicenseIDList.SuperUser, "(i)"},
            { FormData.RegistLicenseData.LicenseIDList.OutdoorDriveMonitor, "(j)"},
            { FormData.RegistLicenseData.LicenseIDList.MaintenanceMonitor, "(k)"},
            { FormData.RegistLicenseData.LicenseIDList.LicensePack_RMI, "(l)"},
            { FormData.RegistLicenseData.LicenseIDList.BACnet, "(m)"},
            { FormData.RegistLicenseData.LicenseIDList.NewWebBrowser, "(n)"}
        };

        /// <summary>
        /// 各国対応用ライセンスID変換テーブル(Key:ライセンスINDEX,Value:RegistLicenseData.LicenseIDList)
        /// </summary>
        private static Dictionary<int, FormData.RegistLicenseData.LicenseIDList> m_tbl_LisenceIndex = new Dictionary<int, FormData.RegistLicenseData.LicenseIDList>()
        {
            { 3, FormData.RegistLicenseData.LicenseIDList.Account},
            { 6, FormData.RegistLicenseData.LicenseIDList.SaveEnergyControl},
            { 11, FormData.RegistLicenseData.LicenseIDList.SaveEnergyControl_Peakcut},
            { 8, FormData.RegistLicenseData.LicenseIDList.IndividualBrowser},
            { 7, FormData.RegistLicenseData.LicenseIDList.Maintenance_Simple},
            { 10, FormData.RegistLicenseData.LicenseIDList.Maintenance_Full},
            { 12, FormData.RegistLicenseData.LicenseIDList.GeneralContactPLC},
            { 16, FormData.RegistLicenseData.LicenseIDList.LicensePack_Energy},
            { 18, FormData.RegistLicenseData.LicenseIDList.InterLockControl},
            { 22, FormData.RegistLicenseData.LicenseIDList.EControl},
            { 25, FormData.RegistLicenseData.LicenseIDList.SuperUser},
            { 26, FormData.RegistLicenseData.LicenseIDList.OutdoorDriveMonitor},
            { 28, FormData.RegistLicenseData.LicenseIDList.MaintenanceMonitor},
            { 37, FormData.RegistLicenseData.LicenseIDList.LicensePack_RMI},
            { 31, FormData.RegistLicenseData.LicenseIDList.ColdMeltouch},
            { 32, FormData.RegistLicenseData.LicenseIDList.HighSensibleHeatControl},
            { 30, FormData.RegistLicenseData.LicenseIDList.BACnet},
            { 33, FormData.RegistLicenseData.LicenseIDList.NewWebBrowser},
            { 35, FormData.RegistLicenseData.LicenseIDList.DTRConnect},
            { 21, FormData.RegistLicenseData.LicenseIDList.HeatPumpWaterHeater},
            { 38, FormData.RegistLicenseData.LicenseIDList.BrainCooler }
        };

        /// <summary>
        /// 各国対応用ライセンスリスト(Key:RegistLicenseData.LicenseIDList,Value:ライセンスID名称)
        /// </summary>
        public static string toString_LicenseName(FormData.RegistLicenseData.LicenseIDList value)
        {
            // The mark and the name come from separate tables: the mark table depends on the
            // country and the name table does not.
            string name = "";
            // JA uses the numbered marks "(1)" to "(15)", while every other country, NA included,
            // uses the lettered marks "(b)" to "(n)".
            if (AppSettings.CountrySetting == AppSettings.Country.JA)
            {
                // The numbered table holds exactly the 15 IDs of the AE200 JA list, in the same
                // order, so under JA the indexer throws KeyNotFoundException for any other ID.
                name = m_tbl_LicenseMark_JA[value];
            }
            else
            {
                // The lettered table holds the 13 IDs of the OTHER lists in the same order, which
                // also covers all 10 NA IDs.
                name = m_tbl_LicenseMark_Other[value];
            }
            // Example under a non-JA setting: BACnet gives "(m)" joined directly to the
            // LicenseName_30 resource text, with no separator between them.
            return name + m_tbl_LicenseName[value];
        }

        /// <summary>
        /// 各国対応用ライセンスステータス変換テーブル(Key:CcModel.FunctionList.LicenseStatusList,Value:RegistLicenseData.LicenseIDList)
        /// </summary>
        public static string toString_LisenceStatus(CcModel.FunctionList.FunctionListInfo value)
        {
            // A null info gives the empty string.
            string result = "";
            if (value != null)
            {
                // A successful registration takes priority over Status, so a license that has just
                // been registered shows the registration-complete text whatever its previous
                // state.
                if (value.RegistResult == CcModel.FunctionList.RegistResultList.RegistSuccess)
                {
                    result = ISTool.GUI.Resources.StringResource.Resources_Etc.LicenseState_RegistComplete;
                }
                else
                {
                    // A Status outside the four cases below leaves the result empty.
                    switch (value.Status)
                    {
                        case CcModel.FunctionList.LicenseStatusList.Enable:
                            // IsUnLimited chooses between the fixed unlimited text and the limited
                            // text, which has Limit placed into its format placeholder.
                            if (value.IsUnLimited)
                            {
                                result = ISTool.GUI.Resources.StringResource.Resources_Etc.LicenseState_Enable_UnLimited;
                            }
                            else
                            {
                                // Limit is turned into text with ToString before formatting, so
                                // the resource string decides only where the number appears, not
                                // how it is formatted.
                                result = string.Format(ISTool.GUI.Resources.StringResource.Resources_Etc.LicenseState_Enable_Limited, value.Limit.ToString());
                            }
                            break;
                        case CcModel.FunctionList.LicenseStatusList.Disable:
                            result = ISTool.GUI.Resources.StringResource.Resources_Etc.LicenseState_Disable;
                            break;
                        case CcModel.FunctionList.LicenseStatusList.Trial:
                            // Trial splits into unlimited and limited in the same way as Enable,
                            // but uses the trial texts.
                            if (value.IsUnLimited)
                            {
                                result = ISTool.GUI.Resources.StringResource.Resources_Etc.LicenseState_Trial_UnLimited;
                            }
                            else
                            {
                                result = string.Format(ISTool.GUI.Resources.StringResource.Resources_Etc.LicenseState_Trial_Limited, value.Limit.ToString());
                            }
                            break;
                        case CcModel.FunctionList.LicenseStatusList.Reserved:
                            // Reserved has no unlimited variant and always formats Limit; += on
                            // the empty result gives the same text as a plain assignment.
                            result += string.Format(ISTool.GUI.Resources.StringResource.Resources_Etc.LicenseState_Reserved, value.Limit.ToString());
                            break;
                    }
                }
            }
            return result;
        }

        /// <summary>
        /// モノリシックのライセンスID(int)から
        /// CAN-CCのライセンスID(FormData.RegistLicenseData.LicenseIDList)に変換する。
        /// </summary>
        /// <param name="value">モノリシックのライセンスID</param>
        /// <returns>CAN-CCのライセンスID</returns>
        public static FormData.RegistLicenseData.LicenseIDList toForm_LicenseIndex(int value)
        {
            // Keys outside the 21 listed indexes throw KeyNotFoundException, which is why
            // ReadCSVFile checks the key set before calling. Each name-table resource suffix
            // equals the index mapped here to the same ID; for example, 3 maps to Account, whose
            // name is LicenseName_3.
            return m_tbl_LisenceIndex[value];
        }

        /// <summary>
        /// リストボックスの表示順番号取得
        /// </summary>
        /// <param name="value">CAN-CCのライセンスID</param>
        /// <returns>リストボックスの表示順番号</returns>
        public static int GetOrderNo(FormData.RegistLicenseData.LicenseIDList value)
        {
            // The returned value is the ID's position among the active mark table's keys, or -1
            // from FindIndex when the ID is not in that table.
            int result = -1;
            if (AppSettings.CountrySetting == AppSettings.Country.JA)
            {
                // Keys is copied into a new list on every call. Example: under JA, BACnet is the
                // tenth key and gives 9, while EControl under any other country is missing from
                // the lettered table and gives -1.
                result = m_tbl_LicenseMark_JA.Keys.ToList().FindIndex(l => l == value);
            }
            else
            {
                result = m_tbl_LicenseMark_Other.Keys.ToList().FindIndex(l => l == value);
            }
            return result;
        }

        /// <summary>
        /// CAN-CCのライセンスID(FormData.RegistLicenseData.LicenseIDList)から
        /// モノリシックのライセンスID(CcModel.FunctionList.LicenseIndexList)に変換する。
        /// </summary>
        /// <param name="value">CAN-CCのライセンスID</param>
        /// <returns>モノリシックのライセンスID</returns>
        public static CcModel.FunctionList.LicenseIndexList toModel_LicenseID(FormData.RegistLicenseData.LicenseIDList value)
        {
            // Scans the 21 pairs in table order for the given value. First throws
            // InvalidOperationException when no pair matches; because the pairs map one to one,
            // the first match is the only one.
            return m_tbl_LicenseID.First(v => v.Value == value).Key;
        }
        #endregion
    }
}
