Option Strict On
Option Explicit On


Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("SetBACnet.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  厳密に型指定されたこのリソース クラスを使用して、すべての検索リソースに対し、
        '''  現在のスレッドの CurrentUICulture プロパティをオーバーライドします。
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property COMBO_EMRG_STOP() As String
            Get
                Return ResourceManager.GetString("COMBO_EMRG_STOP", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property COMBO_FIRE_ALARM() As String
            Get
                Return ResourceManager.GetString("COMBO_FIRE_ALARM", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property COMBO_LINKAGE() As String
            Get
                Return ResourceManager.GetString("COMBO_LINKAGE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property COMBO_NOT_CONTROL() As String
            Get
                Return ResourceManager.GetString("COMBO_NOT_CONTROL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property COMBO_POWER_FAILURE() As String
            Get
                Return ResourceManager.GetString("COMBO_POWER_FAILURE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property COMBO_TURN_OFF() As String
            Get
                Return ResourceManager.GetString("COMBO_TURN_OFF", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property COMBO_TURN_ON() As String
            Get
                Return ResourceManager.GetString("COMBO_TURN_ON", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property COPYRIGHT() As String
            Get
                Return ResourceManager.GetString("COPYRIGHT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CSVNAME_COMBLK() As String
            Get
                Return ResourceManager.GetString("CSVNAME_COMBLK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CSVNAME_COMSRC() As String
            Get
                Return ResourceManager.GetString("CSVNAME_COMSRC", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CSVNAME_FIREALMAREA() As String
            Get
                Return ResourceManager.GetString("CSVNAME_FIREALMAREA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CSVNAME_FIREALMPRG() As String
            Get
                Return ResourceManager.GetString("CSVNAME_FIREALMPRG", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CSVNAME_LNKAREA() As String
            Get
                Return ResourceManager.GetString("CSVNAME_LNKAREA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CSVNAME_LNKPRG() As String
            Get
                Return ResourceManager.GetString("CSVNAME_LNKPRG", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CSVNAME_PWRFAILAREA() As String
            Get
                Return ResourceManager.GetString("CSVNAME_PWRFAILAREA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CSVNAME_PWRFAILPRG() As String
            Get
                Return ResourceManager.GetString("CSVNAME_PWRFAILPRG", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EXCELMACRONAME() As String
            Get
                Return ResourceManager.GetString("EXCELMACRONAME", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IC16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("IC16", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property Lossnai16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Lossnai16", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property MSG11000001() As String
            Get
                Return ResourceManager.GetString("MSG11000001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG11000002() As String
            Get
                Return ResourceManager.GetString("MSG11000002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG11000003() As String
            Get
                Return ResourceManager.GetString("MSG11000003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG11000004() As String
            Get
                Return ResourceManager.GetString("MSG11000004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG11000005() As String
            Get
                Return ResourceManager.GetString("MSG11000005", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG11000006() As String
            Get
                Return ResourceManager.GetString("MSG11000006", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG11000007() As String
            Get
                Return ResourceManager.GetString("MSG11000007", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG12000001() As String
            Get
                Return ResourceManager.GetString("MSG12000001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG12000002() As String
            Get
                Return ResourceManager.GetString("MSG12000002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG12000003() As String
            Get
                Return ResourceManager.GetString("MSG12000003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG13000001() As String
            Get
                Return ResourceManager.GetString("MSG13000001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG13000002() As String
            Get
                Return ResourceManager.GetString("MSG13000002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG13000003() As String
            Get
                Return ResourceManager.GetString("MSG13000003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG21000001() As String
            Get
                Return ResourceManager.GetString("MSG21000001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG21000002() As String
            Get
                Return ResourceManager.GetString("MSG21000002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG21000003() As String
            Get
                Return ResourceManager.GetString("MSG21000003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG21000004() As String
            Get
                Return ResourceManager.GetString("MSG21000004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG22000001() As String
            Get
                Return ResourceManager.GetString("MSG22000001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG22000002() As String
            Get
                Return ResourceManager.GetString("MSG22000002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG22000003() As String
            Get
                Return ResourceManager.GetString("MSG22000003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG22000004() As String
            Get
                Return ResourceManager.GetString("MSG22000004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG31000001() As String
            Get
                Return ResourceManager.GetString("MSG31000001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG31000002() As String
            Get
                Return ResourceManager.GetString("MSG31000002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG32000001() As String
            Get
                Return ResourceManager.GetString("MSG32000001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG32000002() As String
            Get
                Return ResourceManager.GetString("MSG32000002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG32000003() As String
            Get
                Return ResourceManager.GetString("MSG32000003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG32000004() As String
            Get
                Return ResourceManager.GetString("MSG32000004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG32000005() As String
            Get
                Return ResourceManager.GetString("MSG32000005", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG32000006() As String
            Get
                Return ResourceManager.GetString("MSG32000006", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG32001006() As String
            Get
                Return ResourceManager.GetString("MSG32001006", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG32100001() As String
            Get
                Return ResourceManager.GetString("MSG32100001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG32100002() As String
            Get
                Return ResourceManager.GetString("MSG32100002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG32200001() As String
            Get
                Return ResourceManager.GetString("MSG32200001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG32200002() As String
            Get
                Return ResourceManager.GetString("MSG32200002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG32200003() As String
            Get
                Return ResourceManager.GetString("MSG32200003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG32200004() As String
            Get
                Return ResourceManager.GetString("MSG32200004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG32200005() As String
            Get
                Return ResourceManager.GetString("MSG32200005", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG32200006() As String
            Get
                Return ResourceManager.GetString("MSG32200006", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG32201004() As String
            Get
                Return ResourceManager.GetString("MSG32201004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG33000001() As String
            Get
                Return ResourceManager.GetString("MSG33000001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG33000002() As String
            Get
                Return ResourceManager.GetString("MSG33000002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG33000003() As String
            Get
                Return ResourceManager.GetString("MSG33000003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG33000004() As String
            Get
                Return ResourceManager.GetString("MSG33000004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG33000005() As String
            Get
                Return ResourceManager.GetString("MSG33000005", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG33100001() As String
            Get
                Return ResourceManager.GetString("MSG33100001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG33200001() As String
            Get
                Return ResourceManager.GetString("MSG33200001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG33200002() As String
            Get
                Return ResourceManager.GetString("MSG33200002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG33200003() As String
            Get
                Return ResourceManager.GetString("MSG33200003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG33200004() As String
            Get
                Return ResourceManager.GetString("MSG33200004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG33200005() As String
            Get
                Return ResourceManager.GetString("MSG33200005", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG33200006() As String
            Get
                Return ResourceManager.GetString("MSG33200006", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG34000001() As String
            Get
                Return ResourceManager.GetString("MSG34000001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG34000002() As String
            Get
                Return ResourceManager.GetString("MSG34000002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG34000003() As String
            Get
                Return ResourceManager.GetString("MSG34000003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG34000004() As String
            Get
                Return ResourceManager.GetString("MSG34000004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG34100001() As String
            Get
                Return ResourceManager.GetString("MSG34100001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG35000001() As String
            Get
                Return ResourceManager.GetString("MSG35000001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG35000002() As String
            Get
                Return ResourceManager.GetString("MSG35000002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG35000003() As String
            Get
                Return ResourceManager.GetString("MSG35000003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG35000004() As String
            Get
                Return ResourceManager.GetString("MSG35000004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG35000005() As String
            Get
                Return ResourceManager.GetString("MSG35000005", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG35000006() As String
            Get
                Return ResourceManager.GetString("MSG35000006", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG35000007() As String
            Get
                Return ResourceManager.GetString("MSG35000007", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG35000008() As String
            Get
                Return ResourceManager.GetString("MSG35000008", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG35000009() As String
            Get
                Return ResourceManager.GetString("MSG35000009", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG35000010() As String
            Get
                Return ResourceManager.GetString("MSG35000010", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG35000011() As String
            Get
                Return ResourceManager.GetString("MSG35000011", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG35000012() As String
            Get
                Return ResourceManager.GetString("MSG35000012", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG35000013() As String
            Get
                Return ResourceManager.GetString("MSG35000013", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG35000014() As String
            Get
                Return ResourceManager.GetString("MSG35000014", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG35000015() As String
            Get
                Return ResourceManager.GetString("MSG35000015", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG35000016() As String
            Get
                Return ResourceManager.GetString("MSG35000016", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG35000017() As String
            Get
                Return ResourceManager.GetString("MSG35000017", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG35000018() As String
            Get
                Return ResourceManager.GetString("MSG35000018", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG35100001() As String
            Get
                Return ResourceManager.GetString("MSG35100001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG35100002() As String
            Get
                Return ResourceManager.GetString("MSG35100002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG35100003() As String
            Get
                Return ResourceManager.GetString("MSG35100003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG36000001() As String
            Get
                Return ResourceManager.GetString("MSG36000001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG36000002() As String
            Get
                Return ResourceManager.GetString("MSG36000002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG36000003() As String
            Get
                Return ResourceManager.GetString("MSG36000003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG36000004() As String
            Get
                Return ResourceManager.GetString("MSG36000004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG36100001() As String
            Get
                Return ResourceManager.GetString("MSG36100001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG36100002() As String
            Get
                Return ResourceManager.GetString("MSG36100002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG36100003() As String
            Get
                Return ResourceManager.GetString("MSG36100003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG36100004() As String
            Get
                Return ResourceManager.GetString("MSG36100004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG36100005() As String
            Get
                Return ResourceManager.GetString("MSG36100005", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG36100006() As String
            Get
                Return ResourceManager.GetString("MSG36100006", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG36101005() As String
            Get
                Return ResourceManager.GetString("MSG36101005", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG37000001() As String
            Get
                Return ResourceManager.GetString("MSG37000001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG38000001() As String
            Get
                Return ResourceManager.GetString("MSG38000001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG43000001() As String
            Get
                Return ResourceManager.GetString("MSG43000001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG43000002() As String
            Get
                Return ResourceManager.GetString("MSG43000002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG43000003() As String
            Get
                Return ResourceManager.GetString("MSG43000003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG43000004() As String
            Get
                Return ResourceManager.GetString("MSG43000004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG43000005() As String
            Get
                Return ResourceManager.GetString("MSG43000005", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG43000006() As String
            Get
                Return ResourceManager.GetString("MSG43000006", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG44000001() As String
            Get
                Return ResourceManager.GetString("MSG44000001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG44000002() As String
            Get
                Return ResourceManager.GetString("MSG44000002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG44000003() As String
            Get
                Return ResourceManager.GetString("MSG44000003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG44000004() As String
            Get
                Return ResourceManager.GetString("MSG44000004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG44000005() As String
            Get
                Return ResourceManager.GetString("MSG44000005", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG44000006() As String
            Get
                Return ResourceManager.GetString("MSG44000006", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG44000007() As String
            Get
                Return ResourceManager.GetString("MSG44000007", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG51000001() As String
            Get
                Return ResourceManager.GetString("MSG51000001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG51000002() As String
            Get
                Return ResourceManager.GetString("MSG51000002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG51000003() As String
            Get
                Return ResourceManager.GetString("MSG51000003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG51000004() As String
            Get
                Return ResourceManager.GetString("MSG51000004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG51000005() As String
            Get
                Return ResourceManager.GetString("MSG51000005", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG51000006() As String
            Get
                Return ResourceManager.GetString("MSG51000006", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG51000007() As String
            Get
                Return ResourceManager.GetString("MSG51000007", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG51000008() As String
            Get
                Return ResourceManager.GetString("MSG51000008", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG51000009() As String
            Get
                Return ResourceManager.GetString("MSG51000009", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG51000010() As String
            Get
                Return ResourceManager.GetString("MSG51000010", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG51000011() As String
            Get
                Return ResourceManager.GetString("MSG51000011", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG51000012() As String
            Get
                Return ResourceManager.GetString("MSG51000012", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG51000013() As String
            Get
                Return ResourceManager.GetString("MSG51000013", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG51000014() As String
            Get
                Return ResourceManager.GetString("MSG51000014", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG51000015() As String
            Get
                Return ResourceManager.GetString("MSG51000015", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG60000001() As String
            Get
                Return ResourceManager.GetString("MSG60000001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG60000002() As String
            Get
                Return ResourceManager.GetString("MSG60000002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG61000001() As String
            Get
                Return ResourceManager.GetString("MSG61000001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG61000002() As String
            Get
                Return ResourceManager.GetString("MSG61000002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG61000003() As String
            Get
                Return ResourceManager.GetString("MSG61000003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG61000004() As String
            Get
                Return ResourceManager.GetString("MSG61000004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG61000005() As String
            Get
                Return ResourceManager.GetString("MSG61000005", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG62000001() As String
            Get
                Return ResourceManager.GetString("MSG62000001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG62000002() As String
            Get
                Return ResourceManager.GetString("MSG62000002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG62000003() As String
            Get
                Return ResourceManager.GetString("MSG62000003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG62000004() As String
            Get
                Return ResourceManager.GetString("MSG62000004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG63000001() As String
            Get
                Return ResourceManager.GetString("MSG63000001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG63000002() As String
            Get
                Return ResourceManager.GetString("MSG63000002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG63000003() As String
            Get
                Return ResourceManager.GetString("MSG63000003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG63000004() As String
            Get
                Return ResourceManager.GetString("MSG63000004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG64000001() As String
            Get
                Return ResourceManager.GetString("MSG64000001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG64000002() As String
            Get
                Return ResourceManager.GetString("MSG64000002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG64000003() As String
            Get
                Return ResourceManager.GetString("MSG64000003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG71100001() As String
            Get
                Return ResourceManager.GetString("MSG71100001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG71100002() As String
            Get
                Return ResourceManager.GetString("MSG71100002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG71100098() As String
            Get
                Return ResourceManager.GetString("MSG71100098", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG71100099() As String
            Get
                Return ResourceManager.GetString("MSG71100099", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG71200001() As String
            Get
                Return ResourceManager.GetString("MSG71200001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG71200002() As String
            Get
                Return ResourceManager.GetString("MSG71200002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG71200003() As String
            Get
                Return ResourceManager.GetString("MSG71200003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG72400001() As String
            Get
                Return ResourceManager.GetString("MSG72400001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG72400002() As String
            Get
                Return ResourceManager.GetString("MSG72400002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG72400003() As String
            Get
                Return ResourceManager.GetString("MSG72400003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG72400004() As String
            Get
                Return ResourceManager.GetString("MSG72400004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG73000001() As String
            Get
                Return ResourceManager.GetString("MSG73000001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG73000002() As String
            Get
                Return ResourceManager.GetString("MSG73000002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000001() As String
            Get
                Return ResourceManager.GetString("MSG90000001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000002() As String
            Get
                Return ResourceManager.GetString("MSG90000002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000003() As String
            Get
                Return ResourceManager.GetString("MSG90000003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000004() As String
            Get
                Return ResourceManager.GetString("MSG90000004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000005() As String
            Get
                Return ResourceManager.GetString("MSG90000005", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000006() As String
            Get
                Return ResourceManager.GetString("MSG90000006", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000007() As String
            Get
                Return ResourceManager.GetString("MSG90000007", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000008() As String
            Get
                Return ResourceManager.GetString("MSG90000008", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000009() As String
            Get
                Return ResourceManager.GetString("MSG90000009", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000010() As String
            Get
                Return ResourceManager.GetString("MSG90000010", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000011() As String
            Get
                Return ResourceManager.GetString("MSG90000011", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000012() As String
            Get
                Return ResourceManager.GetString("MSG90000012", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000013() As String
            Get
                Return ResourceManager.GetString("MSG90000013", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000014() As String
            Get
                Return ResourceManager.GetString("MSG90000014", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000015() As String
            Get
                Return ResourceManager.GetString("MSG90000015", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000016() As String
            Get
                Return ResourceManager.GetString("MSG90000016", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000017() As String
            Get
                Return ResourceManager.GetString("MSG90000017", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000018() As String
            Get
                Return ResourceManager.GetString("MSG90000018", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000019() As String
            Get
                Return ResourceManager.GetString("MSG90000019", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000020() As String
            Get
                Return ResourceManager.GetString("MSG90000020", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000021() As String
            Get
                Return ResourceManager.GetString("MSG90000021", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000022() As String
            Get
                Return ResourceManager.GetString("MSG90000022", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000023() As String
            Get
                Return ResourceManager.GetString("MSG90000023", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000024() As String
            Get
                Return ResourceManager.GetString("MSG90000024", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000025() As String
            Get
                Return ResourceManager.GetString("MSG90000025", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000026() As String
            Get
                Return ResourceManager.GetString("MSG90000026", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000027() As String
            Get
                Return ResourceManager.GetString("MSG90000027", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000028() As String
            Get
                Return ResourceManager.GetString("MSG90000028", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000029() As String
            Get
                Return ResourceManager.GetString("MSG90000029", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000030() As String
            Get
                Return ResourceManager.GetString("MSG90000030", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000031() As String
            Get
                Return ResourceManager.GetString("MSG90000031", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000032() As String
            Get
                Return ResourceManager.GetString("MSG90000032", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000033() As String
            Get
                Return ResourceManager.GetString("MSG90000033", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000034() As String
            Get
                Return ResourceManager.GetString("MSG90000034", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000035() As String
            Get
                Return ResourceManager.GetString("MSG90000035", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000036() As String
            Get
                Return ResourceManager.GetString("MSG90000036", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000037() As String
            Get
                Return ResourceManager.GetString("MSG90000037", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000038() As String
            Get
                Return ResourceManager.GetString("MSG90000038", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000039() As String
            Get
                Return ResourceManager.GetString("MSG90000039", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000040() As String
            Get
                Return ResourceManager.GetString("MSG90000040", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000041() As String
            Get
                Return ResourceManager.GetString("MSG90000041", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000042() As String
            Get
                Return ResourceManager.GetString("MSG90000042", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000043() As String
            Get
                Return ResourceManager.GetString("MSG90000043", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000044() As String
            Get
                Return ResourceManager.GetString("MSG90000044", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000045() As String
            Get
                Return ResourceManager.GetString("MSG90000045", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000046() As String
            Get
                Return ResourceManager.GetString("MSG90000046", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000047() As String
            Get
                Return ResourceManager.GetString("MSG90000047", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000048() As String
            Get
                Return ResourceManager.GetString("MSG90000048", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000049() As String
            Get
                Return ResourceManager.GetString("MSG90000049", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000050() As String
            Get
                Return ResourceManager.GetString("MSG90000050", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000051() As String
            Get
                Return ResourceManager.GetString("MSG90000051", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000052() As String
            Get
                Return ResourceManager.GetString("MSG90000052", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000053() As String
            Get
                Return ResourceManager.GetString("MSG90000053", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000054() As String
            Get
                Return ResourceManager.GetString("MSG90000054", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000055() As String
            Get
                Return ResourceManager.GetString("MSG90000055", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000056() As String
            Get
                Return ResourceManager.GetString("MSG90000056", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000057() As String
            Get
                Return ResourceManager.GetString("MSG90000057", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000058() As String
            Get
                Return ResourceManager.GetString("MSG90000058", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000059() As String
            Get
                Return ResourceManager.GetString("MSG90000059", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000060() As String
            Get
                Return ResourceManager.GetString("MSG90000060", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000061() As String
            Get
                Return ResourceManager.GetString("MSG90000061", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000062() As String
            Get
                Return ResourceManager.GetString("MSG90000062", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000063() As String
            Get
                Return ResourceManager.GetString("MSG90000063", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000064() As String
            Get
                Return ResourceManager.GetString("MSG90000064", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000065() As String
            Get
                Return ResourceManager.GetString("MSG90000065", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000066() As String
            Get
                Return ResourceManager.GetString("MSG90000066", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000067() As String
            Get
                Return ResourceManager.GetString("MSG90000067", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000068() As String
            Get
                Return ResourceManager.GetString("MSG90000068", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000069() As String
            Get
                Return ResourceManager.GetString("MSG90000069", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000070() As String
            Get
                Return ResourceManager.GetString("MSG90000070", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000071() As String
            Get
                Return ResourceManager.GetString("MSG90000071", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000072() As String
            Get
                Return ResourceManager.GetString("MSG90000072", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000073() As String
            Get
                Return ResourceManager.GetString("MSG90000073", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000074() As String
            Get
                Return ResourceManager.GetString("MSG90000074", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000075() As String
            Get
                Return ResourceManager.GetString("MSG90000075", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000076() As String
            Get
                Return ResourceManager.GetString("MSG90000076", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000077() As String
            Get
                Return ResourceManager.GetString("MSG90000077", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000078() As String
            Get
                Return ResourceManager.GetString("MSG90000078", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000079() As String
            Get
                Return ResourceManager.GetString("MSG90000079", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000080() As String
            Get
                Return ResourceManager.GetString("MSG90000080", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000081() As String
            Get
                Return ResourceManager.GetString("MSG90000081", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000082() As String
            Get
                Return ResourceManager.GetString("MSG90000082", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000083() As String
            Get
                Return ResourceManager.GetString("MSG90000083", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000084() As String
            Get
                Return ResourceManager.GetString("MSG90000084", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000085() As String
            Get
                Return ResourceManager.GetString("MSG90000085", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000086() As String
            Get
                Return ResourceManager.GetString("MSG90000086", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000087() As String
            Get
                Return ResourceManager.GetString("MSG90000087", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000088() As String
            Get
                Return ResourceManager.GetString("MSG90000088", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000089() As String
            Get
                Return ResourceManager.GetString("MSG90000089", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000090() As String
            Get
                Return ResourceManager.GetString("MSG90000090", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000091() As String
            Get
                Return ResourceManager.GetString("MSG90000091", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000092() As String
            Get
                Return ResourceManager.GetString("MSG90000092", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90000093() As String
            Get
                Return ResourceManager.GetString("MSG90000093", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG90001030() As String
            Get
                Return ResourceManager.GetString("MSG90001030", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG91000001() As String
            Get
                Return ResourceManager.GetString("MSG91000001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG91000002() As String
            Get
                Return ResourceManager.GetString("MSG91000002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG91000003() As String
            Get
                Return ResourceManager.GetString("MSG91000003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG91000004() As String
            Get
                Return ResourceManager.GetString("MSG91000004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG91000005() As String
            Get
                Return ResourceManager.GetString("MSG91000005", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG91000006() As String
            Get
                Return ResourceManager.GetString("MSG91000006", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG91000007() As String
            Get
                Return ResourceManager.GetString("MSG91000007", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG91000008() As String
            Get
                Return ResourceManager.GetString("MSG91000008", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG91000009() As String
            Get
                Return ResourceManager.GetString("MSG91000009", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG91000010() As String
            Get
                Return ResourceManager.GetString("MSG91000010", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG91000011() As String
            Get
                Return ResourceManager.GetString("MSG91000011", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG91000012() As String
            Get
                Return ResourceManager.GetString("MSG91000012", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG91000013() As String
            Get
                Return ResourceManager.GetString("MSG91000013", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG91000014() As String
            Get
                Return ResourceManager.GetString("MSG91000014", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG91000015() As String
            Get
                Return ResourceManager.GetString("MSG91000015", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG91000016() As String
            Get
                Return ResourceManager.GetString("MSG91000016", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG91000017() As String
            Get
                Return ResourceManager.GetString("MSG91000017", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG91000018() As String
            Get
                Return ResourceManager.GetString("MSG91000018", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG91000019() As String
            Get
                Return ResourceManager.GetString("MSG91000019", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG91000020() As String
            Get
                Return ResourceManager.GetString("MSG91000020", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG91000021() As String
            Get
                Return ResourceManager.GetString("MSG91000021", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG91000022() As String
            Get
                Return ResourceManager.GetString("MSG91000022", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG91000023() As String
            Get
                Return ResourceManager.GetString("MSG91000023", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG91000024() As String
            Get
                Return ResourceManager.GetString("MSG91000024", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG92000001() As String
            Get
                Return ResourceManager.GetString("MSG92000001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG92000002() As String
            Get
                Return ResourceManager.GetString("MSG92000002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG92000003() As String
            Get
                Return ResourceManager.GetString("MSG92000003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG92000004() As String
            Get
                Return ResourceManager.GetString("MSG92000004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG92000005() As String
            Get
                Return ResourceManager.GetString("MSG92000005", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG92000006() As String
            Get
                Return ResourceManager.GetString("MSG92000006", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG92000007() As String
            Get
                Return ResourceManager.GetString("MSG92000007", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG92000008() As String
            Get
                Return ResourceManager.GetString("MSG92000008", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG92000009() As String
            Get
                Return ResourceManager.GetString("MSG92000009", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG92000010() As String
            Get
                Return ResourceManager.GetString("MSG92000010", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG92000011() As String
            Get
                Return ResourceManager.GetString("MSG92000011", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG92000012() As String
            Get
                Return ResourceManager.GetString("MSG92000012", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG92000013() As String
            Get
                Return ResourceManager.GetString("MSG92000013", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG92000014() As String
            Get
                Return ResourceManager.GetString("MSG92000014", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG92000015() As String
            Get
                Return ResourceManager.GetString("MSG92000015", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG92000016() As String
            Get
                Return ResourceManager.GetString("MSG92000016", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG92000017() As String
            Get
                Return ResourceManager.GetString("MSG92000017", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG92000018() As String
            Get
                Return ResourceManager.GetString("MSG92000018", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG92000019() As String
            Get
                Return ResourceManager.GetString("MSG92000019", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG92000020() As String
            Get
                Return ResourceManager.GetString("MSG92000020", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG92000021() As String
            Get
                Return ResourceManager.GetString("MSG92000021", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG92000022() As String
            Get
                Return ResourceManager.GetString("MSG92000022", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG92000023() As String
            Get
                Return ResourceManager.GetString("MSG92000023", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG92000024() As String
            Get
                Return ResourceManager.GetString("MSG92000024", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG92000025() As String
            Get
                Return ResourceManager.GetString("MSG92000025", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG92000026() As String
            Get
                Return ResourceManager.GetString("MSG92000026", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG92000027() As String
            Get
                Return ResourceManager.GetString("MSG92000027", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG92000028() As String
            Get
                Return ResourceManager.GetString("MSG92000028", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG92000029() As String
            Get
                Return ResourceManager.GetString("MSG92000029", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG92000030() As String
            Get
                Return ResourceManager.GetString("MSG92000030", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG92000031() As String
            Get
                Return ResourceManager.GetString("MSG92000031", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG92000032() As String
            Get
                Return ResourceManager.GetString("MSG92000032", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG92000033() As String
            Get
                Return ResourceManager.GetString("MSG92000033", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG92000034() As String
            Get
                Return ResourceManager.GetString("MSG92000034", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG92001005() As String
            Get
                Return ResourceManager.GetString("MSG92001005", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000001() As String
            Get
                Return ResourceManager.GetString("MSG93000001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000002() As String
            Get
                Return ResourceManager.GetString("MSG93000002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000003() As String
            Get
                Return ResourceManager.GetString("MSG93000003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000004() As String
            Get
                Return ResourceManager.GetString("MSG93000004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000005() As String
            Get
                Return ResourceManager.GetString("MSG93000005", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000006() As String
            Get
                Return ResourceManager.GetString("MSG93000006", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000007() As String
            Get
                Return ResourceManager.GetString("MSG93000007", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000008() As String
            Get
                Return ResourceManager.GetString("MSG93000008", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000009() As String
            Get
                Return ResourceManager.GetString("MSG93000009", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000010() As String
            Get
                Return ResourceManager.GetString("MSG93000010", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000011() As String
            Get
                Return ResourceManager.GetString("MSG93000011", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000012() As String
            Get
                Return ResourceManager.GetString("MSG93000012", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000013() As String
            Get
                Return ResourceManager.GetString("MSG93000013", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000014() As String
            Get
                Return ResourceManager.GetString("MSG93000014", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000015() As String
            Get
                Return ResourceManager.GetString("MSG93000015", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000016() As String
            Get
                Return ResourceManager.GetString("MSG93000016", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000017() As String
            Get
                Return ResourceManager.GetString("MSG93000017", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000020() As String
            Get
                Return ResourceManager.GetString("MSG93000020", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000021() As String
            Get
                Return ResourceManager.GetString("MSG93000021", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000022() As String
            Get
                Return ResourceManager.GetString("MSG93000022", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000023() As String
            Get
                Return ResourceManager.GetString("MSG93000023", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000024() As String
            Get
                Return ResourceManager.GetString("MSG93000024", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000025() As String
            Get
                Return ResourceManager.GetString("MSG93000025", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000026() As String
            Get
                Return ResourceManager.GetString("MSG93000026", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000027() As String
            Get
                Return ResourceManager.GetString("MSG93000027", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000028() As String
            Get
                Return ResourceManager.GetString("MSG93000028", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000032() As String
            Get
                Return ResourceManager.GetString("MSG93000032", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000033() As String
            Get
                Return ResourceManager.GetString("MSG93000033", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000035() As String
            Get
                Return ResourceManager.GetString("MSG93000035", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000036() As String
            Get
                Return ResourceManager.GetString("MSG93000036", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000037() As String
            Get
                Return ResourceManager.GetString("MSG93000037", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000038() As String
            Get
                Return ResourceManager.GetString("MSG93000038", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000039() As String
            Get
                Return ResourceManager.GetString("MSG93000039", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000044() As String
            Get
                Return ResourceManager.GetString("MSG93000044", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000045() As String
            Get
                Return ResourceManager.GetString("MSG93000045", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000046() As String
            Get
                Return ResourceManager.GetString("MSG93000046", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000047() As String
            Get
                Return ResourceManager.GetString("MSG93000047", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000048() As String
            Get
                Return ResourceManager.GetString("MSG93000048", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000049() As String
            Get
                Return ResourceManager.GetString("MSG93000049", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000050() As String
            Get
                Return ResourceManager.GetString("MSG93000050", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000080() As String
            Get
                Return ResourceManager.GetString("MSG93000080", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000083() As String
            Get
                Return ResourceManager.GetString("MSG93000083", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000088() As String
            Get
                Return ResourceManager.GetString("MSG93000088", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000200() As String
            Get
                Return ResourceManager.GetString("MSG93000200", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000201() As String
            Get
                Return ResourceManager.GetString("MSG93000201", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000300() As String
            Get
                Return ResourceManager.GetString("MSG93000300", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000301() As String
            Get
                Return ResourceManager.GetString("MSG93000301", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000403() As String
            Get
                Return ResourceManager.GetString("MSG93000403", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000440() As String
            Get
                Return ResourceManager.GetString("MSG93000440", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000441() As String
            Get
                Return ResourceManager.GetString("MSG93000441", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000442() As String
            Get
                Return ResourceManager.GetString("MSG93000442", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000443() As String
            Get
                Return ResourceManager.GetString("MSG93000443", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000484() As String
            Get
                Return ResourceManager.GetString("MSG93000484", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000485() As String
            Get
                Return ResourceManager.GetString("MSG93000485", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000486() As String
            Get
                Return ResourceManager.GetString("MSG93000486", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000487() As String
            Get
                Return ResourceManager.GetString("MSG93000487", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000639() As String
            Get
                Return ResourceManager.GetString("MSG93000639", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000644() As String
            Get
                Return ResourceManager.GetString("MSG93000644", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000683() As String
            Get
                Return ResourceManager.GetString("MSG93000683", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000688() As String
            Get
                Return ResourceManager.GetString("MSG93000688", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000701() As String
            Get
                Return ResourceManager.GetString("MSG93000701", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000702() As String
            Get
                Return ResourceManager.GetString("MSG93000702", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000703() As String
            Get
                Return ResourceManager.GetString("MSG93000703", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000704() As String
            Get
                Return ResourceManager.GetString("MSG93000704", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000705() As String
            Get
                Return ResourceManager.GetString("MSG93000705", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000706() As String
            Get
                Return ResourceManager.GetString("MSG93000706", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000707() As String
            Get
                Return ResourceManager.GetString("MSG93000707", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000708() As String
            Get
                Return ResourceManager.GetString("MSG93000708", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000709() As String
            Get
                Return ResourceManager.GetString("MSG93000709", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000710() As String
            Get
                Return ResourceManager.GetString("MSG93000710", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000711() As String
            Get
                Return ResourceManager.GetString("MSG93000711", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000712() As String
            Get
                Return ResourceManager.GetString("MSG93000712", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000713() As String
            Get
                Return ResourceManager.GetString("MSG93000713", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000714() As String
            Get
                Return ResourceManager.GetString("MSG93000714", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000715() As String
            Get
                Return ResourceManager.GetString("MSG93000715", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000716() As String
            Get
                Return ResourceManager.GetString("MSG93000716", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000717() As String
            Get
                Return ResourceManager.GetString("MSG93000717", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000900() As String
            Get
                Return ResourceManager.GetString("MSG93000900", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000901() As String
            Get
                Return ResourceManager.GetString("MSG93000901", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000911() As String
            Get
                Return ResourceManager.GetString("MSG93000911", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000991() As String
            Get
                Return ResourceManager.GetString("MSG93000991", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG93000992() As String
            Get
                Return ResourceManager.GetString("MSG93000992", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG94000001() As String
            Get
                Return ResourceManager.GetString("MSG94000001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG94000002() As String
            Get
                Return ResourceManager.GetString("MSG94000002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG94000003() As String
            Get
                Return ResourceManager.GetString("MSG94000003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG94000004() As String
            Get
                Return ResourceManager.GetString("MSG94000004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG94000005() As String
            Get
                Return ResourceManager.GetString("MSG94000005", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG94000006() As String
            Get
                Return ResourceManager.GetString("MSG94000006", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG94000007() As String
            Get
                Return ResourceManager.GetString("MSG94000007", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG94000008() As String
            Get
                Return ResourceManager.GetString("MSG94000008", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG94000009() As String
            Get
                Return ResourceManager.GetString("MSG94000009", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG94000010() As String
            Get
                Return ResourceManager.GetString("MSG94000010", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG94000011() As String
            Get
                Return ResourceManager.GetString("MSG94000011", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG94000012() As String
            Get
                Return ResourceManager.GetString("MSG94000012", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG94000013() As String
            Get
                Return ResourceManager.GetString("MSG94000013", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG94000014() As String
            Get
                Return ResourceManager.GetString("MSG94000014", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG94000015() As String
            Get
                Return ResourceManager.GetString("MSG94000015", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG94000016() As String
            Get
                Return ResourceManager.GetString("MSG94000016", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG94000017() As String
            Get
                Return ResourceManager.GetString("MSG94000017", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG94000018() As String
            Get
                Return ResourceManager.GetString("MSG94000018", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG94000019() As String
            Get
                Return ResourceManager.GetString("MSG94000019", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG94000020() As String
            Get
                Return ResourceManager.GetString("MSG94000020", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSG94000021() As String
            Get
                Return ResourceManager.GetString("MSG94000021", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSGA0000000() As String
            Get
                Return ResourceManager.GetString("MSGA0000000", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSGA0000001() As String
            Get
                Return ResourceManager.GetString("MSGA0000001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSGA0100001() As String
            Get
                Return ResourceManager.GetString("MSGA0100001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSGA0200001() As String
            Get
                Return ResourceManager.GetString("MSGA0200001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSGA0300001() As String
            Get
                Return ResourceManager.GetString("MSGA0300001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSGA0400001() As String
            Get
                Return ResourceManager.GetString("MSGA0400001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSGA0500001() As String
            Get
                Return ResourceManager.GetString("MSGA0500001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSGA0600001() As String
            Get
                Return ResourceManager.GetString("MSGA0600001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSGA0700001() As String
            Get
                Return ResourceManager.GetString("MSGA0700001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSGA0800001() As String
            Get
                Return ResourceManager.GetString("MSGA0800001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSGA0900001() As String
            Get
                Return ResourceManager.GetString("MSGA0900001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSGA1000001() As String
            Get
                Return ResourceManager.GetString("MSGA1000001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSGA1100001() As String
            Get
                Return ResourceManager.GetString("MSGA1100001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSGA1100002() As String
            Get
                Return ResourceManager.GetString("MSGA1100002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSGA1100003() As String
            Get
                Return ResourceManager.GetString("MSGA1100003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSGA1100101() As String
            Get
                Return ResourceManager.GetString("MSGA1100101", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSGA1100102() As String
            Get
                Return ResourceManager.GetString("MSGA1100102", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSGA1100103() As String
            Get
                Return ResourceManager.GetString("MSGA1100103", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSGA1100999() As String
            Get
                Return ResourceManager.GetString("MSGA1100999", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSGA1200001() As String
            Get
                Return ResourceManager.GetString("MSGA1200001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSGA1200002() As String
            Get
                Return ResourceManager.GetString("MSGA1200002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSGA1200003() As String
            Get
                Return ResourceManager.GetString("MSGA1200003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSGA1200011() As String
            Get
                Return ResourceManager.GetString("MSGA1200011", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSGA1200012() As String
            Get
                Return ResourceManager.GetString("MSGA1200012", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSGA1200013() As String
            Get
                Return ResourceManager.GetString("MSGA1200013", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSGA1200101() As String
            Get
                Return ResourceManager.GetString("MSGA1200101", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSGA1200102() As String
            Get
                Return ResourceManager.GetString("MSGA1200102", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSGA1200103() As String
            Get
                Return ResourceManager.GetString("MSGA1200103", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSGA1200999() As String
            Get
                Return ResourceManager.GetString("MSGA1200999", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSGA1400001() As String
            Get
                Return ResourceManager.GetString("MSGA1400001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSGA1400002() As String
            Get
                Return ResourceManager.GetString("MSGA1400002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSGA1400003() As String
            Get
                Return ResourceManager.GetString("MSGA1400003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSGA1400101() As String
            Get
                Return ResourceManager.GetString("MSGA1400101", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSGA1400102() As String
            Get
                Return ResourceManager.GetString("MSGA1400102", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSGA1400103() As String
            Get
                Return ResourceManager.GetString("MSGA1400103", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSGA1400999() As String
            Get
                Return ResourceManager.GetString("MSGA1400999", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MSGA1500001() As String
            Get
                Return ResourceManager.GetString("MSGA1500001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RC16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("RC16", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property SC16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("SC16", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property STR_CAUSE() As String
            Get
                Return ResourceManager.GetString("STR_CAUSE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property STR_DISPLAY() As String
            Get
                Return ResourceManager.GetString("STR_DISPLAY", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property STR_REGIST() As String
            Get
                Return ResourceManager.GetString("STR_REGIST", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property STR_SELECT() As String
            Get
                Return ResourceManager.GetString("STR_SELECT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property STR_SETTING() As String
            Get
                Return ResourceManager.GetString("STR_SETTING", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TITLE_BLOCK_SELECT() As String
            Get
                Return ResourceManager.GetString("TITLE_BLOCK_SELECT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TITLE_FIRE_ALARM_AREA_SELECT() As String
            Get
                Return ResourceManager.GetString("TITLE_FIRE_ALARM_AREA_SELECT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TITLE_FIRE_ALARM_PROGRAM_SELECT() As String
            Get
                Return ResourceManager.GetString("TITLE_FIRE_ALARM_PROGRAM_SELECT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TITLE_LINKAGE_AREA_SELECT() As String
            Get
                Return ResourceManager.GetString("TITLE_LINKAGE_AREA_SELECT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TITLE_LINKAGE_PROGRAM_SELECT() As String
            Get
                Return ResourceManager.GetString("TITLE_LINKAGE_PROGRAM_SELECT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TITLE_POWER_FAILURE_AREA_SELECT() As String
            Get
                Return ResourceManager.GetString("TITLE_POWER_FAILURE_AREA_SELECT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TITLE_POWER_FAILURE_PROGRAM_SELECT() As String
            Get
                Return ResourceManager.GetString("TITLE_POWER_FAILURE_PROGRAM_SELECT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TOOL_NAME() As String
            Get
                Return ResourceManager.GetString("TOOL_NAME", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XML_RCOPERATIONTOBOMO() As String
            Get
                Return ResourceManager.GetString("XML_RCOPERATIONTOBOMO", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
