/*
 * One row of the energy block screen: a name text box, a panel of selected blocks and a panel of
 * selected indoor units for one block number. UpdateDisplay stores the info object and fills the
 * labels; frmEneBlockInfo is null until then, so UpdateFormdata and clicks need UpdateDisplay
 * first. A click on an icon or label raises an event that carries the current lists. The handler
 * may set Cancel; otherwise the row stores the returned lists and redraws, growing its height to
 * fit the longer label.
 */
#nullable enable
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using ISTool.GUI.FormData;
using ISTool.GUI.Resources;

#nullable disable

namespace ISTool.GUI.Forms
{
    public partial class uctEnergyBlock : UserControl
    {
        /// <summary>
        /// フォームのデータ
        /// </summary>
        private EnergyBlockData.EnergyBlockInfo frmEneBlockInfo;

        /// <summary>
        /// Added to the taller AE label's height. A 12-pixel label gives 12 + 35 = 47, the row's
        /// designed height.
        /// </summary>
        private const int ADD_PANEL_HEIGHT = 35;

        /// <summary>
        /// Set only by the numbered constructor; the parameterless one leaves it at 0.
        /// </summary>
        public int EneBlockNo { get; private set; }

        /// <summary>
        /// The empty default handler keeps OnBlockSelected(...) from hitting a null delegate when
        /// nothing has subscribed.
        /// </summary>
        public event EventHandler<BlockSelectedEventArgs> OnBlockSelected = (a, b) =>
        {
            return;
        };

        public event EventHandler<FuSelectedEventArgs> OnFuSelected = (a, b) =>
        {
            return;
        };

        /// <summary>
        /// Skips dispInit, so the labels keep their designer sample text and EneBlockNo stays 0.
        /// </summary>
        public uctEnergyBlock()
        {
            InitializeComponent();
        }

        public uctEnergyBlock(int no)
        {
            InitializeComponent();

            // Must be set before dispInit, which shows the number.
            EneBlockNo = no;
            dispInit();
        }

        /// <summary>
        /// 画面のコントロールを初期状態にする
        /// </summary>
        private void dispInit()
        {
            //番号
            lblEneBlockNo.Text = EneBlockNo.ToString();
            //エネルギー管理ブロック名称
            txtEneBlockName.Text = "";

            //設備アイコン
            picBlock.Image = ImageResource.Resources_Icon_Etc.Block_Icon;
            // AE200
            lblBlockAeSubNo.Text = "";
            //設置場所
            lblBlockNo.Text = "";
            //設備名称
            lblBlockName.Text = "";

            //室内機アイコン
            picFu.Image = ImageResource.Resources_Icon_Unit.Indoor_Unit_01;
            // AE200
            lblFuAeSubNo.Text = "";
            //設置場所
            lblFuAdrs.Text = "";

        }

        /// <summary>
        /// 画面の情報を更新する
        /// </summary>
        /// <param name="data"></param>
        public void UpdateDisplay(EnergyBlockData.EnergyBlockInfo data)
        {
            //データ更新
            frmEneBlockInfo = data;

            // エネルギー管理ブロック名称
            txtEneBlockName.Text = frmEneBlockInfo.GetEnergyBlockName(false);
            // AE200
            lblBlockAeSubNo.Text = frmEneBlockInfo.DispBlockAeSubNoListString();
            // 設置場所
            lblBlockNo.Text = frmEneBlockInfo.DispBlockNoString();
            // 設備名称
            lblBlockName.Text = frmEneBlockInfo.DispBlockNameString();

            // AE200
            lblFuAeSubNo.Text = frmEneBlockInfo.DispFuAeSubNoListString();
            // 設置場所
            lblFuAdrs.Text = frmEneBlockInfo.DispFuNoString();

            // パネル高さ更新
            changePanelHeight();
        }

        /// <summary>
        /// 画面上の最新情報を取得
        /// </summary>
        public void UpdateFormdata()
        {
            //エネルギー管理ブロック名称
            frmEneBlockInfo.EneBlockName = txtEneBlockName.Text;
        }

        /// <summary>
        /// パネル高さ更新
        /// </summary>
        private void changePanelHeight()
        {
            // The AE labels are AutoSize, so longer list text makes them taller. For example,
            // heights 36 and 12 give 36 + 35 = 71.
            if (this.lblBlockAeSubNo.Height > this.lblFuAeSubNo.Height)
            {
                this.Height = lblBlockAeSubNo.Height + ADD_PANEL_HEIGHT;

            }
            else
            {
                this.Height = lblFuAeSubNo.Height + ADD_PANEL_HEIGHT;
            }

            // All three panels are resized to the row height so their borders stay the same
            // height.
            pnlName.Height = this.Height; // 名称パネル高さ
            pnlBlock.Height = this.Height; // 設備パネル高さ
            pnlFu.Height = this.Height; // 室内機パネル高さ

            return;
        }

        /// <summary>
        /// 設備アイコンのクリック時、設備選択ダイアログが開く。
        /// OKが押下されたら選択された値で新しく表示更新する。
        /// キャンセルが押下された場合は何も起こらない。
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void blockIcon_Click(object sender, EventArgs e)
        {
            // 画面の最新情報を取得
            UpdateFormdata();

            // 外部に通知するイベント
            var args = new BlockSelectedEventArgs(EneBlockNo, frmEneBlockInfo.GetBlockNoList());
            // Handlers run synchronously, including any modal dialog, so Cancel is final when it
            // is checked below.
            OnBlockSelected(this, args);

            if (args.Cancel == true)
            {
                return;
            }

            //設備情報保存
            frmEneBlockInfo.SetBlocks(args.Blocks);

            // Redraws the labels from the updated lists and recalculates the height.
            UpdateDisplay(frmEneBlockInfo);
        }

        /// <summary>
        /// 室内機アイコンのクリック時、室内機選択ダイアログが開く。
        /// OKが押下されたら選択された値で新しく表示更新する。
        /// キャンセルが押下された場合は何も起こらない。
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void fuIcon_Click(object sender, EventArgs e)
        {
            // 画面の最新情報を取得
            UpdateFormdata();
            
            // 外部に通知するイベント
            var args = new FuSelectedEventArgs(EneBlockNo, frmEneBlockInfo.GetFuNoList());
            // Same flow as blockIcon_Click, for the indoor unit list.
            OnFuSelected(this, args);

            if (args.Cancel == true)
            {
                return;
            }

            //室内機情報保存
            frmEneBlockInfo.SetFus(args.Units);

            // Redraws the labels and recalculates the height after the units change.
            UpdateDisplay(frmEneBlockInfo);
        }

        /// <summary>
        /// Blocks is settable, and the row reads it back after the handler returns, so a handler
        /// can change what gets stored.
        /// </summary>
        public class BlockSelectedEventArgs : CancelEventArgs
        {
            public int EneBlockNo { get; set; }
            public Dictionary<int, List<int>> Blocks { get; set; }

            public BlockSelectedEventArgs(int eneBlockNo, Dictionary<int, List<int>> blocks)
            {
                EneBlockNo = eneBlockNo;
                Blocks = blocks;
            }
        }

        /// <summary>
        /// Units plays the same role for indoor units as Blocks does for blocks.
        /// </summary>
        public class FuSelectedEventArgs : CancelEventArgs
        {
            public int EneBlockNo { get; set; }
            public Dictionary<int, List<int>> Units { get; set; }

            public FuSelectedEventArgs(int eneBlockNo, Dictionary<int, List<int>> units)
            {
                EneBlockNo = eneBlockNo;
                Units = units;
            }

        }
    }
}
