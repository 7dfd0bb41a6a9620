namespace ISTool.GUI.Resources.StringResource {
    
    
    /// <summary>
    ///   ローカライズされた文字列などを検索するための、厳密に型指定されたリソース クラスです。
    /// </summary>
    // このクラスは StronglyTypedResourceBuilder クラスが ResGen
    // または Visual Studio のようなツールを使用して自動生成されました。
    // メンバーを追加または削除するには、.ResX ファイルを編集して、/str オプションと共に
    // ResGen を実行し直すか、または VS プロジェクトをビルドし直します。
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0")]
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    internal class Resources_Etc {
        
        private static global::System.Resources.ResourceManager resourceMan;
        
        private static global::System.Globalization.CultureInfo resourceCulture;
        
        [global::System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        internal Resources_Etc() {
        }
        
        /// <summary>
        ///   このクラスで使用されているキャッシュされた ResourceManager インスタンスを返します。
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("ISTool.GUI.Resources.StringResource.Resources_Etc", typeof(Resources_Etc).Assembly);
                    resourceMan = temp;
                }
                return resourceMan;
            }
        }
        
        /// <summary>
        ///   厳密に型指定されたこのリソース クラスを使用して、すべての検索リソースの現在のスレッドの CurrentUICulture
        ///   プロパティをオーバーライドします。
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Globalization.CultureInfo Culture {
            get {
                return resourceCulture;
            }
            set {
                resourceCulture = value;
            }
        }
        
        internal static string Address_Default_Name {
            get {
                return ResourceManager.GetString("Address_Default_Name", resourceCulture);
            }
        }
        
        internal static string AHC_ContactName_AI {
            get {
                return ResourceManager.GetString("AHC_ContactName_AI", resourceCulture);
            }
        }
        
        internal static string AHC_ContactName_AO {
            get {
                return ResourceManager.GetString("AHC_ContactName_AO", resourceCulture);
            }
        }
        
        internal static string AHC_ContactName_DI {
            get {
                return ResourceManager.GetString("AHC_ContactName_DI", resourceCulture);
            }
        }
        
        internal static string AHC_ContactName_DO {
            get {
                return ResourceManager.GetString("AHC_ContactName_DO", resourceCulture);
            }
        }
        
        internal static string AHC_ContactName_EI {
            get {
                return ResourceManager.GetString("AHC_ContactName_EI", resourceCulture);
            }
        }
        
        internal static string AHC_ContactName_EO {
            get {
                return ResourceManager.GetString("AHC_ContactName_EO", resourceCulture);
            }
        }
        
        internal static string AirConCheckSheet_FileFilter {
            get {
                return ResourceManager.GetString("AirConCheckSheet_FileFilter", resourceCulture);
            }
        }
        
        internal static string Block_Default_Name {
            get {
                return ResourceManager.GetString("Block_Default_Name", resourceCulture);
            }
        }
        
        internal static string CC_Kind_Account {
            get {
                return ResourceManager.GetString("CC_Kind_Account", resourceCulture);
            }
        }
        
        internal static string CC_Kind_Independent {
            get {
                return ResourceManager.GetString("CC_Kind_Independent", resourceCulture);
            }
        }
        
        internal static string CC_Kind_Mnet_Disable {
            get {
                return ResourceManager.GetString("CC_Kind_Mnet_Disable", resourceCulture);
            }
        }
        
        internal static string CC_Kind_Mnet_Enable {
            get {
                return ResourceManager.GetString("CC_Kind_Mnet_Enable", resourceCulture);
            }
        }
        
        internal static string CC_MainCcDisplay {
            get {
                return ResourceManager.GetString("CC_MainCcDisplay", resourceCulture);
            }
        }
        
        internal static string CC_MainCcDisplay_Minimun {
            get {
                return ResourceManager.GetString("CC_MainCcDisplay_Minimun", resourceCulture);
            }
        }
        
        internal static string CC_SubCcDisplay {
            get {
                return ResourceManager.GetString("CC_SubCcDisplay", resourceCulture);
            }
        }
        
        internal static string CheckSheet_FileFilter {
            get {
                return ResourceManager.GetString("CheckSheet_FileFilter", resourceCulture);
            }
        }
        
        internal static string CheckSheet_Filename_Extension {
            get {
                return ResourceManager.GetString("CheckSheet_Filename_Extension", resourceCulture);
            }
        }
        
        internal static string CheckSheet_TrialKind_DayAfterAccountDay {
            get {
                return ResourceManager.GetString("CheckSheet_TrialKind_DayAfterAccountDay", resourceCulture);
            }
        }
        
        internal static string CheckSheet_TrialKind_TenDaysLater {
            get {
                return ResourceManager.GetString("CheckSheet_TrialKind_TenDaysLater", resourceCulture);
            }
        }
        
        internal static string CheckSheet_TrialKind_TrialDay {
            get {
                return ResourceManager.GetString("CheckSheet_TrialKind_TrialDay", resourceCulture);
            }
        }
        
        internal static string ChNo {
            get {
                return ResourceManager.GetString("ChNo", resourceCulture);
            }
        }
        
        internal static string CSV_Filename_Extension {
            get {
                return ResourceManager.GetString("CSV_Filename_Extension", resourceCulture);
            }
        }
        
        internal static string DayOfWeek_Friday {
            get {
                return ResourceManager.GetString("DayOfWeek_Friday", resourceCulture);
            }
        }
        
        internal static string DayOfWeek_Monday {
            get {
                return ResourceManager.GetString("DayOfWeek_Monday", resourceCulture);
            }
        }
        
        internal static string DayOfWeek_Saturday {
            get {
                return ResourceManager.GetString("DayOfWeek_Saturday", resourceCulture);
            }
        }
        
        internal static string DayOfWeek_Sunday {
            get {
                return ResourceManager.GetString("DayOfWeek_Sunday", resourceCulture);
            }
        }
        
        internal static string DayOfWeek_Thursday {
            get {
                return ResourceManager.GetString("DayOfWeek_Thursday", resourceCulture);
            }
        }
        
        internal static string DayOfWeek_Tuesday {
            get {
                return ResourceManager.GetString("DayOfWeek_Tuesday", resourceCulture);
            }
        }
        
        internal static string DayOfWeek_Wednesday {
            get {
                return ResourceManager.GetString("DayOfWeek_Wednesday", resourceCulture);
            }
        }
        
        internal static string Disp_Ellipsis {
            get {
                return ResourceManager.GetString("Disp_Ellipsis", resourceCulture);
            }
        }
        
        internal static string Disp_InnerMCp_Address {
            get {
                return ResourceManager.GetString("Disp_InnerMCp_Address", resourceCulture);
            }
        }
        
        internal static string EnergyBlock_Default_Name {
            get {
                return ResourceManager.GetString("EnergyBlock_Default_Name", resourceCulture);
            }
        }
        
        internal static string Filename_Default {
            get {
                return ResourceManager.GetString("Filename_Default", resourceCulture);
            }
        }
        
        internal static string Filename_Extension {
            get {
                return ResourceManager.GetString("Filename_Extension", resourceCulture);
            }
        }
        
        internal static string Group_Default_Name {
            get {
                return ResourceManager.GetString("Group_Default_Name", resourceCulture);
            }
        }
        
        internal static string Help_File_Name {
            get {
                return ResourceManager.GetString("Help_File_Name", resourceCulture);
            }
        }
        
        internal static string Indoor_CsvFileDir {
            get {
                return ResourceManager.GetString("Indoor_CsvFileDir", resourceCulture);
            }
        }
        
        internal static string Indoor_ModelData_FileName_JA {
            get {
                return ResourceManager.GetString("Indoor_ModelData_FileName_JA", resourceCulture);
            }
        }
        
        internal static string Indoor_ModelData_FileName_OTHER {
            get {
                return ResourceManager.GetString("Indoor_ModelData_FileName_OTHER", resourceCulture);
            }
        }
        
        internal static string Indoor_ModelType_FileName_JA {
            get {
                return ResourceManager.GetString("Indoor_ModelType_FileName_JA", resourceCulture);
            }
        }
        
        internal static string Indoor_ModelType_FileName_OTHER {
            get {
                return ResourceManager.GetString("Indoor_ModelType_FileName_OTHER", resourceCulture);
            }
        }
        
        internal static string InterlockCtrl_DriveMode_Auto {
            get {
                return ResourceManager.GetString("InterlockCtrl_DriveMode_Auto", resourceCulture);
            }
        }
        
        internal static string InterlockCtrl_DriveMode_Bypass {
            get {
                return ResourceManager.GetString("InterlockCtrl_DriveMode_Bypass", resourceCulture);
            }
        }
        
        internal static string InterlockCtrl_DriveMode_Cool {
            get {
                return ResourceManager.GetString("InterlockCtrl_DriveMode_Cool", resourceCulture);
            }
        }
        
        internal static string InterlockCtrl_DriveMode_Dry {
            get {
                return ResourceManager.GetString("InterlockCtrl_DriveMode_Dry", resourceCulture);
            }
        }
        
        internal static string InterlockCtrl_DriveMode_Fan {
            get {
                return ResourceManager.GetString("InterlockCtrl_DriveMode_Fan", resourceCulture);
            }
        }
        
        internal static string InterlockCtrl_DriveMode_Heat {
            get {
                return ResourceManager.GetString("InterlockCtrl_DriveMode_Heat", resourceCulture);
            }
        }
        
        internal static string InterlockCtrl_DriveMode_HeatRecovery {
            get {
                return ResourceManager.GetString("InterlockCtrl_DriveMode_HeatRecovery", resourceCulture);
            }
        }
        
        internal static string InterlockCtrl_DriveMode_LCAuto {
            get {
                return ResourceManager.GetString("InterlockCtrl_DriveMode_LCAuto", resourceCulture);
            }
        }
        
        internal static string InterlockCtrl_DriveMode_SetBack {
            get {
                return ResourceManager.GetString("InterlockCtrl_DriveMode_SetBack", resourceCulture);
            }
        }
        
        internal static string InterlockCtrl_InputCond_AllOff_Contact {
            get {
                return ResourceManager.GetString("InterlockCtrl_InputCond_AllOff_Contact", resourceCulture);
            }
        }
        
        internal static string InterlockCtrl_InputCond_AllOff_Defrost {
            get {
                return ResourceManager.GetString("InterlockCtrl_InputCond_AllOff_Defrost", resourceCulture);
            }
        }
        
        internal static string InterlockCtrl_InputCond_AllOff_Drive {
            get {
                return ResourceManager.GetString("InterlockCtrl_InputCond_AllOff_Drive", resourceCulture);
            }
        }
        
        internal static string InterlockCtrl_InputCond_AllOff_Error {
            get {
                return ResourceManager.GetString("InterlockCtrl_InputCond_AllOff_Error", resourceCulture);
            }
        }
        
        internal static string InterlockCtrl_InputCond_AllOff_Mode {
            get {
                return ResourceManager.GetString("InterlockCtrl_InputCond_AllOff_Mode", resourceCulture);
            }
        }
        
        internal static string InterlockCtrl_InputCond_AllOn_Contact {
            get {
                return ResourceManager.GetString("InterlockCtrl_InputCond_AllOn_Contact", resourceCulture);
            }
        }
        
        internal static string InterlockCtrl_InputCond_AllOn_Defrost {
            get {
                return ResourceManager.GetString("InterlockCtrl_InputCond_AllOn_Defrost", resourceCulture);
            }
        }
        
        internal static string InterlockCtrl_InputCond_AllOn_Drive {
            get {
                return ResourceManager.GetString("InterlockCtrl_InputCond_AllOn_Drive", resourceCulture);
            }
        }
        
        internal static string InterlockCtrl_InputCond_AllOn_Error {
            get {
                return ResourceManager.GetString("InterlockCtrl_InputCond_AllOn_Error", resourceCulture);
            }
        }
        
        internal static string InterlockCtrl_InputCond_AllOn_Mode {
            get {
                return ResourceManager.GetString("InterlockCtrl_InputCond_AllOn_Mode", resourceCulture);
            }
        }
        
        internal static string InterlockCtrl_InputCond_AnyOff_Contact {
            get {
                return ResourceManager.GetString("InterlockCtrl_InputCond_AnyOff_Contact", resourceCulture);
            }
        }
        
        internal static string InterlockCtrl_InputCond_AnyOff_Defrost {
            get {
                return ResourceManager.GetString("InterlockCtrl_InputCond_AnyOff_Defrost", resourceCulture);
            }
        }
        
        internal static string InterlockCtrl_InputCond_AnyOff_Drive {
            get {
                return ResourceManager.GetString("InterlockCtrl_InputCond_AnyOff_Drive", resourceCulture);
            }
        }
        
        internal static string InterlockCtrl_InputCond_AnyOff_Error {
            get {
                return ResourceManager.GetString("InterlockCtrl_InputCond_AnyOff_Error", resourceCulture);
            }
        }
        
        internal static string InterlockCtrl_InputCond_AnyOff_Mode {
            get {
                return ResourceManager.GetString("InterlockCtrl_InputCond_AnyOff_Mode", resourceCulture);
            }
        }
        
        internal static string InterlockCtrl_InputCond_AnyOn_Contact {
            get {
                return ResourceManager.GetString("InterlockCtrl_InputCond_AnyOn_Contact", resourceCulture);
            }
        }
        
        internal static string InterlockCtrl_InputCond_AnyOn_Defrost {
            get {
                return ResourceManager.GetString("InterlockCtrl_InputCond_AnyOn_Defrost", resourceCulture);
            }
        }
        
        internal static string InterlockCtrl_InputCond_AnyOn_Drive {
            get {
                return ResourceManager.GetString("InterlockCtrl_InputCond_AnyOn_Drive", resourceCulture);
            }
        }
        
        internal static string InterlockCtrl_InputCond_AnyOn_Error {
            get {
                return ResourceManager.GetString("InterlockCtrl_InputCond_AnyOn_Error", resourceCulture);
            }
        }
        
        internal static string InterlockCtrl_InputCond_AnyOn_Mode {
            get {
                return ResourceManager.GetString("InterlockCtrl_InputCond_AnyOn_Mode", resourceCulture);
            }
        }
        
        internal static string InterlockCtrl_InputKind_Contact {
            get {
                return ResourceManager.GetString("InterlockCtrl_InputKind_Contact", resourceCulture);
            }
        }
        
        internal static string InterlockCtrl_InputKind_Defrost {
            get {
                return ResourceManager.GetString("InterlockCtrl_InputKind_Defrost", resourceCulture);
            }
        }
        
        internal static string InterlockCtrl_InputKind_Drive {
            get {
                return ResourceManager.GetString("InterlockCtrl_InputKind_Drive", resourceCulture);
            }
        }
        
        internal static string InterlockCtrl_InputKind_Error {
            get {
                return ResourceManager.GetString("InterlockCtrl_InputKind_Error", resourceCulture);
            }
        }
        
        internal static string InterlockCtrl_InputKind_Mode {
            get {
                return ResourceManager.GetString("InterlockCtrl_InputKind_Mode", resourceCulture);
            }
        }
        
        internal static string InterlockCtrl_OutputAirDirection_Auto {
            get {
                return ResourceManager.GetString("InterlockCtrl_OutputAirDirection_Auto", resourceCulture);
            }
        }
        
        internal static string InterlockCtrl_OutputAirDirection_Horizontal {
            get {
                return ResourceManager.GetString("InterlockCtrl_OutputAirDirection_Horizontal", resourceCulture);
            }
        }
        
        internal static string InterlockCtrl_OutputAirDirection_Mid0 {
            get {
                return ResourceManager.GetString("InterlockCtrl_OutputAirDirection_Mid0", resourceCulture);
            }
        }
        
        internal static string InterlockCtrl_OutputAirDirection_Mid1 {
            get {
                return ResourceManager.GetString("InterlockCtrl_OutputAirDirection_Mid1", resourceCulture);
            }
        }
        
        internal static string InterlockCtrl_OutputAirDirection_Mid2 {
            get {
                return ResourceManager.GetString("InterlockCtrl_OutputAirDirection_Mid2", resourceCulture);
            }
        }
        
        internal static string InterlockCtrl_OutputAirDirection_Swing {
            get {
                return ResourceManager.GetString("InterlockCtrl_OutputAirDirection_Swing", resourceCulture);
            }
        }
        
        internal static string InterlockCtrl_OutputAirDirection_Vertical {
            get {
                return ResourceManager.GetString("InterlockCtrl_OutputAirDirection_Vertical", resourceCulture);
            }
        }
        
        internal static string InterlockCtrl_OutputDrive_Drive {
            get {
                return ResourceManager.GetString("InterlockCtrl_OutputDrive_Drive", resourceCulture);
            }
        }
        
        internal static string InterlockCtrl_OutputDrive_Stop {
            get {
                return ResourceManager.GetString("InterlockCtrl_OutputDrive_Stop", resourceCulture);
            }
        }
        
        internal static string InterlockCtrl_OutputDriveItem_ChkOff {
            get {
                return ResourceManager.GetString("InterlockCtrl_OutputDriveItem_ChkOff", resourceCulture);
            }
        }
        
        internal static string InterlockCtrl_OutputDriveItem_ChkOn {
            get {
                return ResourceManager.GetString("InterlockCtrl_OutputDriveItem_ChkOn", resourceCulture);
            }
        }
        
        internal static string InterlockCtrl_OutputFanSpeed_Auto {
            get {
                return ResourceManager.GetString("InterlockCtrl_OutputFanSpeed_Auto", resourceCulture);
            }
        }
        
        internal static string InterlockCtrl_OutputFanSpeed_High {
            get {
                return ResourceManager.GetString("InterlockCtrl_OutputFanSpeed_High", resourceCulture);
            }
        }
        
        internal static string InterlockCtrl_OutputFanSpeed_Low {
            get {
                return ResourceManager.GetString("InterlockCtrl_OutputFanSpeed_Low", resourceCulture);
            }
        }
        
        internal static string InterlockCtrl_OutputFanSpeed_Mid1 {
            get {
                return ResourceManager.GetString("InterlockCtrl_OutputFanSpeed_Mid1", resourceCulture);
            }
        }
        
        internal static string InterlockCtrl_OutputFanSpeed_Mid2 {
            get {
                return ResourceManager.GetString("InterlockCtrl_OutputFanSpeed_Mid2", resourceCulture);
            }
        }
        
        internal static string InterlockCtrl_OutputFreeOut_Off {
            get {
                return ResourceManager.GetString("InterlockCtrl_OutputFreeOut_Off", resourceCulture);
            }
        }
        
        internal static string InterlockCtrl_OutputFreeOut_On {
            get {
                return ResourceManager.GetString("InterlockCtrl_OutputFreeOut_On", resourceCulture);
            }
        }
        
        internal static string InterlockCtrl_OutputModeItem_ChkOff {
            get {
                return ResourceManager.GetString("InterlockCtrl_OutputModeItem_ChkOff", resourceCulture);
            }
        }
        
        internal static string InterlockCtrl_OutputModeItem_ChkOn {
            get {
                return ResourceManager.GetString("InterlockCtrl_OutputModeItem_ChkOn", resourceCulture);
            }
        }
        
        internal static string InterlockCtrl_OutputModel_Contact {
            get {
                return ResourceManager.GetString("InterlockCtrl_OutputModel_Contact", resourceCulture);
            }
        }
        
        internal static string InterlockCtrl_OutputModel_Group {
            get {
                return ResourceManager.GetString("InterlockCtrl_OutputModel_Group", resourceCulture);
            }
        }
        
        internal static string InterlockCtrl_OutputSetTempItem_ChkOff {
            get {
                return ResourceManager.GetString("InterlockCtrl_OutputSetTempItem_ChkOff", resourceCulture);
            }
        }
        
        internal static string InterlockCtrl_OutputSetTempItem_ChkOn {
            get {
                return ResourceManager.GetString("InterlockCtrl_OutputSetTempItem_ChkOn", resourceCulture);
            }
        }
        
        internal static string InterlockCtrl_SetTemp_Name {
            get {
                return ResourceManager.GetString("InterlockCtrl_SetTemp_Name", resourceCulture);
            }
        }
        
        internal static string InterlockCtrl_SetTemp_OneValueName {
            get {
                return ResourceManager.GetString("InterlockCtrl_SetTemp_OneValueName", resourceCulture);
            }
        }
        
        internal static string Label_Auth_CommError {
            get {
                return ResourceManager.GetString("Label_Auth_CommError", resourceCulture);
            }
        }
        
        internal static string Label_Auth_Success {
            get {
                return ResourceManager.GetString("Label_Auth_Success", resourceCulture);
            }
        }
        
        internal static string LicenseFile_FileDialog_Filter {
            get {
                return ResourceManager.GetString("LicenseFile_FileDialog_Filter", resourceCulture);
            }
        }
        
        internal static string LicenseName_10 {
            get {
                return ResourceManager.GetString("LicenseName_10", resourceCulture);
            }
        }
        
        internal static string LicenseName_11 {
            get {
                return ResourceManager.GetString("LicenseName_11", resourceCulture);
            }
        }
        
        internal static string LicenseName_12 {
            get {
                return ResourceManager.GetString("LicenseName_12", resourceCulture);
            }
        }
        
        internal static string LicenseName_16 {
            get {
                return ResourceManager.GetString("LicenseName_16", resourceCulture);
            }
        }
        
        internal static string LicenseName_18 {
            get {
                return ResourceManager.GetString("LicenseName_18", resourceCulture);
            }
        }
        
        internal static string LicenseName_21 {
            get {
                return ResourceManager.GetString("LicenseName_21", resourceCulture);
            }
        }
        
        internal static string LicenseName_22 {
            get {
                return ResourceManager.GetString("LicenseName_22", resourceCulture);
            }
        }
        
        internal static string LicenseName_25 {
            get {
                return ResourceManager.GetString("LicenseName_25", resourceCulture);
            }
        }
        
        internal static string LicenseName_26 {
            get {
                return ResourceManager.GetString("LicenseName_26", resourceCulture);
            }
        }
        
        internal static string LicenseName_28 {
            get {
                return ResourceManager.GetString("LicenseName_28", resourceCulture);
            }
        }
        
        internal static string LicenseName_3 {
            get {
                return ResourceManager.GetString("LicenseName_3", resourceCulture);
            }
        }
        
        internal static string LicenseName_30 {
            get {
                return ResourceManager.GetString("LicenseName_30", resourceCulture);
            }
        }
        
        internal static string LicenseName_31 {
            get {
                return ResourceManager.GetString("LicenseName_31", resourceCulture);
            }
        }
        
        internal static string LicenseName_32 {
            get {
                return ResourceManager.GetString("LicenseName_32", resourceCulture);
            }
        }
        
        internal static string LicenseName_33 {
            get {
                return ResourceManager.GetString("LicenseName_33", resourceCulture);
            }
        }
        
        internal static string LicenseName_35 {
            get {
                return ResourceManager.GetString("LicenseName_35", resourceCulture);
            }
        }
        
        internal static string LicenseName_37 {
            get {
                return ResourceManager.GetString("LicenseName_37", resourceCulture);
            }
        }
        
        internal static string LicenseName_38 {
            get {
                return ResourceManager.GetString("LicenseName_38", resourceCulture);
            }
        }
        
        internal static string LicenseName_6 {
            get {
                return ResourceManager.GetString("LicenseName_6", resourceCulture);
            }
        }
        
        internal static string LicenseName_7 {
            get {
                return ResourceManager.GetString("LicenseName_7", resourceCulture);
            }
        }
        
        internal static string LicenseName_8 {
            get {
                return ResourceManager.GetString("LicenseName_8", resourceCulture);
            }
        }
        
        internal static string LicenseState_Disable {
            get {
                return ResourceManager.GetString("LicenseState_Disable", resourceCulture);
            }
        }
        
        internal static string LicenseState_Enable_Limited {
            get {
                return ResourceManager.GetString("LicenseState_Enable_Limited", resourceCulture);
            }
        }
        
        internal static string LicenseState_Enable_UnLimited {
            get {
                return ResourceManager.GetString("LicenseState_Enable_UnLimited", resourceCulture);
            }
        }
        
        internal static string LicenseState_RegistComplete {
            get {
                return ResourceManager.GetString("LicenseState_RegistComplete", resourceCulture);
            }
        }
        
        internal static string LicenseState_Reserved {
            get {
                return ResourceManager.GetString("LicenseState_Reserved", resourceCulture);
            }
        }
        
        internal static string LicenseState_Trial_Limited {
            get {
                return ResourceManager.GetString("LicenseState_Trial_Limited", resourceCulture);
            }
        }
        
        internal static string LicenseState_Trial_UnLimited {
            get {
                return ResourceManager.GetString("LicenseState_Trial_UnLimited", resourceCulture);
            }
        }
        
        internal static string MctMailSetting_Address {
            get {
                return ResourceManager.GetString("MctMailSetting_Address", resourceCulture);
            }
        }
        
        internal static string MctMailSetting_No {
            get {
                return ResourceManager.GetString("MctMailSetting_No", resourceCulture);
            }
        }
        
        internal static string MeasureSetting_Unit_Indoor {
            get {
                return ResourceManager.GetString("MeasureSetting_Unit_Indoor", resourceCulture);
            }
        }
        
        internal static string MeasureSetting_Unit_Other {
            get {
                return ResourceManager.GetString("MeasureSetting_Unit_Other", resourceCulture);
            }
        }
        
        internal static string MeasureSetting_Unit_Outdoor {
            get {
                return ResourceManager.GetString("MeasureSetting_Unit_Outdoor", resourceCulture);
            }
        }
        
        internal static string MeasureSetting_Unit_Pump {
            get {
                return ResourceManager.GetString("MeasureSetting_Unit_Pump", resourceCulture);
            }
        }
        
        internal static string Model_AIC {
            get {
                return ResourceManager.GetString("Model_AIC", resourceCulture);
            }
        }
        
        internal static string Model_BU {
            get {
                return ResourceManager.GetString("Model_BU", resourceCulture);
            }
        }
        
        internal static string Model_FU {
            get {
                return ResourceManager.GetString("Model_FU", resourceCulture);
            }
        }
        
        internal static string Model_IC {
            get {
                return ResourceManager.GetString("Model_IC", resourceCulture);
            }
        }
        
        internal static string Model_LC {
            get {
                return ResourceManager.GetString("Model_LC", resourceCulture);
            }
        }
        
        internal static string NowValue_Failure {
            get {
                return ResourceManager.GetString("NowValue_Failure", resourceCulture);
            }
        }
        
        internal static string NowValue_Wait {
            get {
                return ResourceManager.GetString("NowValue_Wait", resourceCulture);
            }
        }
        
        internal static string OutTempUnit_Address {
            get {
                return ResourceManager.GetString("OutTempUnit_Address", resourceCulture);
            }
        }
        
        internal static string Pattern_A {
            get {
                return ResourceManager.GetString("Pattern_A", resourceCulture);
            }
        }
        
        internal static string Pattern_B {
            get {
                return ResourceManager.GetString("Pattern_B", resourceCulture);
            }
        }
        
        internal static string Pattern_C {
            get {
                return ResourceManager.GetString("Pattern_C", resourceCulture);
            }
        }
        
        internal static string Pattern_D {
            get {
                return ResourceManager.GetString("Pattern_D", resourceCulture);
            }
        }
        
        internal static string Pattern_E {
            get {
                return ResourceManager.GetString("Pattern_E", resourceCulture);
            }
        }
        
        internal static string PatternCopy_Note {
            get {
                return ResourceManager.GetString("PatternCopy_Note", resourceCulture);
            }
        }
        
        internal static string PatternCopy_Title {
            get {
                return ResourceManager.GetString("PatternCopy_Title", resourceCulture);
            }
        }
        
        internal static string PlanImage_FileDialog_Filter {
            get {
                return ResourceManager.GetString("PlanImage_FileDialog_Filter", resourceCulture);
            }
        }
        
        internal static string SensibleCtrl_Level_Auto {
            get {
                return ResourceManager.GetString("SensibleCtrl_Level_Auto", resourceCulture);
            }
        }
        
        internal static string SensibleCtrl_Level_High {
            get {
                return ResourceManager.GetString("SensibleCtrl_Level_High", resourceCulture);
            }
        }
        
        internal static string SensibleCtrl_Level_Low {
            get {
                return ResourceManager.GetString("SensibleCtrl_Level_Low", resourceCulture);
            }
        }
        
        internal static string SensibleCtrl_Mode_Disable {
            get {
                return ResourceManager.GetString("SensibleCtrl_Mode_Disable", resourceCulture);
            }
        }
        
        internal static string SensibleCtrl_Mode_Enable {
            get {
                return ResourceManager.GetString("SensibleCtrl_Mode_Enable", resourceCulture);
            }
        }
        
        internal static string SettingFile_FileDialog_Filter {
            get {
                return ResourceManager.GetString("SettingFile_FileDialog_Filter", resourceCulture);
            }
        }
        
        internal static string Title_Main_Readonly {
            get {
                return ResourceManager.GetString("Title_Main_Readonly", resourceCulture);
            }
        }
        
        internal static string Unit_Humid {
            get {
                return ResourceManager.GetString("Unit_Humid", resourceCulture);
            }
        }
        
        internal static string Unit_LevelName {
            get {
                return ResourceManager.GetString("Unit_LevelName", resourceCulture);
            }
        }
        
        internal static string Unit_MCp_kWh {
            get {
                return ResourceManager.GetString("Unit_MCp_kWh", resourceCulture);
            }
        }
        
        internal static string Unit_MCp_m3 {
            get {
                return ResourceManager.GetString("Unit_MCp_m3", resourceCulture);
            }
        }
        
        internal static string Unit_MCp_mJ {
            get {
                return ResourceManager.GetString("Unit_MCp_mJ", resourceCulture);
            }
        }
        
        internal static string Unit_MCp_None {
            get {
                return ResourceManager.GetString("Unit_MCp_None", resourceCulture);
            }
        }
        
        internal static string Unit_TempC {
            get {
                return ResourceManager.GetString("Unit_TempC", resourceCulture);
            }
        }
        
        internal static string Unit_TempF {
            get {
                return ResourceManager.GetString("Unit_TempF", resourceCulture);
            }
        }
        
        internal static string WeekCopy_Note {
            get {
                return ResourceManager.GetString("WeekCopy_Note", resourceCulture);
            }
        }
        
        internal static string WeekCopy_Title {
            get {
                return ResourceManager.GetString("WeekCopy_Title", resourceCulture);
            }
        }
    }
}
