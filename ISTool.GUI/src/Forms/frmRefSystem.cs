using System;
using System.Collections.Generic;
using System.Windows.Forms;
using CcModel;
using ISTool.GUI.Controller;
using ISTool.GUI.Forms.Controls;
using ISTool.GUI.FormData;
using ISTool.GUI.Resources.StringResource;
using ISTool.GUI.Utility;

namespace ISTool.GUI.Forms
{
    /// <summary>
    /// control-unit-setting form
    /// </summary>
    public partial class frmRefSystem : uctBase
    {
        /// <summary>
        /// initialization
        /// </summary>
        public frmRefSystem()
        {
            InitializeComponent();
            MonitorVisible = true;

            // initialize ref-system controls
            this.initRefSystem();

            // create sub-dialogs
            selOcDlg = new dlgSelOc();
            // These four dialogs are created once and reused for every system, so each handler
            // resets the checker and the selection before showing one.
            selOsDlg = new dlgSelOs();
            selIcDlg = new dlgSelIc();
            selPuDlg = new dlgSelPu();
        }

        /// <summary>
        /// Load data to form-data-object
        /// </summary>
        protected override void loadData( ctlModel model )
        {
            formData = new RefSystemData( model.DataModel );
        }

        /// <summary>
        /// Enumerate controller list that can be selected in Combobox
        /// </summary>
        protected override ComboBoxData[] getSelectableCcs( ctlModel model )
        {
            return model.EnumerateMnetCCs();
        }
        
        /// <summary>
        /// monitor data on this form
        /// </summary>
        protected override void monitorData()
        {
            var cc = getSelectingCc();
            // Monitored data goes into this separate model and reaches formData only through
            // LoadFromModel below, so cancelling the confirmation leaves the form as it was.
            var model = new ctlModel();

            // monitor data
            var lResult = formData.MonitorRefSystemData( model, cc, this.FindForm() );
            // Results other than OK or MonitorFailed show no message and load nothing.
            if( FunctionMonitorResult.OK == lResult)
            {
                var errList = new List<int>(formData.GetRefMonitorErrorAddress((CcID)cc));
                // When there are invalid units, the question replaces the completion message.
                // Confirming it still loads the monitored data.
                if( 0 < errList.Count )
                {
                    // create messaage
                    var msg = Resources_Msg.Msg_Monitor_ConfirmDeleteInvalidUnit;
                    msg += Environment.NewLine + Resources_Msg.Label_Address;
                    msg += StringCreator.CreateErrNoList( errList );

                    // show confirmation
                    if( DialogResult.Cancel == DisplayMessage.ShowQueMsg( msg ) )
                    {
                        // canceled
                        return;
                    }
                }
                else
                {
                    // show message
                    DisplayMessage.ShowInfoMsg( Resources_Msg.Msg_MonitorComplete_OK );
                }

                // import monitored data to form-data-objects
                formData.LoadFromModel( model.DataModel, (CcID)cc);

                // write data on dialog
                dispDataFromFormData();
            }
            else if (FunctionMonitorResult.MonitorFailed == lResult)
            {
                // show message
                DisplayMessage.ShowErrMsg( Resources_Msg.Msg_FunctionMonitorComplete_NG );
            }
        }

        /// <summary>
        /// write data to model
        /// </summary>
        protected override void decideData()
        {
            formData.SaveToModel();
        }


        private void initRefSystem()
        {
            // Cleared first so that a repeated call does not stack a second set of rows.
            this.flpRefSystem.Controls.Clear();
            
            //create and add controls to flowlayoutpanel
            for (int leftNo = 0; leftNo < RefSystemData.REFSYSTEM_NUM; ++leftNo)
            {
                // Fifty rows, one per refrigerant system, each built with its index from 0 to 49.
                var ctrl = new uctRefSystemCtrl(leftNo);
                ctrl.OnOcSelected += this.onOcSelected;
                ctrl.OnOsSelected += this.onOsSelected;
                ctrl.OnIcSelected += this.onIcSelected;
                ctrl.OnPuSelected += this.onPuSelected;
                this.flpRefSystem.Controls.Add(ctrl);
            }

            //without pump unit, widen the IC label over the PU column
            if (!AppSettings.EnablePumpUnit)
            {
                this.lblIc.Left = this.lblPu.Left;
                // For example, an IC width of 80 and a PU width of 60 give 141.
                this.lblIc.Width = this.lblIc.Width + this.lblPu.Width + 1;
            }
            this.lblPu.Visible = AppSettings.EnablePumpUnit;
        }
        
        private void dispDataFromFormData()
        {
            // Every child of flpRefSystem must be a uctRefSystemCtrl, or dispCtrl is null on the
            // next line.
            foreach (var ctrl in this.flpRefSystem.Controls)
            {
                var dispCtrl = ctrl as uctRefSystemCtrl;
                dispCtrl.TabStop = false;   //for not focus.
                dispCtrl.DispData( this.formData.GetRefSystemInfo(dispCtrl.RefSystemNo) );
            }
            this.flpRefSystem.ResetScrollPosition();
        }
        
        /// <summary>
        /// Display model data from selected controller
        /// </summary>
        /// <param name="ccNo">Controller ID</param>
        protected override void dispData( CcID_form ccNo)
        {
            formData.LoadFromModel( (CcID)ccNo );
            dispDataFromFormData();
        }
        
        /// <summary>
        /// Check invalid input
        /// </summary>
        /// <returns>Input data has error or not</returns>
        protected override bool checkInputErr()
        {
            //check is not neccesary because no manual edit
            return false;
        }


        /// <summary>
        /// on OC selection requested
        /// </summary>
        /// <param name="sender">sender</param>
        /// <param name="e">selection arguments</param>
        private void onOcSelected(object sender, uctRefSystemCtrl.OcSelectedEventArgs e)
        {
            //create and set enable-checker to dialog
            this.selOcDlg.EnableAdrsChecker = no => ((e.Oc.HasValue && ((no == e.Oc.Value)))) || formData.CheckEnableOc(e.RefSystemNo, no);

            // The OC is a single optional address, while the other unit kinds are lists. With no
            // OC, only CheckEnableOc decides which addresses are selectable.
            this.selOcDlg.SelectedAdrs = e.Oc;
            if (this.selOcDlg.ShowDialog(this) == DialogResult.Cancel)
            {
                //no selections are passed to caller
                e.Cancel = true;
                // A cancelled selection leaves the caller's current addresses unchanged.
                return;
            }

            //set to caller's data.
            e.Oc = this.selOcDlg.SelectedAdrs;
        }

        private void onOsSelected(object sender, uctRefSystemCtrl.OsSelectedEventArgs e)
        {
            //create and set enable-checker to dialog
            this.selOsDlg.EnableAdrsChecker = no => (e.Os.Contains(no) || formData.CheckEnableOs(e.RefSystemNo, no));

            // The checker always allows addresses already assigned to this system, so the user can
            // keep or clear them even when CheckEnableOs refuses them.
            this.selOsDlg.SelectedAdrs = e.Os;
            if (this.selOsDlg.ShowDialog(this) == DialogResult.Cancel)
            {
                //no selections are passed to caller
                e.Cancel = true;
                return;
            }

            //set to caller's data.
            e.Os = this.selOsDlg.SelectedAdrs;
        }

        private void onPuSelected(object sender, uctRefSystemCtrl.PuSelectedEventArgs e)
        {
            //create and set enable-checker to dialog
            this.selPuDlg.EnableAdrsChecker = no => (e.Pu.Contains(no) || formData.CheckEnablePu(e.RefSystemNo, no));

            // The pump unit dialog is reachable even when the PU label is hidden. Its checker
            // likewise keeps this system's own addresses selectable.
            this.selPuDlg.SelectedAdrs = e.Pu;
            if (this.selPuDlg.ShowDialog(this) == DialogResult.Cancel)
            {
                //no selections are passed to caller
                e.Cancel = true;
                return;
            }

            //set to caller's data.
            e.Pu = this.selPuDlg.SelectedAdrs;
        }
        private void onIcSelected(object sender, uctRefSystemCtrl.IcSelectedEventArgs e)
        {
            //create and set enable-checker to dialog
            this.selIcDlg.EnableAdrsChecker = no => (e.Ic.Contains(no) || formData.CheckEnableIc(e.RefSystemNo, no));

            this.selIcDlg.SelectedAdrs = e.Ic;
            if (this.selIcDlg.ShowDialog(this) == DialogResult.Cancel)
            {
                //no selections are passed to caller
                e.Cancel = true;
                return;
            }

            //set to caller's data.
            e.Ic = this.selIcDlg.SelectedAdrs;
        }

        protected override bool isDataChanged()
        {
            return formData.IsDataChanged();
        }
    }
}
