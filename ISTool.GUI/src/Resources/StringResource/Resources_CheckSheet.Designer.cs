namespace ISTool.GUI.Resources.StringResource {
    /// <summary>
    ///   厳密に型指定されたリソース クラスなどを検索するためのメソッドを含む、リソース検索用の宣言済み内部クラスです。
    /// </summary>
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0")]
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    internal class Resources_CheckSheet {
        
        private static global::System.Resources.ResourceManager resourceMan;
        
        private static global::System.Globalization.CultureInfo resourceCulture;
        
        [global::System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        internal Resources_CheckSheet() {
        }
        
        /// <summary>
        ///   このクラスによって使用されるキャッシュされた ResourceManager インスタンスを返します。
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("ISTool.GUI.Resources.StringResource.Resources_CheckSheet", typeof(Resources_CheckSheet).Assembly);
                    resourceMan = temp;
                }
                return resourceMan;
            }
        }
        
        /// <summary>
        ///   このリソース クラスを使用したすべてのリソース検索について、現在のスレッドの CurrentUICulture プロパティをオーバーライドします。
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
        
        internal static string CheckSheet_Address_Default_Name {
            get {
                return ResourceManager.GetString("CheckSheet_Address_Default_Name", resourceCulture);
            }
        }
        
        internal static string CheckSheet_AIController_SheetName {
            get {
                return ResourceManager.GetString("CheckSheet_AIController_SheetName", resourceCulture);
            }
        }
        
        internal static string CheckSheet_Apportion {
            get {
                return ResourceManager.GetString("CheckSheet_Apportion", resourceCulture);
            }
        }
        
        internal static string CheckSheet_Apportion_SheetName {
            get {
                return ResourceManager.GetString("CheckSheet_Apportion_SheetName", resourceCulture);
            }
        }
        
        internal static string CheckSheet_AtrlPowerUnit_Same {
            get {
                return ResourceManager.GetString("CheckSheet_AtrlPowerUnit_Same", resourceCulture);
            }
        }
        
        internal static string CheckSheet_AtrlPowerUnit_Separate {
            get {
                return ResourceManager.GetString("CheckSheet_AtrlPowerUnit_Separate", resourceCulture);
            }
        }
        
        internal static string CheckSheet_Block_Default_Name {
            get {
                return ResourceManager.GetString("CheckSheet_Block_Default_Name", resourceCulture);
            }
        }
        
        internal static string CheckSheet_CCKind_Account {
            get {
                return ResourceManager.GetString("CheckSheet_CCKind_Account", resourceCulture);
            }
        }
        
        internal static string CheckSheet_CCKind_Independent {
            get {
                return ResourceManager.GetString("CheckSheet_CCKind_Independent", resourceCulture);
            }
        }
        
        internal static string CheckSheet_CCKind_MNet_Disable {
            get {
                return ResourceManager.GetString("CheckSheet_CCKind_MNet_Disable", resourceCulture);
            }
        }
        
        internal static string CheckSheet_CCKind_MNet_Enable {
            get {
                return ResourceManager.GetString("CheckSheet_CCKind_MNet_Enable", resourceCulture);
            }
        }
        
        internal static string CheckSheet_CCKind_SubCc {
            get {
                return ResourceManager.GetString("CheckSheet_CCKind_SubCc", resourceCulture);
            }
        }
        
        internal static string CheckSheet_ConnectCC_SheetName {
            get {
                return ResourceManager.GetString("CheckSheet_ConnectCC_SheetName", resourceCulture);
            }
        }
        
        internal static string CheckSheet_Connected {
            get {
                return ResourceManager.GetString("CheckSheet_Connected", resourceCulture);
            }
        }
        
        internal static string CheckSheet_DayAndTimeInputField {
            get {
                return ResourceManager.GetString("CheckSheet_DayAndTimeInputField", resourceCulture);
            }
        }
        
        internal static string CheckSheet_DayInputField {
            get {
                return ResourceManager.GetString("CheckSheet_DayInputField", resourceCulture);
            }
        }
        
        internal static string CheckSheet_DayOfEachMonth {
            get {
                return ResourceManager.GetString("CheckSheet_DayOfEachMonth", resourceCulture);
            }
        }
        
        internal static string CheckSheet_EndDay_DayAfterAccountDay {
            get {
                return ResourceManager.GetString("CheckSheet_EndDay_DayAfterAccountDay", resourceCulture);
            }
        }
        
        internal static string CheckSheet_EndDay_TenDaysLater {
            get {
                return ResourceManager.GetString("CheckSheet_EndDay_TenDaysLater", resourceCulture);
            }
        }
        
        internal static string CheckSheet_EndDay_TrialDay {
            get {
                return ResourceManager.GetString("CheckSheet_EndDay_TrialDay", resourceCulture);
            }
        }
        
        internal static string CheckSheet_EndOfMonth {
            get {
                return ResourceManager.GetString("CheckSheet_EndOfMonth", resourceCulture);
            }
        }
        
        internal static string CheckSheet_EnergyBlock_Default_Name {
            get {
                return ResourceManager.GetString("CheckSheet_EnergyBlock_Default_Name", resourceCulture);
            }
        }
        
        internal static string CheckSheet_GeneralEquipment_SheetName {
            get {
                return ResourceManager.GetString("CheckSheet_GeneralEquipment_SheetName", resourceCulture);
            }
        }
        
        internal static string CheckSheet_Group_Default_Name {
            get {
                return ResourceManager.GetString("CheckSheet_Group_Default_Name", resourceCulture);
            }
        }
        
        internal static string CheckSheet_IndoorMeter {
            get {
                return ResourceManager.GetString("CheckSheet_IndoorMeter", resourceCulture);
            }
        }
        
        internal static string CheckSheet_InternalMcpName {
            get {
                return ResourceManager.GetString("CheckSheet_InternalMcpName", resourceCulture);
            }
        }
        
        internal static string CheckSheet_LicenseLimit_UnLimited {
            get {
                return ResourceManager.GetString("CheckSheet_LicenseLimit_UnLimited", resourceCulture);
            }
        }
        
        internal static string CheckSheet_LicenseState_Disable {
            get {
                return ResourceManager.GetString("CheckSheet_LicenseState_Disable", resourceCulture);
            }
        }
        
        internal static string CheckSheet_LicenseState_Enable {
            get {
                return ResourceManager.GetString("CheckSheet_LicenseState_Enable", resourceCulture);
            }
        }
        
        internal static string CheckSheet_LicenseState_Reserved {
            get {
                return ResourceManager.GetString("CheckSheet_LicenseState_Reserved", resourceCulture);
            }
        }
        
        internal static string CheckSheet_LicenseState_Trial {
            get {
                return ResourceManager.GetString("CheckSheet_LicenseState_Trial", resourceCulture);
            }
        }
        
        internal static string CheckSheet_Meter_Default_Name {
            get {
                return ResourceManager.GetString("CheckSheet_Meter_Default_Name", resourceCulture);
            }
        }
        
        internal static string CheckSheet_MonitorEndDay_DayAfterAccountDay {
            get {
                return ResourceManager.GetString("CheckSheet_MonitorEndDay_DayAfterAccountDay", resourceCulture);
            }
        }
        
        internal static string CheckSheet_MonitorEndDay_TenDaysLater {
            get {
                return ResourceManager.GetString("CheckSheet_MonitorEndDay_TenDaysLater", resourceCulture);
            }
        }
        
        internal static string CheckSheet_MonitorEndDay_TrialDay {
            get {
                return ResourceManager.GetString("CheckSheet_MonitorEndDay_TrialDay", resourceCulture);
            }
        }
        
        internal static string CheckSheet_MonitorStartDay_DayAfterAccountDay {
            get {
                return ResourceManager.GetString("CheckSheet_MonitorStartDay_DayAfterAccountDay", resourceCulture);
            }
        }
        
        internal static string CheckSheet_MonitorStartDay_TenDaysLater {
            get {
                return ResourceManager.GetString("CheckSheet_MonitorStartDay_TenDaysLater", resourceCulture);
            }
        }
        
        internal static string CheckSheet_MonitorStartDay_TrialDay {
            get {
                return ResourceManager.GetString("CheckSheet_MonitorStartDay_TrialDay", resourceCulture);
            }
        }
        
        internal static string CheckSheet_Non_Use {
            get {
                return ResourceManager.GetString("CheckSheet_Non_Use", resourceCulture);
            }
        }
        
        internal static string CheckSheet_Not_Apportion {
            get {
                return ResourceManager.GetString("CheckSheet_Not_Apportion", resourceCulture);
            }
        }
        
        internal static string CheckSheet_Not_Connected {
            get {
                return ResourceManager.GetString("CheckSheet_Not_Connected", resourceCulture);
            }
        }
        
        internal static string CheckSheet_OcMode_FanOn {
            get {
                return ResourceManager.GetString("CheckSheet_OcMode_FanOn", resourceCulture);
            }
        }
        
        internal static string CheckSheet_OcMode_SaveValue {
            get {
                return ResourceManager.GetString("CheckSheet_OcMode_SaveValue", resourceCulture);
            }
        }
        
        internal static string CheckSheet_OcMode_ThermoOn {
            get {
                return ResourceManager.GetString("CheckSheet_OcMode_ThermoOn", resourceCulture);
            }
        }
        
        internal static string CheckSheet_OperationSW_Batch {
            get {
                return ResourceManager.GetString("CheckSheet_OperationSW_Batch", resourceCulture);
            }
        }
        
        internal static string CheckSheet_OperationSW_Group {
            get {
                return ResourceManager.GetString("CheckSheet_OperationSW_Group", resourceCulture);
            }
        }
        
        internal static string CheckSheet_OperationSW_Prohibit {
            get {
                return ResourceManager.GetString("CheckSheet_OperationSW_Prohibit", resourceCulture);
            }
        }
        
        internal static string CheckSheet_OtherMeter {
            get {
                return ResourceManager.GetString("CheckSheet_OtherMeter", resourceCulture);
            }
        }
        
        internal static string CheckSheet_OutdoorMeter {
            get {
                return ResourceManager.GetString("CheckSheet_OutdoorMeter", resourceCulture);
            }
        }
        
        internal static string CheckSheet_Output_DateTime {
            get {
                return ResourceManager.GetString("CheckSheet_Output_DateTime", resourceCulture);
            }
        }
        
        internal static string CheckSheet_PIController_SheetName {
            get {
                return ResourceManager.GetString("CheckSheet_PIController_SheetName", resourceCulture);
            }
        }
        
        internal static string CheckSheet_PumpUnitMeter {
            get {
                return ResourceManager.GetString("CheckSheet_PumpUnitMeter", resourceCulture);
            }
        }
        
        internal static string CheckSheet_SensorType_Humid {
            get {
                return ResourceManager.GetString("CheckSheet_SensorType_Humid", resourceCulture);
            }
        }
        
        internal static string CheckSheet_SensorType_Temp {
            get {
                return ResourceManager.GetString("CheckSheet_SensorType_Temp", resourceCulture);
            }
        }
        
        internal static string CheckSheet_StartDay_DayAfterAccountDay {
            get {
                return ResourceManager.GetString("CheckSheet_StartDay_DayAfterAccountDay", resourceCulture);
            }
        }
        
        internal static string CheckSheet_StartDay_TenDaysLater {
            get {
                return ResourceManager.GetString("CheckSheet_StartDay_TenDaysLater", resourceCulture);
            }
        }
        
        internal static string CheckSheet_StartDay_TrialDay {
            get {
                return ResourceManager.GetString("CheckSheet_StartDay_TrialDay", resourceCulture);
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
        
        internal static string CheckSheet_Unit_kWh {
            get {
                return ResourceManager.GetString("CheckSheet_Unit_kWh", resourceCulture);
            }
        }
        
        internal static string CheckSheet_Unit_m3 {
            get {
                return ResourceManager.GetString("CheckSheet_Unit_m3", resourceCulture);
            }
        }
        
        internal static string CheckSheet_Unit_MJ {
            get {
                return ResourceManager.GetString("CheckSheet_Unit_MJ", resourceCulture);
            }
        }
        
        internal static string CheckSheet_Unit_None {
            get {
                return ResourceManager.GetString("CheckSheet_Unit_None", resourceCulture);
            }
        }
        
        internal static string CheckSheet_UnitCcControler_SheetName {
            get {
                return ResourceManager.GetString("CheckSheet_UnitCcControler_SheetName", resourceCulture);
            }
        }
        
        internal static string CheckSheet_UnitType_AIC {
            get {
                return ResourceManager.GetString("CheckSheet_UnitType_AIC", resourceCulture);
            }
        }
        
        internal static string CheckSheet_UnitType_BU {
            get {
                return ResourceManager.GetString("CheckSheet_UnitType_BU", resourceCulture);
            }
        }
        
        internal static string CheckSheet_UnitType_CEh {
            get {
                return ResourceManager.GetString("CheckSheet_UnitType_CEh", resourceCulture);
            }
        }
        
        internal static string CheckSheet_UnitType_CH {
            get {
                return ResourceManager.GetString("CheckSheet_UnitType_CH", resourceCulture);
            }
        }
        
        internal static string CheckSheet_UnitType_CHE {
            get {
                return ResourceManager.GetString("CheckSheet_UnitType_CHE", resourceCulture);
            }
        }
        
        internal static string CheckSheet_UnitType_DC {
            get {
                return ResourceManager.GetString("CheckSheet_UnitType_DC", resourceCulture);
            }
        }
        
        internal static string CheckSheet_UnitType_FU {
            get {
                return ResourceManager.GetString("CheckSheet_UnitType_FU", resourceCulture);
            }
        }
        
        internal static string CheckSheet_UnitType_IC {
            get {
                return ResourceManager.GetString("CheckSheet_UnitType_IC", resourceCulture);
            }
        }
        
        internal static string CheckSheet_UnitType_ICHH {
            get {
                return ResourceManager.GetString("CheckSheet_UnitType_ICHH", resourceCulture);
            }
        }
        
        internal static string CheckSheet_UnitType_InterLockLC {
            get {
                return ResourceManager.GetString("CheckSheet_UnitType_InterLockLC", resourceCulture);
            }
        }
        
        internal static string CheckSheet_UnitType_LC {
            get {
                return ResourceManager.GetString("CheckSheet_UnitType_LC", resourceCulture);
            }
        }
        
        internal static string CheckSheet_UnitType_MCp {
            get {
                return ResourceManager.GetString("CheckSheet_UnitType_MCp", resourceCulture);
            }
        }
        
        internal static string CheckSheet_UnitType_MCt {
            get {
                return ResourceManager.GetString("CheckSheet_UnitType_MCt", resourceCulture);
            }
        }
        
        internal static string CheckSheet_Use {
            get {
                return ResourceManager.GetString("CheckSheet_Use", resourceCulture);
            }
        }
        
        internal static string CheckSheet_ViewSW_Input {
            get {
                return ResourceManager.GetString("CheckSheet_ViewSW_Input", resourceCulture);
            }
        }
        
        internal static string CheckSheet_ViewSW_Output {
            get {
                return ResourceManager.GetString("CheckSheet_ViewSW_Output", resourceCulture);
            }
        }
    }
}
