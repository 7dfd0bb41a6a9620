/*
 * Shows a titled legend of five coloured radio buttons, each standing for one core-time kind, and
 * lets a caller read or set which kind is picked. The constructor builds a map from kind to button
 * and hooks one handler to every button. The CoreTimeKind property reads and writes through that
 * map. The handler draws a black border on the checked button, but only while IsSelectable is
 * true. IsSelectable must be set to true before assigning CoreTimeKind can change anything.
 */
using static ISTool.GUI.FormData.PriceSettingData;
using Microsoft.VisualBasic.Logging;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace ISTool.GUI.Forms.PriceSetting
{
    /// <summary>
    /// 単価情報凡例コントロールクラス
    /// </summary>
    public class uctPriceUnitLegend : UserControl
    {
        #region プロパティ定義

        /// <summary>
        /// 表示タイトル(表示・編集可能)
        /// </summary>
        [Category("表示"),
        Description("表示するタイトルを取得/設定します"),
        Localizable(true)]
        public string Title
        {
            // The title is kept only in the label's text, so reading it returns whatever the label
            // currently shows, including text applied from resources.
            get { return lblLegendTitle.Text; }
            set { lblLegendTitle.Text = value; }
        }

        /// <summary>
        /// 選択可能かどうか
        /// </summary>
        public bool IsSelectable
        {
            get { return isSelectable; }
            set { isSelectable = value; }
        }

        /// <summary>
        /// 稼働時間種類
        /// </summary>
        public CoreTimeKindList CoreTimeKind
        {
            get
            {
                // The five buttons share one container, so at most one is checked; the first
                // checked one found is returned.
                foreach (KeyValuePair<CoreTimeKindList, RadioButton> rdo in this.rdoCoreTimeKind)
                {
                    if (rdo.Value.Checked)
                    {
                        return rdo.Key;
                    }
                }

                // 反応がない場合は「なし」を返す
                return CoreTimeKindList.None;

            }
            set
            {
                if (this.IsSelectable)
                {
                    // Only a kind with a button can be set; CoreTimeKindList.None has no entry in
                    // the map, so setting it while selectable clears every button. When
                    // not selectable the value is ignored.
                    if (value == CoreTimeKindList.None)
                    {
                        foreach (RadioButton rdo in this.rdoCoreTimeKind.Values)
                        {
                            // Each button that goes from checked to unchecked raises
                            // CheckedChanged, which resets that button's border to white width 1.
                            rdo.Checked = false;
                        }
                    }
                    else
                    {
                        // Setting Checked raises CheckedChanged, so the handler draws the black
                        // border here; a kind other than None that has no entry in the map makes
                        // the indexer throw KeyNotFoundException.
                        this.rdoCoreTimeKind[value].Checked = true;
                    }
                }
            }
        }
        #endregion

        #region メンバ変数

        /// <summary>
        /// Starts false, so until a caller sets IsSelectable the CoreTimeKind setter ignores every
        /// value and the handler never draws a black border.
        /// </summary>
        private bool isSelectable;

        /// <summary>
        /// Filled once in the constructor with five entries and never changed afterwards.
        /// </summary>
        private Dictionary<CoreTimeKindList, RadioButton> rdoCoreTimeKind;

        #endregion

        #region 初期化処理

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public uctPriceUnitLegend()
        {
            // Widnow Formデザイナで作成された初期化処理
            InitializeComponent();


            // Only Pattern1 to Pattern5 have a button; this map is what the getter, the setter and
            // the handler below rely on.
            this.rdoCoreTimeKind = new Dictionary<CoreTimeKindList, RadioButton>()
            {
                {CoreTimeKindList.Pattern1,rdoPriceUnit1 },
                {CoreTimeKindList.Pattern2,rdoPriceUnit2 },
                {CoreTimeKindList.Pattern3,rdoPriceUnit3 },
                {CoreTimeKindList.Pattern4,rdoPriceUnit4 },
                {CoreTimeKindList.Pattern5,rdoPriceUnit5 }
            };

            foreach(KeyValuePair<CoreTimeKindList, RadioButton> b in this.rdoCoreTimeKind)
            {
                // One handler serves all five buttons and finds which one changed through the
                // sender.
                b.Value.CheckedChanged += this.rdoControl_CheckedChanged;
            }

            // タブでフォーカスさせない
            this.SetStyle(ControlStyles.Selectable, false);
        }

        /// <summary>
        /// チェック状況変更時の設定
        /// </summary>
        /// <param name="sender">イベント発生パートナー</param>
        /// <param name="e">イベント引数</param>
        private void rdoControl_CheckedChanged(object sender, EventArgs e)
        {
            // Only the five buttons in the map subscribe, so the sender is always one of them.
            RadioButton rdo = sender as RadioButton;
            // The border is decided only when a button's checked state changes, so changing
            // IsSelectable afterwards does not redraw a border already shown.
            if (rdo.Checked && this.isSelectable)
            {
                rdo.FlatAppearance.BorderColor = Color.Black;
                // Black at width 2 is the only visual sign of the picked kind, because each button
                // keeps the same background colour when checked.
                rdo.FlatAppearance.BorderSize = 2;
            }
            else
            {
                // White with width 1 matches the border set by the designer, so an unchecked
                // button looks as it did at start.
                rdo.FlatAppearance.BorderColor = Color.White;
                rdo.FlatAppearance.BorderSize = 1;
            }
        }
        #endregion

        #region Component Designer generated code

        /// <summary> 
        /// 必要なデザイナ変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        private System.Windows.Forms.Label lblLegendTitle;
        private System.Windows.Forms.RadioButton rdoPriceUnit1;
        private System.Windows.Forms.RadioButton rdoPriceUnit2;
        private System.Windows.Forms.RadioButton rdoPriceUnit3;
        private System.Windows.Forms.RadioButton rdoPriceUnit4;
        private System.Windows.Forms.RadioButton rdoPriceUnit5;

        /// <summary> 
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージド リソースを破棄する場合は true を指定し、その他の場合は false を指定します。</param>
        protected override void Dispose(bool disposing)
        {
            // components stays null unless non-visual components are added to it; the label and
            // buttons are disposed by the base class through its Controls collection.
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Size, position and text come from the resource file through ApplyResources, using the
        /// same key as each control's name. Each button gets one colour for its normal, checked,
        /// hover and pressed backgrounds, so the background never changes. Only the border set by
        /// rdoControl_CheckedChanged shows which button is checked.
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(uctPriceUnitLegend));
            this.lblLegendTitle = new System.Windows.Forms.Label();
            this.rdoPriceUnit1 = new System.Windows.Forms.RadioButton();
            this.rdoPriceUnit2 = new System.Windows.Forms.RadioButton();
            this.rdoPriceUnit3 = new System.Windows.Forms.RadioButton();
            this.rdoPriceUnit4 = new System.Windows.Forms.RadioButton();
            this.rdoPriceUnit5 = new System.Windows.Forms.RadioButton();
            this.SuspendLayout();
            // 
            // lblLegendTitle
            // 
            resources.ApplyResources(this.lblLegendTitle, "lblLegendTitle");
            this.lblLegendTitle.BackColor = System.Drawing.SystemColors.ControlDark;
            this.lblLegendTitle.Name = "lblLegendTitle";
            // 
            // rdoPriceUnit1
            // 
            resources.ApplyResources(this.rdoPriceUnit1, "rdoPriceUnit1");
            this.rdoPriceUnit1.BackColor = System.Drawing.Color.FromArgb(128, 255, 255);
            this.rdoPriceUnit1.FlatAppearance.BorderColor = System.Drawing.Color.White;
            this.rdoPriceUnit1.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(128, 255, 255);
            this.rdoPriceUnit1.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(128, 255, 255);
            this.rdoPriceUnit1.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(128, 255, 255);
            this.rdoPriceUnit1.Name = "rdoPriceUnit1";
            this.rdoPriceUnit1.UseVisualStyleBackColor = false;
            // 
            // rdoPriceUnit2
            // 
            resources.ApplyResources(this.rdoPriceUnit2, "rdoPriceUnit2");
            this.rdoPriceUnit2.BackColor = System.Drawing.Color.FromArgb(128, 255, 128);
            this.rdoPriceUnit2.FlatAppearance.BorderColor = System.Drawing.Color.White;
            this.rdoPriceUnit2.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(128, 255, 128);
            this.rdoPriceUnit2.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(128, 255, 128);
            this.rdoPriceUnit2.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(128, 255, 128);
            this.rdoPriceUnit2.Name = "rdoPriceUnit2";
            this.rdoPriceUnit2.UseVisualStyleBackColor = false;
            // 
            // rdoPriceUnit3
            // 
            resources.ApplyResources(this.rdoPriceUnit3, "rdoPriceUnit3");
            this.rdoPriceUnit3.BackColor = System.Drawing.Color.FromArgb(255, 255, 128);
            this.rdoPriceUnit3.FlatAppearance.BorderColor = System.Drawing.Color.White;
            this.rdoPriceUnit3.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(255, 255, 128);
            this.rdoPriceUnit3.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(255, 255, 128);
            this.rdoPriceUnit3.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(255, 255, 128);
            this.rdoPriceUnit3.Name = "rdoPriceUnit3";
            this.rdoPriceUnit3.UseVisualStyleBackColor = false;
            // 
            // rdoPriceUnit4
            // 
            resources.ApplyResources(this.rdoPriceUnit4, "rdoPriceUnit4");
            this.rdoPriceUnit4.BackColor = System.Drawing.Color.FromArgb(255, 192, 128);
            this.rdoPriceUnit4.FlatAppearance.BorderColor = System.Drawing.Color.White;
            this.rdoPriceUnit4.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(255, 192, 128);
            this.rdoPriceUnit4.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(255, 192, 128);
            this.rdoPriceUnit4.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(255, 192, 128);
            this.rdoPriceUnit4.Name = "rdoPriceUnit4";
            this.rdoPriceUnit4.UseVisualStyleBackColor = false;
            // 
            // rdoPriceUnit5
            // 
            resources.ApplyResources(this.rdoPriceUnit5, "rdoPriceUnit5");
            this.rdoPriceUnit5.BackColor = System.Drawing.Color.FromArgb(255, 128, 128);
            this.rdoPriceUnit5.FlatAppearance.BorderColor = System.Drawing.Color.White;
            this.rdoPriceUnit5.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(255, 128, 128);
            this.rdoPriceUnit5.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(255, 128, 128);
            this.rdoPriceUnit5.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(255, 128, 128);
            this.rdoPriceUnit5.Name = "rdoPriceUnit5";
            this.rdoPriceUnit5.UseVisualStyleBackColor = false;
            // 
            // uctPriceUnitLegend
            // 
            resources.ApplyResources(this, "$this");
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.rdoPriceUnit5);
            this.Controls.Add(this.rdoPriceUnit4);
            this.Controls.Add(this.rdoPriceUnit3);
            this.Controls.Add(this.rdoPriceUnit2);
            this.Controls.Add(this.rdoPriceUnit1);
            this.Controls.Add(this.lblLegendTitle);
            this.Name = "uctPriceUnitLegend";
            this.ResumeLayout(false);

        }

        #endregion
    }
}
