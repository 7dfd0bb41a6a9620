' Edits three system settings: the MNET address, an optional converter address, and the
' operation-prohibition range, all held in the system data object given to the constructor. When
' EC connection is off, load fills the controls from that data, the OK button validates with
' IsRightInputValues and then writes back with SaveData, and the NG button reloads. When EC
' connection is on, the four input controls are disabled and both buttons do nothing. Any edit
' sets mModified, and a save sets mFormModified until ResetModifiedFlg clears both.
Option Strict On
Option Explicit On

Public Class MNETForm
    Implements Def.IFormAccess
    ''' <summary>
    ''' Set only by SaveData and cleared only by ResetModifiedFlg, so it reports that a save
    ''' happened, unlike mModified, which tracks unsaved edits.
    ''' </summary>
    Private mFormModified As Boolean = False            'フォームのデータ更新チェック 
    Private mModified As Boolean = False                'データ更新チェック 
    Private mIFDatAcc As IFDataAccess
    ''' <summary>
    ''' Fixed once in the constructor; while True the form never loads data on load, and the buttons
    ''' never save or reload.
    ''' </summary>
    Private mUseEC As Boolean = False                   'ECがっちゃんこ接続の場合TRUE

    Public Sub New(ByVal ifdatAcc As IFDataAccess)
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        With Me
            'フォームカラー設定
            .BackColor = FormColors.FormBack
            '子ウィンドウ設定
            .TopLevel = False
            ' With TopLevel off, no border and Fill docking, the form can be placed inside another
            ' container as an embedded panel.
            .FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
            .Dock = System.Windows.Forms.DockStyle.Fill
        End With
        mIFDatAcc = ifdatAcc

        ' Only the exact value "USE" turns EC mode on; any other value leaves the form editable.
        If mIFDatAcc.SystemData.UseEc.Value = "USE" Then
            mUseEC = True       'ECがっちゃんこ接続
        End If
    End Sub

    Private Sub SystemForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call SetDisp()

        If Not mUseEC Then
            'データセット
            Call LoadData()
        Else
            ' SetDisp changes the text box and combo selection, which fires the change handlers,
            ' so the flag is cleared here; LoadData clears it itself on the other branch.
            mModified = False
        End If

        If mUseEC Then
            UseKTransmissionConverterCheck.Enabled = False
            RangeCombo.Enabled = False
            MNETAdrsText.Enabled = False
            ConvAdrsText.Enabled = False
        End If

    End Sub

    '表示設定
    Private Sub SetDisp()
        Me.SuspendLayout()

        Call FormSettings.SetTitle(Me.TitleLabel, 0)
        '[OK],[NG]ボタン幅サイズ設定
        Call FormSettings.SetButtonDisp(Me.OKButton)
        Call FormSettings.SetButtonDisp(Me.NGButton)
        '各パネル設定
        Call FormSettings.SetRectBase(Me.ConverterPanel)
        Call FormSettings.SetRectBase(Me.RangePanel)
        Call FormSettings.SetRectBase(Me.MNETPanel)
        Call FormSettings.SetRectTitle(Me.MNETLabel)
        Call FormSettings.SetRectTitle(Me.UseKTransmissionConverterCheck)
        Call FormSettings.SetRectTitle(Me.OperationProhibitionRangeLabel)
        '範囲操作禁止コンボボックス
        With Me.RangeCombo
            .BeginUpdate()
            .Items.Add(My.Resources.MSG92000007)
            .Items.Add(My.Resources.MSG92000008)
            ' Index 0 maps to "SC_ALL" and index 1 to "RC_ONLY" in LoadData and SaveData, so this
            ' item order must stay as it is.
            .SelectedIndex = 0
            .EndUpdate()
        End With
        'MNETアドレス初期表示
        Me.MNETAdrsText.Text = "0"
        '各タイトルバーの幅設定
        Dim clientSize As New Size
        ' Each title label keeps its own height but takes the width of its panel.
        clientSize.Height = MNETLabel.Size.Height
        clientSize.Width = Me.MNETPanel.Width
        MNETLabel.Size = clientSize

        Dim clientSize2 As New Size
        clientSize2.Height = OperationProhibitionRangeLabel.Size.Height
        clientSize2.Width = RangePanel.Width
        OperationProhibitionRangeLabel.Size = clientSize2
        Me.ResumeLayout(False)
    End Sub

    Public Sub LoadData() Implements Def.IFormAccess.LoadData
        '各種設定データをコントロール設定
        With mIFDatAcc.SystemData
            'MNETアドレス
            Me.MNETAdrsText.Text = .MnetAdrs.Value

            'コンバーターアドレスを設定する
            Dim value1 As String = .KaAdrs.Value
            ' An empty stored converter address means no converter is used, so the check box is
            ' cleared.
            If value1 = String.Empty Then
                Me.UseKTransmissionConverterCheck.Checked = False
            Else
                Me.UseKTransmissionConverterCheck.Checked = True

            End If
            ' The text is copied even when empty, so an old value left in the box does not survive
            ' a reload.
            Me.ConvAdrsText.Text = value1

            'ローカル発信時の全端末に対する操作禁止設定を実行する
            'プロパティの設定値がSC_ALL 
            If .Prohibit.Value = "SC_ALL" Then
                'コンボボックスの第一要素を選択す
                Me.RangeCombo.SelectedIndex = 0
            Else
                'コンボボックスの第二要素を選択す
                Me.RangeCombo.SelectedIndex = 1
            End If

        End With
        ' Cleared last because the control assignments above raise change handlers that set the
        ' flag to True.
        mModified = False
    End Sub
    '更新チェック
    Public ReadOnly Property Modified() As Boolean Implements Def.IFormAccess.Modified
        Get
            Return mModified
        End Get
    End Property
    '保存処理
    Public Function SaveData() As Boolean Implements Def.IFormAccess.SaveData
        'データ保存
        With mIFDatAcc.SystemData
            'MNETアドレス
            .MnetAdrs.Value = Me.MNETAdrsText.Text

            ' The MNET address above is stored as displayed; through the OK button,
            ' IsRightInputValues has already replaced it with its converted form.
            Dim value1 As String = Me.ConvAdrsText.Text.Trim

            'コンバーターアドレス
            If UseKTransmissionConverterCheck.Checked = False Then
                ' An unchecked box stores an empty string, which LoadData reads back as unchecked,
                ' whatever text remains in the box.
                value1 = String.Empty
            End If
            .KaAdrs.Value = value1

            'ローカル発信時の全端末に対する操作禁止設定
            If Me.RangeCombo.SelectedIndex = 0 Then
                .Prohibit.Value = "SC_ALL"

            Else
                .Prohibit.Value = "RC_ONLY"
            End If
        End With
        ' Unsaved edits are now stored, and mFormModified records that this form changed the
        ' system data.
        mModified = False
        mFormModified = True
        ' Always reports success; validation happens earlier in IsRightInputValues.
        Return True
    End Function

    Public Function IsRightInputValues() As Boolean Implements Def.IFormAccess.IsRightInputValues

        Dim cnvValue As String = ""
        ' On failure, focus goes to the bad field and the parser's message is shown; on success,
        ' cnvValue holds the converted text, which replaces the box contents.
        If CheckValue.SystemData.TryParseMnetAdrs(Me.MNETAdrsText.Text, cnvValue) = False Then
            Me.MNETAdrsText.Focus()
            MessageBox.Show(CheckValue.GetErrorMessage(), My.Resources.MSG90000049, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If
        Me.MNETAdrsText.Text = cnvValue

        ' The converter address is checked only when the box is ticked, and blank or all-space
        ' text is rejected before parsing with its own message.
        If Me.UseKTransmissionConverterCheck.Checked Then
            If Me.ConvAdrsText.Text.Trim = String.Empty Then
                Me.ConvAdrsText.Focus()
                MessageBox.Show(Def.AddMsgID("MSG32200001", 1), My.Resources.MSG90000050, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
            If CheckValue.SystemData.TryParseKaAdrs(Me.ConvAdrsText.Text, cnvValue) = False Then
                Me.ConvAdrsText.Focus()

                MessageBox.Show(CheckValue.GetErrorMessage(), My.Resources.MSG90000050, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
            ' The same cnvValue variable is reused; by this point it holds the parsed converter
            ' address and no longer the MNET value.
            Me.ConvAdrsText.Text = cnvValue
        End If
        Return True
    End Function

    'NGボタン
    Private Sub NGButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NGButton.Click
        If mUseEC Then
            Exit Sub
        End If
        LoadData()      'データセット
    End Sub

    'OKボタン
    Private Sub OKButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OKButton.Click
        If mUseEC Then
            Exit Sub
        End If
        If Not Me.IsRightInputValues Then
            Exit Sub
        End If
        SaveData()      'データ保存
    End Sub

    'データ変更
    Private Sub MNETAdrsText_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MNETAdrsText.TextChanged, ConvAdrsText.TextChanged
        mModified = True
    End Sub
    Private Sub RangeCombo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RangeCombo.SelectedIndexChanged
        mModified = True
    End Sub
    Private Sub UseKTransmissionConverterCheck_CheckedChanged(ByVal sender As Object) Handles UseKTransmissionConverterCheck.CheckedChanged
        mModified = True
        ' The converter address box can be used only while the converter check box is ticked.
        Me.ConvAdrsText.Enabled = Me.UseKTransmissionConverterCheck.Checked
    End Sub
    Public ReadOnly Property FormModified() As Boolean Implements Def.IFormAccess.FormModified
        Get
            Return mFormModified
        End Get
    End Property
    ''' <summary>
    ''' Clears both the saved flag and the unsaved-edit flag together, so callers can start tracking
    ''' again from a clean state.
    ''' </summary>
    Public Sub ResetModifiedFlg() Implements Def.IFormAccess.ResetModifiedFlg
        mFormModified = False
        mModified = False
    End Sub
End Class
