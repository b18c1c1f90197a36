/*
 * Shows a settings dialog for values held behind TyPMLoader, read and written by numeric property
 * id. On load it reads each property and fills the matching combo box, text box or check box. The
 * form is disabled meanwhile, so the change handlers fired by those updates return without writing
 * back. After load, each handler parses its control's value, range-checks it where a range is
 * coded, writes it to one or more property ids and logs the result through Logs.WriteLogs. Combo
 * items carry their value as an integer before a colon, which both the loader and the handlers
 * parse.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace DllCsharpDemo
{
    /// <summary>
    /// Every control is created by InitializeComponent, and this.Enabled separates loading from
    /// user edits. A new change handler must return early while the form is disabled, as every
    /// existing guarded handler does.
    /// </summary>
    public class FormSetting : Form
    {
        /// <summary>
        /// Designer-created controls. Each combo box, text box or check box is bound to a property
        /// id in FormSetting_Load and in its own change handler. The numbered labels and group
        /// boxes only carry captions and layout.
        /// </summary>
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.ComboBox comboBoxWorkMode;
        private System.Windows.Forms.ComboBox comboBoxTriggerMode;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.ComboBox comboBoxRGBAutoExposure;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.ComboBox comboBoxRGBAutoAWB;
        private System.Windows.Forms.Label label4;
        private System.Windows.Forms.ComboBox comboBoxEnhanceFilter;
        private System.Windows.Forms.Label label5;
        private System.Windows.Forms.ComboBox comboBoxSpeckleFilter;
        private System.Windows.Forms.Label label6;
        private System.Windows.Forms.ComboBox comboBoxRGBRegisterd;
        private System.Windows.Forms.Label label7;
        private System.Windows.Forms.GroupBox groupBox1;
        private System.Windows.Forms.GroupBox groupBox2;
        private System.Windows.Forms.GroupBox groupBox4;
        private System.Windows.Forms.GroupBox groupBox3;
        private System.Windows.Forms.Label label10;
        private System.Windows.Forms.TextBox textBoxRGBExposureTime;
        private System.Windows.Forms.Label label11;
        private System.Windows.Forms.GroupBox groupBox5;
        private System.Windows.Forms.Label label9;
        private System.Windows.Forms.TextBox textBoxLaserPower;
        private System.Windows.Forms.Label label8;
        private System.Windows.Forms.Label label12;
        private System.Windows.Forms.ComboBox comboBoxLaserAutoCtrl;
        private System.Windows.Forms.Label label13;
        private System.Windows.Forms.Label label14;
        private System.Windows.Forms.TextBox textBoxNFramesFusion;
        private System.Windows.Forms.Label label15;
        private System.Windows.Forms.Label label16;
        private System.Windows.Forms.ComboBox comboBoxSavePicMode;
        private System.Windows.Forms.Label label17;
        private System.Windows.Forms.TextBox textBoxSaveMaxFilesCount;
        private System.Windows.Forms.Label label18;
        private System.Windows.Forms.TextBox textBoxBgCount;
        private System.Windows.Forms.Label label19;
        private System.Windows.Forms.Label label20;
        private System.Windows.Forms.TextBox textBoxIRExposureTime;
        private System.Windows.Forms.Label label21;
        private System.Windows.Forms.GroupBox groupBox6;
        private System.Windows.Forms.TextBox textBoxLeastHeight;
        private System.Windows.Forms.Label label22;
        private System.Windows.Forms.Label label23;
        private System.Windows.Forms.TextBox textBoxThinThreshhold;
        private System.Windows.Forms.Label label25;
        private System.Windows.Forms.Label label24;
        private System.Windows.Forms.Label label26;
        private System.Windows.Forms.ComboBox comboBoxAutoCheckThin;
        private System.Windows.Forms.Label label27;
        private System.Windows.Forms.ComboBox comboBoxAlgorithmMode;
        private System.Windows.Forms.CheckBox checkBoxOnlyInSecurityArea;
        private System.Windows.Forms.CheckBox checkBoxIncludeAllObjects;
        private System.Windows.Forms.CheckBox checkBoxForceThin;
        private System.Windows.Forms.CheckBox checkBoxShrinkIrregular;
        private System.Windows.Forms.TextBox textBoxBgColorDiff;
        private System.Windows.Forms.Label label28;
        private System.Windows.Forms.Label label29;
        private System.Windows.Forms.TextBox textBoxCutCornerCoef;
        private System.Windows.Forms.Label label31;
        private System.Windows.Forms.GroupBox groupBox7;
        private System.Windows.Forms.Label label30;
        /// <summary>
        /// The three box text boxes share one TextChanged handler and are written together as one
        /// FixedSizeComp; the three non-box ones below do the same with their own id.
        /// </summary>
        private System.Windows.Forms.TextBox textBoxBoxModZ;
        private System.Windows.Forms.TextBox textBoxBoxModY;
        private System.Windows.Forms.TextBox textBoxBoxModX;
        private System.Windows.Forms.Label label32;
        private System.Windows.Forms.TextBox textBoxNonBoxModZ;
        private System.Windows.Forms.TextBox textBoxNonBoxModY;
        private System.Windows.Forms.TextBox textBoxNonBoxModX;
        private System.Windows.Forms.CheckBox checkBoxAutoSearchBg;
        private System.Windows.Forms.CheckBox checkBoxAutoGenSafeRect;
        private System.Windows.Forms.GroupBox groupBox8;
        private System.Windows.Forms.TextBox textBoxFilterArea;
        private System.Windows.Forms.Label label34;
        private System.Windows.Forms.CheckBox checkBoxNEVER_BOX;
        private System.Windows.Forms.PictureBox pictureBox3;
        /// <summary>
        /// Created disabled by the designer and never set by FormSetting_Load; its handler maps the
        /// checked state to a float.
        /// </summary>
        private System.Windows.Forms.CheckBox checkBoxBoundingBOXBottom;
        /// <summary>
        /// Designer container, disposed in Dispose only when it is not null.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// Builds and wires the controls only; device values are read later in FormSetting_Load,
        /// when the form's Load event fires.
        /// </summary>
        public FormSetting()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Reads each setting and pushes it into its control. Where another control's Enabled state
        /// depends on the value, that state is set right after the value is shown, because the
        /// guarded handler that would normally do it returns early here.
        /// </summary>
        private void FormSetting_Load(object sender, EventArgs e)
        {
            // This is the load guard: every guarded handler returns while this.Enabled is false,
            // so the SelectedIndex, Text and Checked assignments below refresh the display without
            // writing back. It must be restored at the end, or later user edits would be dropped;
            // if anything below throws, the form stays disabled.
            this.Enabled = false;
            int workMode = 0;
            // When a TyPMLoader read returns false, its control is left as the designer made it
            // and the local's initial value is not shown; the same holds for every read below.
            if (TyPMLoader.readInt32Property((int)PROP_ID.I_PROPERTY_enum_WORK_MODE, ref workMode))
            {
                // Finds the item whose colon prefix equals the device value: workMode 2 matches
                // "2:Video Mode", since Substring(0, IndexOf(':')) gives "2". With no break, a
                // duplicate prefix lets the last match win; with no match the selection is left
                // unchanged. An item without a colon makes IndexOf return -1 and Substring throw.
                for (int i = 0; i < comboBoxWorkMode.Items.Count; ++i)
                {
                    string temp = comboBoxWorkMode.GetItemText(comboBoxWorkMode.Items[i]);
                    string strWorkMode = temp.Substring(0, temp.IndexOf(':'));
                    if (workMode == int.Parse(strWorkMode))
                        comboBoxWorkMode.SelectedIndex = i;
                }
            }

            bool trigger = false;
            if (TyPMLoader.readBoolProperty((int)PROP_ID.I_PROPERTY_bool_TRIGGER_MODE, ref trigger))
            {
                for (int i = 0; i < comboBoxTriggerMode.Items.Count; ++i)
                {
                    string temp = comboBoxTriggerMode.GetItemText(comboBoxTriggerMode.Items[i]);
                    int strBoolTrigger = int.Parse(temp.Substring(0, temp.IndexOf(':')));
                    // Both sides are reduced to 0 or 1, so any non-zero prefix counts as true.
                    // With items "0:Continuous Mode" and "1:Trigger Mode", trigger true selects
                    // index 1 and false selects index 0.
                    if ((trigger ? 1 : 0) == (strBoolTrigger == 0 ? 0 : 1))
                        comboBoxTriggerMode.SelectedIndex = i;
                }
            }
            bool RGBDRegister = false;
            if (TyPMLoader.readBoolProperty((int)PROP_ID.I_PROPERTY_bool_RGBD_REGISTER, ref RGBDRegister))
            {
                for (int i = 0; i < comboBoxRGBRegisterd.Items.Count; ++i)
                {
                    string temp = comboBoxRGBRegisterd.GetItemText(comboBoxRGBRegisterd.Items[i]);
                    int strBoolRGBRegister = int.Parse(temp.Substring(0, temp.IndexOf(':')));
                    if ((RGBDRegister ? 1 : 0) == (strBoolRGBRegister == 0 ? 0 : 1))
                        comboBoxRGBRegisterd.SelectedIndex = i;
                }
            }
            bool isSavePic = false;
            // Only the first of the four ids written by comboBoxSavePicMode_SelectedIndexChanged
            // is read back; the combo shows that one value.
            if (TyPMLoader.readBoolProperty(0x30001030, ref isSavePic))
            {
                for (int i = 0; i < comboBoxSavePicMode.Items.Count; ++i)
                {
                    string temp = comboBoxSavePicMode.GetItemText(comboBoxSavePicMode.Items[i]);
                    int strBoolSave = int.Parse(temp.Substring(0, temp.IndexOf(':')));
                    if ((isSavePic ? 1 : 0) == (strBoolSave == 0 ? 0 : 1))
                        comboBoxSavePicMode.SelectedIndex = i;
                }
                // Set directly because the combo handler that normally toggles this box returned
                // early under the load guard.
                textBoxSaveMaxFilesCount.Enabled = isSavePic;
            }

            int laserPower = 0;
            // The text is set while the form is disabled, so textBoxLaserPower_TextChanged ignores
            // it. No range check applies to a value loaded from the device.
            if (TyPMLoader.readInt32Property(0x2001010A, ref laserPower))
            {
                textBoxLaserPower.Text = laserPower.ToString();
            }
            bool RGBAutoExposure = false;
            // Same colon-prefix match as above, here for RGB auto exposure; the next few combos
            // repeat it with their own ids.
            if (TyPMLoader.readBoolProperty(0x20010158, ref RGBAutoExposure))
            {
                for (int i = 0; i < comboBoxRGBAutoExposure.Items.Count; ++i)
                {
                    string temp = comboBoxRGBAutoExposure.GetItemText(comboBoxRGBAutoExposure.Items[i]);
                    int strBoolRGBAutoExposure = int.Parse(temp.Substring(0, temp.IndexOf(':')));
                    if ((RGBAutoExposure ? 1 : 0) == (strBoolRGBAutoExposure == 0 ? 0 : 1))
                        comboBoxRGBAutoExposure.SelectedIndex = i;
                }
            }
            bool RGBAutoAWB = false;
            if (TyPMLoader.readBoolProperty(0x2001015A, ref RGBAutoAWB))
            {
                for (int i = 0; i < comboBoxRGBAutoAWB.Items.Count; ++i)
                {
                    string temp = comboBoxRGBAutoAWB.GetItemText(comboBoxRGBAutoAWB.Items[i]);
                    int strBoolRGBAWB = int.Parse(temp.Substring(0, temp.IndexOf(':')));
                    if ((RGBAutoAWB ? 1 : 0) == (strBoolRGBAWB == 0 ? 0 : 1))
                        comboBoxRGBAutoAWB.SelectedIndex = i;
                }
            }

            int RGBExpTime = 0;
            if (TyPMLoader.readInt32Property(0x2001013C, ref RGBExpTime))
            {
                textBoxRGBExposureTime.Text = RGBExpTime.ToString();
            }

            bool filterEnhanced = false;
            if (TyPMLoader.readBoolProperty(0x30000101, ref filterEnhanced))
            {
                for (int i = 0; i < comboBoxEnhanceFilter.Items.Count; ++i)
                {
                    string temp = comboBoxEnhanceFilter.GetItemText(comboBoxEnhanceFilter.Items[i]);
                    int strBoolFilterEnhahnced = int.Parse(temp.Substring(0, temp.IndexOf(':')));
                    if ((filterEnhanced ? 1 : 0) == (strBoolFilterEnhahnced == 0 ? 0 : 1))
                        comboBoxEnhanceFilter.SelectedIndex = i;
                }
            }
            bool filterSpeckle = false;
            if (TyPMLoader.readBoolProperty(0x30000102, ref filterSpeckle))
            {
                for (int i = 0; i < comboBoxSpeckleFilter.Items.Count; ++i)
                {
                    string temp = comboBoxSpeckleFilter.GetItemText(comboBoxSpeckleFilter.Items[i]);
                    int strBoolSpeckle = int.Parse(temp.Substring(0, temp.IndexOf(':')));
                    if ((filterSpeckle ? 1 : 0) == (strBoolSpeckle == 0 ? 0 : 1))
                        comboBoxSpeckleFilter.SelectedIndex = i;
                }
            }
            bool LaserAuto = false;
            if (TyPMLoader.readBoolProperty(0x20010145, ref LaserAuto))
            {
                for (int i = 0; i < comboBoxLaserAutoCtrl.Items.Count; ++i)
                {
                    string temp = comboBoxLaserAutoCtrl.GetItemText(comboBoxLaserAutoCtrl.Items[i]);
                    int strBoolLaserAuto = int.Parse(temp.Substring(0, temp.IndexOf(':')));
                    if ((LaserAuto ? 1 : 0) == (strBoolLaserAuto == 0 ? 0 : 1))
                        comboBoxLaserAutoCtrl.SelectedIndex = i;
                }
            }

            // The algorithm mode combo is derived from three flags read together. If any read
            // returns false, && stops the chain and the combo keeps no selection.
            bool force_all = false, never_box = false, auto_box = false;
            if (TyPMLoader.readBoolProperty(0x30040123, ref force_all) &&
                TyPMLoader.readBoolProperty(0x3004011B, ref never_box) &&
                TyPMLoader.readBoolProperty(0x30040155, ref auto_box))
            {
                /* volume algorithm selection */
                if (!force_all && !never_box)
                {
                    // Index 0 whenever neither force_all nor never_box is set, whatever auto_box
                    // holds.
                    comboBoxAlgorithmMode.SelectedIndex = 0;
                }
                else if (force_all)
                {
                    // force_all wins over the other two: (true, true, true) still gives index 1.
                    comboBoxAlgorithmMode.SelectedIndex = 1;
                }
                else if (never_box && !auto_box)
                {
                    // Reached only with force_all false and never_box true; auto_box false then
                    // gives index 2.
                    comboBoxAlgorithmMode.SelectedIndex = 2;
                }
                else if (auto_box)
                {
                    // With force_all false and never_box true, auto_box true is the only case
                    // left, so every combination selects an index. For example, (false, true,
                    // true) gives 3, which comboBoxAlgorithmMode_SelectedIndexChanged writes back
                    // as the same three values.
                    comboBoxAlgorithmMode.SelectedIndex = 3;
                }
            }

            bool autoThin = false;
            if (TyPMLoader.readBoolProperty(0x30040121, ref autoThin))
            {
                for (int i = 0; i < comboBoxAutoCheckThin.Items.Count; ++i)
                {
                    string temp = comboBoxAutoCheckThin.GetItemText(comboBoxAutoCheckThin.Items[i]);
                    int strautoThin = int.Parse(temp.Substring(0, temp.IndexOf(':')));
                    if ((autoThin ? 1 : 0) == (strautoThin == 0 ? 0 : 1))
                        comboBoxAutoCheckThin.SelectedIndex = i;
                }
                // Matches what comboBoxAutoCheckThin_SelectedIndexChanged does, since that handler
                // cannot run its enabling step during load.
                textBoxThinThreshhold.Enabled = autoThin;
                textBoxBgColorDiff.Enabled = autoThin;
                checkBoxForceThin.Enabled = autoThin;
            }

            int bgCount = 1;
            if (TyPMLoader.readInt32Property(0x30001021, ref bgCount))
            {
                // The value read from 0x30001021 is shown in textBoxFilterArea, the same id
                // textBoxFilterArea_TextChanged writes.
                textBoxFilterArea.Text = bgCount.ToString();
            }

            int nFrames = 1;
            if (TyPMLoader.readInt32Property(0x2001014E, ref nFrames))
            {
                textBoxNFramesFusion.Text = nFrames.ToString();
            }

            int ndcount = 10000;
            if (TyPMLoader.readInt32Property(0x30000109, ref ndcount))
            {
                // Whatever the device returns is shown, even outside the [1, 100000] range the
                // text handler enforces, because the load guard skips that check.
                textBoxSaveMaxFilesCount.Text = ndcount.ToString();
            }

            int bgcount = 1;
            // Read through the named PROP_ID member and shown in textBoxBgCount, whose handler
            // writes the same id.
            if (TyPMLoader.readInt32Property((int)PROP_ID.I_PROPERTY_int32_BGG_NUM, ref bgcount))
            {
                textBoxBgCount.Text = bgcount.ToString();
            }

            int irExptime = 0;
            // Only 0x2001013A is read back; the IR handler also writes the same value to
            // 0x2001013B.
            if (TyPMLoader.readInt32Property(0x2001013A, ref irExptime))
            {
                textBoxIRExposureTime.Text = irExptime.ToString();
            }

            int minHeight = 7;
            if (TyPMLoader.readInt32Property(0x30040105, ref minHeight))
            {
                textBoxLeastHeight.Text = minHeight.ToString();
            }

            int threshHold = 7;
            if (TyPMLoader.readInt32Property(0x30040120, ref threshHold))
            {
                textBoxThinThreshhold.Text = threshHold.ToString();
            }

            int bgColorDiff = 10;
            if (TyPMLoader.readInt32Property(0x30040133, ref bgColorDiff))
            {
                textBoxBgColorDiff.Text = bgColorDiff.ToString();
            }

            float cutCornerCoef = 0.1f;
            if (TyPMLoader.readFloatProperty(0x3004010A, ref cutCornerCoef))
            {
                // float.ToString here and float.Parse in textBoxCutCornerCoef_TextChanged both
                // follow the current culture, so the shown text parses back under that culture;
                // where the decimal mark is a comma, 0.1 shows as "0,1".
                textBoxCutCornerCoef.Text = cutCornerCoef.ToString();
            }

            bool safeRect = false;
            if (TyPMLoader.readBoolProperty(0x30040117, ref safeRect))
            {
                checkBoxOnlyInSecurityArea.Checked = safeRect;
            }
            bool never_using_box_algorithm = false;
            // Reads 0x3004011B a second time, for the NEVER_BOX check box; the same flag already
            // fed the algorithm mode above.
            if (TyPMLoader.readBoolProperty(0x3004011B, ref never_using_box_algorithm))
            {
                checkBoxNEVER_BOX.Checked = never_using_box_algorithm;
            }
            bool totalIncluded = false;
            if (TyPMLoader.readBoolProperty(0x30040118, ref totalIncluded))
            {
                checkBoxIncludeAllObjects.Checked = totalIncluded;
            }
            bool forceThin = false;
            if (TyPMLoader.readBoolProperty(0x3004011E, ref forceThin))
            {
                checkBoxForceThin.Checked = forceThin;
            }
            bool irrShrink = false;
            if (TyPMLoader.readBoolProperty(0x30040131, ref irrShrink))
            {
                checkBoxShrinkIrregular.Checked = irrShrink;
                // The cut corner coefficient is editable only while irregular shrink is on,
                // matching checkBoxShrinkIrregular_CheckedChanged.
                textBoxCutCornerCoef.Enabled = irrShrink;
            }
            bool safeGen = false;
            if (TyPMLoader.readBoolProperty(0x3004013F, ref safeGen))
            {
                checkBoxAutoGenSafeRect.Checked = safeGen;
            }
            FixedSizeComp boxMode = new FixedSizeComp();
            // X, Y and Z are filled one at a time. The shared handler that would write the triple
            // sees the disabled form and returns, so no partly updated triple is written.
            if (TyPMLoader.readFixedSizeComp(0x3004010E, ref boxMode))
            {
                textBoxBoxModX.Text = boxMode.xDirection.ToString();
                textBoxBoxModY.Text = boxMode.yDirection.ToString();
                textBoxBoxModZ.Text = boxMode.zDirection.ToString();
            }
            FixedSizeComp nonboxMode = new FixedSizeComp();
            if (TyPMLoader.readFixedSizeComp(0x3004010F, ref nonboxMode))
            {
                textBoxNonBoxModX.Text = nonboxMode.xDirection.ToString();
                textBoxNonBoxModY.Text = nonboxMode.yDirection.ToString();
                textBoxNonBoxModZ.Text = nonboxMode.zDirection.ToString();
            }

            // This flag comes from FileOperation rather than TyPMLoader. It is set even though the
            // designer creates its group box hidden.
            bool autoBgFlag = FileOperation.readAutoSearchBgConfiguration();
            checkBoxAutoSearchBg.Checked = autoBgFlag;
            // Re-enables the form and with it the handlers; from here every change, by code or by
            // the user, is written out.
            this.Enabled = true;
        }

        private void comboBoxWorkMode_SelectedIndexChanged(object sender, EventArgs e)
        {
            // Returns while the form is disabled or when the selected text is blank. The value
            // written is the integer before the colon, so "1:Snapshot Mode" writes 1.
            if (string.IsNullOrEmpty(comboBoxWorkMode.SelectedItem.ToString().Trim()) || !this.Enabled) return;

            string temp = comboBoxWorkMode.SelectedItem.ToString().Trim();
            int workMode = int.Parse(temp.Substring(0, temp.IndexOf(':')));
            bool ret = TyPMLoader.writeInt32Property((int)PROP_ID.I_PROPERTY_enum_WORK_MODE, workMode);
            Logs.WriteLogs("INFO", string.Format("Write work mode value = {0}, result = {1}", workMode, ret));
        }

        private void comboBoxTriggerMode_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (string.IsNullOrEmpty(comboBoxTriggerMode.SelectedItem.ToString().Trim()) || !this.Enabled) return;

            string temp = comboBoxTriggerMode.SelectedItem.ToString().Trim();
            int strBoolTgr = int.Parse(temp.Substring(0, temp.IndexOf(':')));
            // Any non-zero prefix maps to true. The bool combo handlers below repeat this
            // parse-then-map pattern, each with its own id.
            bool trigger = strBoolTgr == 0 ? false : true;
            bool ret = TyPMLoader.writeBoolProperty((int)PROP_ID.I_PROPERTY_bool_TRIGGER_MODE, trigger);
            Logs.WriteLogs("INFO", string.Format("Write trigger mode value = {0}, ret = {1}", trigger, ret));
        }

        private void comboBoxRGBAutoExposure_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (string.IsNullOrEmpty(comboBoxRGBAutoExposure.SelectedItem.ToString().Trim()) || !this.Enabled) return;

            string temp = comboBoxRGBAutoExposure.SelectedItem.ToString().Trim();
            int strBoolRGBAutoExposure = int.Parse(temp.Substring(0, temp.IndexOf(':')));
            bool RGBAutoExposure = strBoolRGBAutoExposure == 0 ? false : true;
            bool ret = TyPMLoader.writeBoolProperty(0x20010158, RGBAutoExposure);
            Logs.WriteLogs("INFO", string.Format("Write auto exposure value = {0}, ret = {1}", RGBAutoExposure, ret));
        }

        private void comboBoxRGBAutoAWB_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (string.IsNullOrEmpty(comboBoxRGBAutoAWB.SelectedItem.ToString().Trim()) || !this.Enabled) return;

            string temp = comboBoxRGBAutoAWB.SelectedItem.ToString().Trim();
            int strBoolRGBAutoAWB = int.Parse(temp.Substring(0, temp.IndexOf(':')));
            bool RGBAutoAWB = strBoolRGBAutoAWB == 0 ? false : true;
            bool ret = TyPMLoader.writeBoolProperty(0x2001015A, RGBAutoAWB);
            Logs.WriteLogs("INFO", string.Format("Write auto awb value = {0}, ret = {1}", RGBAutoAWB, ret));
        }

        private void comboBoxEnhanceFilter_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (string.IsNullOrEmpty(comboBoxEnhanceFilter.SelectedItem.ToString().Trim()) || !this.Enabled) return;

            string temp = comboBoxEnhanceFilter.SelectedItem.ToString().Trim();
            int strBoolFlag = int.Parse(temp.Substring(0, temp.IndexOf(':')));
            bool flag = strBoolFlag == 0 ? false : true;
            bool ret = TyPMLoader.writeBoolProperty(0x30000101, flag);
            Logs.WriteLogs("INFO", string.Format("Write enhance filter value = {0}, ret = {1}", flag, ret));
        }

        private void comboBoxSpeckleFilter_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (string.IsNullOrEmpty(comboBoxSpeckleFilter.SelectedItem.ToString().Trim()) || !this.Enabled) return;

            string temp = comboBoxSpeckleFilter.SelectedItem.ToString().Trim();
            int strBoolFlag = int.Parse(temp.Substring(0, temp.IndexOf(':')));
            bool flag = strBoolFlag == 0 ? false : true;
            bool ret = TyPMLoader.writeBoolProperty(0x30000102, flag);
            Logs.WriteLogs("INFO", string.Format("Write speckle filter value = {0}, ret = {1}", flag, ret));
        }

        private void comboBoxRGBRegisterd_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (string.IsNullOrEmpty(comboBoxRGBRegisterd.SelectedItem.ToString().Trim()) || !this.Enabled) return;

            string temp = comboBoxRGBRegisterd.SelectedItem.ToString().Trim();
            int strBoolFlag = int.Parse(temp.Substring(0, temp.IndexOf(':')));
            bool flag = strBoolFlag == 0 ? false : true;
            bool ret = TyPMLoader.writeBoolProperty((int)PROP_ID.I_PROPERTY_bool_RGBD_REGISTER, flag);
            Logs.WriteLogs("INFO", string.Format("Write rgbd register mode value = {0}, ret = {1}", flag, ret));
        }

        private void comboBoxLaserAutoCtrl_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (string.IsNullOrEmpty(comboBoxLaserAutoCtrl.SelectedItem.ToString().Trim()) || !this.Enabled) return;

            string temp = comboBoxLaserAutoCtrl.SelectedItem.ToString().Trim();
            int strBoolFlag = int.Parse(temp.Substring(0, temp.IndexOf(':')));
            bool flag = strBoolFlag == 0 ? false : true;
            bool ret = TyPMLoader.writeBoolProperty(0x20010145, flag);
            Logs.WriteLogs("INFO", string.Format("Write laser auto control value = {0}, ret = {1}", flag, ret));
        }

        private void comboBoxSavePicMode_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (string.IsNullOrEmpty(comboBoxSavePicMode.SelectedItem.ToString().Trim()) || !this.Enabled) return;

            string temp = comboBoxSavePicMode.SelectedItem.ToString().Trim();
            int strBoolDataRecord = int.Parse(temp.Substring(0, temp.IndexOf(':')));
            bool dataRecord = strBoolDataRecord == 0 ? false : true;
            // One selection is written to four ids in a row, each logged with its own result. A
            // write that returns false does not stop the later ones.
            bool ret = TyPMLoader.writeBoolProperty(0x30001030, dataRecord);
            Logs.WriteLogs("INFO", string.Format("Write agc record depth value = {0}, ret = {1}", dataRecord, ret));
            ret = TyPMLoader.writeBoolProperty(0x30001031, dataRecord);
            Logs.WriteLogs("INFO", string.Format("Write agc record color value = {0}, ret = {1}", dataRecord, ret));
            ret = TyPMLoader.writeBoolProperty(0x30040200, dataRecord);
            Logs.WriteLogs("INFO", string.Format("Write pm record depth value = {0}, ret = {1}", dataRecord, ret));
            ret = TyPMLoader.writeBoolProperty(0x30040202, dataRecord);
            Logs.WriteLogs("INFO", string.Format("Write pm record color value = {0}, ret = {1}", dataRecord, ret));
            // The max-count box is editable only while recording is on; when disabled it keeps its
            // text, but the user cannot change it.
            textBoxSaveMaxFilesCount.Enabled = dataRecord;
        }

        private void comboBoxAutoCheckThin_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (string.IsNullOrEmpty(comboBoxAutoCheckThin.SelectedItem.ToString().Trim()) || !this.Enabled) return;

            string temp = comboBoxAutoCheckThin.SelectedItem.ToString().Trim();
            int strBoolFlag = int.Parse(temp.Substring(0, temp.IndexOf(':')));
            bool flag = strBoolFlag == 0 ? false : true;
            bool ret = TyPMLoader.writeBoolProperty(0x30040121, flag);
            Logs.WriteLogs("INFO", string.Format("Write auto check thin value = {0}, ret = {1}", flag, ret));
            // Thin threshold, background colour difference and the force check box are editable
            // only while auto thin detection is on.
            textBoxThinThreshhold.Enabled = flag;
            textBoxBgColorDiff.Enabled = flag;
            checkBoxForceThin.Enabled = flag;
        }

        /// <summary>
        /// TextChanged fires on every keystroke, so each partial entry is parsed and, if in range,
        /// written; typing 85 writes 8 and then 85.
        /// </summary>
        private void textBoxLaserPower_TextChanged(object sender, EventArgs e)
        {
            if (string.IsNullOrEmpty(textBoxLaserPower.Text.Trim()) || !this.Enabled) return;

            try
            {
                // A non-integer entry such as "8a" makes int.Parse throw; the catch logs the
                // message and nothing is written.
                int laserPower = int.Parse(textBoxLaserPower.Text.Trim());
                // Accepts 0 through 100 inclusive; a value outside is logged and not written.
                if (laserPower > 100 || laserPower < 0)
                {
                    Logs.WriteLogs("INFO", string.Format("laser power valid range= [1, 100], but {0} is out", laserPower));
                    return;
                }
                bool ret = TyPMLoader.writeInt32Property(0x2001010A, laserPower);
                Logs.WriteLogs("INFO", string.Format("Write laser power value = {0}, result = {1}", laserPower, ret));
            }
            catch (Exception ex)
            {
                Logs.WriteLogs("INFO", "Write laser power Exception occurs: " + ex.Message.Trim());
            }
        }

        private void textBoxRGBExposureTime_TextChanged(object sender, EventArgs e)
        {
            if (string.IsNullOrEmpty(textBoxRGBExposureTime.Text.Trim()) || !this.Enabled) return;

            try
            {
                int RGBExpTime = int.Parse(textBoxRGBExposureTime.Text.Trim());
                // Accepts 1 through 1088; typing 500 offers 5 and 50 first, both in range and
                // written, before 500.
                if (RGBExpTime > 1088 || RGBExpTime < 1)
                {
                    Logs.WriteLogs("INFO", string.Format("RGB exposure time valid range= [1, 1088], but {0} is out", RGBExpTime));
                    return;
                }
                bool ret = TyPMLoader.writeInt32Property(0x2001013C, RGBExpTime);
                Logs.WriteLogs("INFO", string.Format("Write RGB exposure time value = {0}, result = {1}", RGBExpTime, ret));
            }
            catch (Exception ex)
            {
                Logs.WriteLogs("INFO", "Write RGB exposure time Exception occurs: " + ex.Message.Trim());
            }
        }


        private void textBoxFilterArea_TextChanged(object sender, EventArgs e)
        {
            if (string.IsNullOrEmpty(textBoxFilterArea.Text.Trim()) || !this.Enabled) return;

            try
            {
                // No range check here: any value int.Parse accepts, including 0 or a negative, is
                // written to 0x30001021.
                int bgArea = int.Parse(textBoxFilterArea.Text.Trim());
                bool ret = TyPMLoader.writeInt32Property(0x30001021, bgArea);
                Logs.WriteLogs("INFO", string.Format("Write speckle filter area value = {0}, result = {1}", bgArea, ret));
            }
            catch (Exception ex)
            {
                Logs.WriteLogs("INFO", "Write nframes fusion Exception occurs: " + ex.Message.Trim());
            }
        }

        private void textBoxNFramesFusion_TextChanged(object sender, EventArgs e)
        {
            if (string.IsNullOrEmpty(textBoxNFramesFusion.Text.Trim()) || !this.Enabled) return;

            try
            {
                int nFrames = int.Parse(textBoxNFramesFusion.Text.Trim());
                // Accepts 1 through 5, so typing 10 writes 1 and then rejects 10.
                if (nFrames > 5 || nFrames < 1)
                {
                    Logs.WriteLogs("INFO", string.Format("fusion nframes valid range= [1, 5], but {0} is out", nFrames));
                    return;
                }
                // The same count goes to two ids in turn, each logged; the second is written even
                // if the first returns false.
                bool ret = TyPMLoader.writeInt32Property(0x2001014E, nFrames);
                Logs.WriteLogs("INFO", string.Format("Write nframes fusion value = {0}, result = {1}", nFrames, ret));
                ret = TyPMLoader.writeInt32Property(0x20010109, nFrames);
                Logs.WriteLogs("INFO", string.Format("Write frames per trigger value = {0}, result = {1}", nFrames, ret));
            }
            catch (Exception ex)
            {
                Logs.WriteLogs("INFO", "Write nframes fusion Exception occurs: " + ex.Message.Trim());
            }
        }

        private void textBoxSaveMaxFilesCount_TextChanged(object sender, EventArgs e)
        {
            if (string.IsNullOrEmpty(textBoxSaveMaxFilesCount.Text.Trim()) || !this.Enabled) return;

            try
            {
                int ndcount = int.Parse(textBoxSaveMaxFilesCount.Text.Trim());
                // Accepts 1 through 100000; typing 20000 writes 2, 20, 200, 2000 and 20000 in
                // turn, since each is in range.
                if (ndcount > 100000 || ndcount < 1)
                {
                    Logs.WriteLogs("INFO", string.Format("max record count valid range= [1, 100000], but {0} is out", ndcount));
                    return;
                }
                bool ret = TyPMLoader.writeInt32Property(0x30000109, ndcount);
                Logs.WriteLogs("INFO", string.Format("Write max record count value = {0}, result = {1}", ndcount, ret));
            }
            catch (Exception ex)
            {
                Logs.WriteLogs("INFO", "Write max record count Exception occurs: " + ex.Message.Trim());
            }
        }

        private void textBoxBgCount_TextChanged(object sender, EventArgs e)
        {
            if (string.IsNullOrEmpty(textBoxBgCount.Text.Trim()) || !this.Enabled) return;

            try
            {
                int bgcount = int.Parse(textBoxBgCount.Text.Trim());
                // Accepts 1 through 5 before writing through the named PROP_ID member that Load
                // reads.
                if (bgcount > 5 || bgcount < 1)
                {
                    Logs.WriteLogs("INFO", string.Format("max bg count valid range= [1, 5], but {0} is out", bgcount));
                    return;
                }
                bool ret = TyPMLoader.writeInt32Property((int)PROP_ID.I_PROPERTY_int32_BGG_NUM, bgcount);
                Logs.WriteLogs("INFO", string.Format("Write max bg count value = {0}, result = {1}", bgcount, ret));
            }
            catch (Exception ex)
            {
                Logs.WriteLogs("INFO", "Write max bg count Exception occurs: " + ex.Message.Trim());
            }
        }

        private void textBoxIRExposureTime_TextChanged(object sender, EventArgs e)
        {
            if (string.IsNullOrEmpty(textBoxIRExposureTime.Text.Trim()) || !this.Enabled) return;

            try
            {
                int irExptime = int.Parse(textBoxIRExposureTime.Text.Trim());
                if (irExptime > 1088 || irExptime < 1)
                {
                    Logs.WriteLogs("INFO", string.Format("IR exposure time valid range= [1, 1088], but {0} is out", irExptime));
                    return;
                }
                // Both ids receive the same value in sequence; Load reads only this first one
                // back.
                bool ret = TyPMLoader.writeInt32Property(0x2001013A, irExptime);
                Logs.WriteLogs("INFO", string.Format("Write IR exposure time value = {0}, result = {1}", irExptime, ret));
                ret = TyPMLoader.writeInt32Property(0x2001013B, irExptime);
                Logs.WriteLogs("INFO", string.Format("Write IR exposure time value = {0}, result = {1}", irExptime, ret));
            }
            catch (Exception ex)
            {
                Logs.WriteLogs("INFO", "Write IR exposure time Exception occurs: " + ex.Message.Trim());
            }
        }

        private void textBoxLeastHeight_TextChanged(object sender, EventArgs e)
        {
            if (string.IsNullOrEmpty(textBoxLeastHeight.Text.Trim()) || !this.Enabled) return;

            try
            {
                int minHeight = int.Parse(textBoxLeastHeight.Text.Trim());
                // The lower bound of 7 rejects every one-digit entry below 7 while typing:
                // entering 12 first sees 1, which is logged and skipped, then 12, which is
                // written.
                if (minHeight > 1000 || minHeight < 7)
                {
                    Logs.WriteLogs("INFO", string.Format("least height valid range= [7, 1000], but {0} is out", minHeight));
                    return;
                }
                bool ret = TyPMLoader.writeInt32Property(0x30040105, minHeight);
                Logs.WriteLogs("INFO", string.Format("Write pm least height value = {0}, result = {1}", minHeight, ret));
            }
            catch (Exception ex)
            {
                Logs.WriteLogs("INFO", "Write pm least height Exception occurs: " + ex.Message.Trim());
            }
        }

        private void textBoxThinThreshhold_TextChanged(object sender, EventArgs e)
        {
            if (string.IsNullOrEmpty(textBoxThinThreshhold.Text.Trim()) || !this.Enabled) return;

            try
            {
                int threshHold = int.Parse(textBoxThinThreshhold.Text.Trim());
                // Same [7, 1000] bound as the least height handler.
                if (threshHold > 1000 || threshHold < 7)
                {
                    Logs.WriteLogs("INFO", string.Format("thin threshold valid range= [7, 1000], but {0} is out", threshHold));
                    return;
                }
                bool ret = TyPMLoader.writeInt32Property(0x30040120, threshHold);
                Logs.WriteLogs("INFO", string.Format("Write pm thin threshold value = {0}, result = {1}", threshHold, ret));
            }
            catch (Exception ex)
            {
                Logs.WriteLogs("INFO", "Write pm thin threshold Exception occurs: " + ex.Message.Trim());
            }
        }

        private void comboBoxAlgorithmMode_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (string.IsNullOrEmpty(comboBoxAlgorithmMode.SelectedItem.ToString().Trim()) || !this.Enabled) return;

            string temp = comboBoxAlgorithmMode.SelectedItem.ToString().Trim();
            int strAlgMode = int.Parse(temp.Substring(0, temp.IndexOf(':')));
            // Each mode writes all three flags, so nothing from the previous mode survives. Mode 0
            // clears all three, 1 sets only 0x30040123, 2 sets only 0x3004011B, and 3 sets
            // 0x3004011B and 0x30040155. FormSetting_Load maps these combinations back to the same
            // indexes. A prefix outside 0 to 3 writes nothing.
            switch (strAlgMode)
            {
                case 0:
                    // ret is declared in case 0 and reused by the later cases, which C# allows
                    // because all sections of a switch share one scope.
                    bool ret = TyPMLoader.writeBoolProperty(0x3004011B, false);
                    Logs.WriteLogs("INFO", string.Format("Write pm never box value = {0}, ret = {1}", false, ret));
                    ret = TyPMLoader.writeBoolProperty(0x30040123, false);
                    Logs.WriteLogs("INFO", string.Format("Write pm always box value = {0}, ret = {1}", false, ret));
                    ret = TyPMLoader.writeBoolProperty(0x30040155, false);
                    Logs.WriteLogs("INFO", string.Format("Write pm unblank irregular value = {0}, ret = {1}", false, ret));
                    break;
                case 1:
                    ret = TyPMLoader.writeBoolProperty(0x3004011B, false);
                    Logs.WriteLogs("INFO", string.Format("Write pm never box value = {0}, ret = {1}", false, ret));
                    ret = TyPMLoader.writeBoolProperty(0x30040123, true);
                    Logs.WriteLogs("INFO", string.Format("Write pm always box value = {0}, ret = {1}", true, ret));
                    ret = TyPMLoader.writeBoolProperty(0x30040155, false);
                    Logs.WriteLogs("INFO", string.Format("Write pm unblank irregular value = {0}, ret = {1}", false, ret));
                    break;
                case 2:
                    ret = TyPMLoader.writeBoolProperty(0x3004011B, true);
                    Logs.WriteLogs("INFO", string.Format("Write pm never box value = {0}, ret = {1}", true, ret));
                    ret = TyPMLoader.writeBoolProperty(0x30040123, false);
                    Logs.WriteLogs("INFO", string.Format("Write pm always box value = {0}, ret = {1}", false, ret));
                    ret = TyPMLoader.writeBoolProperty(0x30040155, false);
                    Logs.WriteLogs("INFO", string.Format("Write pm unblank irregular value = {0}, ret = {1}", false, ret));
                    break;
                case 3:
                    ret = TyPMLoader.writeBoolProperty(0x3004011B, true);
                    Logs.WriteLogs("INFO", string.Format("Write pm never box value = {0}, ret = {1}", true, ret));
                    ret = TyPMLoader.writeBoolProperty(0x30040123, false);
                    Logs.WriteLogs("INFO", string.Format("Write pm always box value = {0}, ret = {1}", false, ret));
                    ret = TyPMLoader.writeBoolProperty(0x30040155, true);
                    Logs.WriteLogs("INFO", string.Format("Write pm unblank irregular value = {0}, ret = {1}", true, ret));
                    break;
                default:
                    break;
            }

        }

        private void checkBoxOnlyInSecurityArea_CheckedChanged(object sender, EventArgs e)
        {
            // A check box has no text to validate, so only the load guard applies; the Checked
            // value is written as is.
            if (!this.Enabled) return;

            bool isCheck = checkBoxOnlyInSecurityArea.Checked;
            bool ret = TyPMLoader.writeBoolProperty(0x30040117, isCheck);
            Logs.WriteLogs("INFO", string.Format("Write only safe rect value = {0}, ret = {1}", isCheck, ret));
        }

        private void checkBoxIncludeAllObjects_CheckedChanged(object sender, EventArgs e)
        {
            if (!this.Enabled) return;

            bool isCheck = checkBoxIncludeAllObjects.Checked;
            bool ret = TyPMLoader.writeBoolProperty(0x30040118, isCheck);
            Logs.WriteLogs("INFO", string.Format("Write measure total value = {0}, ret = {1}", isCheck, ret));
        }

        private void checkBoxForceThin_CheckedChanged(object sender, EventArgs e)
        {
            if (!this.Enabled) return;

            bool isCheck = checkBoxForceThin.Checked;
            bool ret = TyPMLoader.writeBoolProperty(0x3004011E, isCheck);
            Logs.WriteLogs("INFO", string.Format("Write thin force value = {0}, ret = {1}", isCheck, ret));
        }

        private void checkBoxShrinkIrregular_CheckedChanged(object sender, EventArgs e)
        {
            if (!this.Enabled) return;

            bool isCheck = checkBoxShrinkIrregular.Checked;
            bool ret = TyPMLoader.writeBoolProperty(0x30040131, isCheck);
            Logs.WriteLogs("INFO", string.Format("Write shrink irregular value = {0}, ret = {1}", isCheck, ret));
            // Keeps the coefficient box editable only while shrink is on.
            textBoxCutCornerCoef.Enabled = isCheck;
        }

        private void textBoxBgColorDiff_TextChanged(object sender, EventArgs e)
        {
            if (string.IsNullOrEmpty(textBoxBgColorDiff.Text.Trim()) || !this.Enabled) return;

            try
            {
                int bgColorDiff = int.Parse(textBoxBgColorDiff.Text.Trim());
                // Accepts 10 through 100 inclusive; anything else is logged and not written.
                if (bgColorDiff > 100 || bgColorDiff < 10)
                {
                    Logs.WriteLogs("INFO", string.Format("least height valid range= [10, 100], but {0} is out", bgColorDiff));
                    return;
                }
                bool ret = TyPMLoader.writeInt32Property(0x30040133, bgColorDiff);
                Logs.WriteLogs("INFO", string.Format("Write pm bgcolor diff value = {0}, result = {1}", bgColorDiff, ret));
            }
            catch (Exception ex)
            {
                Logs.WriteLogs("INFO", "Write pm bgcolor diff Exception occurs: " + ex.Message.Trim());
            }
        }

        private void textBoxCutCornerCoef_TextChanged(object sender, EventArgs e)
        {
            if (string.IsNullOrEmpty(textBoxCutCornerCoef.Text.Trim()) || !this.Enabled) return;

            try
            {
                // Parses with the current culture; the range [0, 1.0] is inclusive, so 1.0 is
                // accepted and 1.01 is rejected.
                float cutCornerCoef = float.Parse(textBoxCutCornerCoef.Text.Trim());
                if (cutCornerCoef > 1.0f || cutCornerCoef < 0.0f)
                {
                    Logs.WriteLogs("INFO", string.Format("least height valid range= [0, 1.0], but {0} is out", cutCornerCoef));
                    return;
                }
                bool ret = TyPMLoader.writeFloatProperty(0x3004010A, cutCornerCoef);
                Logs.WriteLogs("INFO", string.Format("Write pm edge cut coef value = {0}, result = {1}", cutCornerCoef, ret));
            }
            catch (Exception ex)
            {
                Logs.WriteLogs("INFO", "Write pm edge cut coef Exception occurs: " + ex.Message.Trim());
            }
        }

        private void textBoxBoxModX_TextChanged(object sender, EventArgs e)
        {
            // This handler is wired to all three box text boxes, so an edit to any axis rewrites
            // the whole triple. It waits until all three are non-empty; one non-numeric axis makes
            // float.Parse throw, and nothing is written.
            if (string.IsNullOrEmpty(textBoxBoxModX.Text.Trim()) ||
                string.IsNullOrEmpty(textBoxBoxModY.Text.Trim()) ||
                string.IsNullOrEmpty(textBoxBoxModZ.Text.Trim()) || !this.Enabled) return;

            try
            {
                float xBoxMode = float.Parse(textBoxBoxModX.Text.Trim());
                float yBoxMode = float.Parse(textBoxBoxModY.Text.Trim());
                float zBoxMode = float.Parse(textBoxBoxModZ.Text.Trim());
                // No range check applies; a value such as -2.5 is written as given.
                FixedSizeComp boxMode = new FixedSizeComp();
                boxMode.xDirection = xBoxMode;
                boxMode.yDirection = yBoxMode;
                boxMode.zDirection = zBoxMode;
                bool ret = TyPMLoader.writeFixedSizeComp(0x3004010E, boxMode);
                Logs.WriteLogs("INFO", string.Format("Write pm box size compensation value = {0}, {1}, {2}, result = {3}", boxMode.xDirection, boxMode.yDirection, boxMode.zDirection, ret));
            }
            catch (Exception ex)
            {
                Logs.WriteLogs("INFO", "Write pm box size compensation Exception occurs: " + ex.Message.Trim());
            }
        }

        private void textBoxNonBoxModX_TextChanged(object sender, EventArgs e)
        {
            // Same pattern for the three non-box text boxes and id 0x3004010F: all three must be
            // filled, and any edit rewrites the whole triple.
            if (string.IsNullOrEmpty(textBoxNonBoxModX.Text.Trim()) ||
                string.IsNullOrEmpty(textBoxNonBoxModY.Text.Trim()) ||
                string.IsNullOrEmpty(textBoxNonBoxModZ.Text.Trim()) || !this.Enabled) return;

            try
            {
                float xNonBoxMode = float.Parse(textBoxNonBoxModX.Text.Trim());
                float yNonBoxMode = float.Parse(textBoxNonBoxModY.Text.Trim());
                float zNonBoxMode = float.Parse(textBoxNonBoxModZ.Text.Trim());
                FixedSizeComp nonboxMode = new FixedSizeComp();
                nonboxMode.xDirection = xNonBoxMode;
                nonboxMode.yDirection = yNonBoxMode;
                nonboxMode.zDirection = zNonBoxMode;
                bool ret = TyPMLoader.writeFixedSizeComp(0x3004010F, nonboxMode);
                Logs.WriteLogs("INFO", string.Format("Write pm nonbox size compensation value = {0}, {1}, {2}, result = {3}", nonboxMode.xDirection, nonboxMode.yDirection, nonboxMode.zDirection, ret));
            }
            catch (Exception ex)
            {
                Logs.WriteLogs("INFO", "Write pm nonbox size compensation Exception occurs: " + ex.Message.Trim());
            }
        }

        private void checkBoxAutoSearchBg_CheckedChanged(object sender, EventArgs e)
        {
            if (!this.Enabled) return;
            bool isCheck = checkBoxAutoSearchBg.Checked;
            // Stored through FileOperation rather than TyPMLoader; no result is returned, so only
            // the flag is logged.
            FileOperation.writeAutoSearchBgConfiguration(isCheck);
            Logs.WriteLogs("INFO", string.Format("Write auto search flag = {0}", isCheck));
        }

        private void checkBoxAutoGenSafeRect_CheckedChanged(object sender, EventArgs e)
        {
            if (!this.Enabled) return;

            bool isCheck = checkBoxAutoGenSafeRect.Checked;
            bool ret = TyPMLoader.writeBoolProperty(0x3004013F, isCheck);
            Logs.WriteLogs("INFO", string.Format("Write gen safe rect value = {0}, ret = {1}", isCheck, ret));
        }

        private void checkBoxNEVER_BOX_CheckedChanged(object sender, EventArgs e)
        {
            if (!this.Enabled) return;

            bool isCheck = checkBoxNEVER_BOX.Checked;
            // Shares id 0x3004011B with the algorithm mode combo. Checking this box does not
            // update that combo's selection, and picking a mode does not update this box.
            bool ret = TyPMLoader.writeBoolProperty(0x3004011B, isCheck);
            Logs.WriteLogs("INFO", string.Format("Write NEVER_BOX value = {0}, ret = {1}", isCheck, ret));
        }

        private void checkBoxBoundingBOXBottom_CheckedChanged(object sender, EventArgs e)
        {
            // This handler has no load guard and writes whenever Checked changes; Load never sets
            // this box, and the designer creates it disabled.
            float val;

            // Checked maps to 0 and unchecked to 1, written as a float to 0x30040157.
            if (checkBoxBoundingBOXBottom.Checked)
                val = 0;
            else
                val = 1;
            bool ret = TyPMLoader.writeFloatProperty(0x30040157, val);
            Logs.WriteLogs("INFO", string.Format("Write draw irreg height coef value = {0}, result = {1}", val, ret));
        }

        /// <summary>
        /// Disposes the designer container when disposing is true and it exists, then lets Form
        /// release the controls.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Designer layout: creates every control, fills the combo items whose colon prefixes the
        /// loader and handlers parse, and wires each change handler. Each X, Y, Z trio is wired to
        /// one shared handler, groupBox8 is created hidden and checkBoxBoundingBOXBottom disabled.
        /// Dropping the "N:" prefix from an item string would break both reading and writing that
        /// setting.
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(FormSetting));
            this.label1 = new System.Windows.Forms.Label();
            this.comboBoxWorkMode = new System.Windows.Forms.ComboBox();
            this.comboBoxTriggerMode = new System.Windows.Forms.ComboBox();
            this.label2 = new System.Windows.Forms.Label();
            this.comboBoxRGBAutoExposure = new System.Windows.Forms.ComboBox();
            this.label3 = new System.Windows.Forms.Label();
            this.comboBoxRGBAutoAWB = new System.Windows.Forms.ComboBox();
            this.label4 = new System.Windows.Forms.Label();
            this.comboBoxEnhanceFilter = new System.Windows.Forms.ComboBox();
            this.label5 = new System.Windows.Forms.Label();
            this.comboBoxSpeckleFilter = new System.Windows.Forms.ComboBox();
            this.label6 = new System.Windows.Forms.Label();
            this.comboBoxRGBRegisterd = new System.Windows.Forms.ComboBox();
            this.label7 = new System.Windows.Forms.Label();
            this.groupBox1 = new System.Windows.Forms.GroupBox();
            this.textBoxFilterArea = new System.Windows.Forms.TextBox();
            this.label34 = new System.Windows.Forms.Label();
            this.label18 = new System.Windows.Forms.Label();
            this.label14 = new System.Windows.Forms.Label();
            this.textBoxBgCount = new System.Windows.Forms.TextBox();
            this.label19 = new System.Windows.Forms.Label();
            this.label12 = new System.Windows.Forms.Label();
            this.textBoxNFramesFusion = new System.Windows.Forms.TextBox();
            this.label15 = new System.Windows.Forms.Label();
            this.groupBox2 = new System.Windows.Forms.GroupBox();
            this.label10 = new System.Windows.Forms.Label();
            this.textBoxRGBExposureTime = new System.Windows.Forms.TextBox();
            this.label11 = new System.Windows.Forms.Label();
            this.groupBox4 = new System.Windows.Forms.GroupBox();
            this.label17 = new System.Windows.Forms.Label();
            this.textBoxSaveMaxFilesCount = new System.Windows.Forms.TextBox();
            this.label16 = new System.Windows.Forms.Label();
            this.comboBoxSavePicMode = new System.Windows.Forms.ComboBox();
            this.groupBox3 = new System.Windows.Forms.GroupBox();
            this.label20 = new System.Windows.Forms.Label();
            this.textBoxIRExposureTime = new System.Windows.Forms.TextBox();
            this.label21 = new System.Windows.Forms.Label();
            this.groupBox5 = new System.Windows.Forms.GroupBox();
            this.comboBoxLaserAutoCtrl = new System.Windows.Forms.ComboBox();
            this.label13 = new System.Windows.Forms.Label();
            this.label9 = new System.Windows.Forms.Label();
            this.textBoxLaserPower = new System.Windows.Forms.TextBox();
            this.label8 = new System.Windows.Forms.Label();
            this.groupBox6 = new System.Windows.Forms.GroupBox();
            this.checkBoxBoundingBOXBottom = new System.Windows.Forms.CheckBox();
            this.checkBoxNEVER_BOX = new System.Windows.Forms.CheckBox();
            this.groupBox7 = new System.Windows.Forms.GroupBox();
            this.label32 = new System.Windows.Forms.Label();
            this.textBoxNonBoxModZ = new System.Windows.Forms.TextBox();
            this.textBoxNonBoxModY = new System.Windows.Forms.TextBox();
            this.textBoxNonBoxModX = new System.Windows.Forms.TextBox();
            this.label30 = new System.Windows.Forms.Label();
            this.textBoxBoxModZ = new System.Windows.Forms.TextBox();
            this.textBoxBoxModY = new System.Windows.Forms.TextBox();
            this.textBoxBoxModX = new System.Windows.Forms.TextBox();
            this.label31 = new System.Windows.Forms.Label();
            this.textBoxCutCornerCoef = new System.Windows.Forms.TextBox();
            this.label29 = new System.Windows.Forms.Label();
            this.textBoxBgColorDiff = new System.Windows.Forms.TextBox();
            this.label28 = new System.Windows.Forms.Label();
            this.checkBoxShrinkIrregular = new System.Windows.Forms.CheckBox();
            this.checkBoxForceThin = new System.Windows.Forms.CheckBox();
            this.checkBoxIncludeAllObjects = new System.Windows.Forms.CheckBox();
            this.checkBoxOnlyInSecurityArea = new System.Windows.Forms.CheckBox();
            this.comboBoxAlgorithmMode = new System.Windows.Forms.ComboBox();
            this.label27 = new System.Windows.Forms.Label();
            this.label26 = new System.Windows.Forms.Label();
            this.label25 = new System.Windows.Forms.Label();
            this.comboBoxAutoCheckThin = new System.Windows.Forms.ComboBox();
            this.label24 = new System.Windows.Forms.Label();
            this.textBoxThinThreshhold = new System.Windows.Forms.TextBox();
            this.label23 = new System.Windows.Forms.Label();
            this.textBoxLeastHeight = new System.Windows.Forms.TextBox();
            this.label22 = new System.Windows.Forms.Label();
            this.groupBox8 = new System.Windows.Forms.GroupBox();
            this.checkBoxAutoSearchBg = new System.Windows.Forms.CheckBox();
            this.checkBoxAutoGenSafeRect = new System.Windows.Forms.CheckBox();
            this.pictureBox3 = new System.Windows.Forms.PictureBox();
            this.groupBox1.SuspendLayout();
            this.groupBox2.SuspendLayout();
            this.groupBox4.SuspendLayout();
            this.groupBox3.SuspendLayout();
            this.groupBox5.SuspendLayout();
            this.groupBox6.SuspendLayout();
            this.groupBox7.SuspendLayout();
            this.groupBox8.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox3)).BeginInit();
            this.SuspendLayout();
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(16, 33);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(63, 13);
            this.label1.TabIndex = 0;
            this.label1.Text = "Work Mode";
            // 
            // comboBoxWorkMode
            // 
            this.comboBoxWorkMode.FormattingEnabled = true;
            this.comboBoxWorkMode.Items.AddRange(new object[] {
            "1:Snapshot Mode",
            "2:Video Mode"});
            this.comboBoxWorkMode.Location = new System.Drawing.Point(118, 30);
            this.comboBoxWorkMode.Name = "comboBoxWorkMode";
            this.comboBoxWorkMode.Size = new System.Drawing.Size(121, 21);
            this.comboBoxWorkMode.TabIndex = 1;
            this.comboBoxWorkMode.SelectedIndexChanged += new System.EventHandler(this.comboBoxWorkMode_SelectedIndexChanged);
            // 
            // comboBoxTriggerMode
            // 
            this.comboBoxTriggerMode.FormattingEnabled = true;
            this.comboBoxTriggerMode.Items.AddRange(new object[] {
            "0:Continuous Mode",
            "1:Trigger Mode"});
            this.comboBoxTriggerMode.Location = new System.Drawing.Point(118, 58);
            this.comboBoxTriggerMode.Name = "comboBoxTriggerMode";
            this.comboBoxTriggerMode.Size = new System.Drawing.Size(121, 21);
            this.comboBoxTriggerMode.TabIndex = 3;
            this.comboBoxTriggerMode.SelectedIndexChanged += new System.EventHandler(this.comboBoxTriggerMode_SelectedIndexChanged);
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Location = new System.Drawing.Point(16, 61);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(70, 13);
            this.label2.TabIndex = 2;
            this.label2.Text = "Trigger Mode";
            // 
            // comboBoxRGBAutoExposure
            // 
            this.comboBoxRGBAutoExposure.FormattingEnabled = true;
            this.comboBoxRGBAutoExposure.Items.AddRange(new object[] {
            "0:False",
            "1:True"});
            this.comboBoxRGBAutoExposure.Location = new System.Drawing.Point(138, 22);
            this.comboBoxRGBAutoExposure.Name = "comboBoxRGBAutoExposure";
            this.comboBoxRGBAutoExposure.Size = new System.Drawing.Size(100, 21);
            this.comboBoxRGBAutoExposure.TabIndex = 5;
            this.comboBoxRGBAutoExposure.SelectedIndexChanged += new System.EventHandler(this.comboBoxRGBAutoExposure_SelectedIndexChanged);
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.Location = new System.Drawing.Point(13, 25);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(102, 13);
            this.label3.TabIndex = 4;
            this.label3.Text = "RGB Auto Exposure";
            // 
            // comboBoxRGBAutoAWB
            // 
            this.comboBoxRGBAutoAWB.FormattingEnabled = true;
            this.comboBoxRGBAutoAWB.Items.AddRange(new object[] {
            "0:False",
            "1:True"});
            this.comboBoxRGBAutoAWB.Location = new System.Drawing.Point(138, 50);
            this.comboBoxRGBAutoAWB.Name = "comboBoxRGBAutoAWB";
            this.comboBoxRGBAutoAWB.Size = new System.Drawing.Size(100, 21);
            this.comboBoxRGBAutoAWB.TabIndex = 7;
            this.comboBoxRGBAutoAWB.SelectedIndexChanged += new System.EventHandler(this.comboBoxRGBAutoAWB_SelectedIndexChanged);
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.Location = new System.Drawing.Point(13, 56);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(83, 13);
            this.label4.TabIndex = 6;
            this.label4.Text = "RGB Auto AWB";
            // 
            // comboBoxEnhanceFilter
            // 
            this.comboBoxEnhanceFilter.FormattingEnabled = true;
            this.comboBoxEnhanceFilter.Items.AddRange(new object[] {
            "0:False",
            "1:True"});
            this.comboBoxEnhanceFilter.Location = new System.Drawing.Point(118, 33);
            this.comboBoxEnhanceFilter.Name = "comboBoxEnhanceFilter";
            this.comboBoxEnhanceFilter.Size = new System.Drawing.Size(121, 21);
            this.comboBoxEnhanceFilter.TabIndex = 9;
            this.comboBoxEnhanceFilter.SelectedIndexChanged += new System.EventHandler(this.comboBoxEnhanceFilter_SelectedIndexChanged);
            // 
            // label5
            // 
            this.label5.AutoSize = true;
            this.label5.Location = new System.Drawing.Point(16, 36);
            this.label5.Name = "label5";
            this.label5.Size = new System.Drawing.Size(81, 13);
            this.label5.TabIndex = 8;
            this.label5.Text = "Enhanced Filter";
            // 
            // comboBoxSpeckleFilter
            // 
            this.comboBoxSpeckleFilter.FormattingEnabled = true;
            this.comboBoxSpeckleFilter.Items.AddRange(new object[] {
            "0:False",
            "1:True"});
            this.comboBoxSpeckleFilter.Location = new System.Drawing.Point(118, 64);
            this.comboBoxSpeckleFilter.Name = "comboBoxSpeckleFilter";
            this.comboBoxSpeckleFilter.Size = new System.Drawing.Size(121, 21);
            this.comboBoxSpeckleFilter.TabIndex = 11;
            this.comboBoxSpeckleFilter.SelectedIndexChanged += new System.EventHandler(this.comboBoxSpeckleFilter_SelectedIndexChanged);
            // 
            // label6
            // 
            this.label6.AutoSize = true;
            this.label6.Location = new System.Drawing.Point(16, 67);
            this.label6.Name = "label6";
            this.label6.Size = new System.Drawing.Size(71, 13);
            this.label6.TabIndex = 10;
            this.label6.Text = "Speckle Filter";
            // 
            // comboBoxRGBRegisterd
            // 
            this.comboBoxRGBRegisterd.FormattingEnabled = true;
            this.comboBoxRGBRegisterd.Items.AddRange(new object[] {
            "0:NotAligned",
            "1:Aligned"});
            this.comboBoxRGBRegisterd.Location = new System.Drawing.Point(118, 87);
            this.comboBoxRGBRegisterd.Name = "comboBoxRGBRegisterd";
            this.comboBoxRGBRegisterd.Size = new System.Drawing.Size(121, 21);
            this.comboBoxRGBRegisterd.TabIndex = 13;
            this.comboBoxRGBRegisterd.SelectedIndexChanged += new System.EventHandler(this.comboBoxRGBRegisterd_SelectedIndexChanged);
            // 
            // label7
            // 
            this.label7.AutoSize = true;
            this.label7.Location = new System.Drawing.Point(16, 89);
            this.label7.Name = "label7";
            this.label7.Size = new System.Drawing.Size(76, 13);
            this.label7.TabIndex = 12;
            this.label7.Text = "RGBD Aligned";
            // 
            // groupBox1
            // 
            this.groupBox1.Controls.Add(this.textBoxFilterArea);
            this.groupBox1.Controls.Add(this.label34);
            this.groupBox1.Controls.Add(this.label18);
            this.groupBox1.Controls.Add(this.label14);
            this.groupBox1.Controls.Add(this.textBoxBgCount);
            this.groupBox1.Controls.Add(this.label19);
            this.groupBox1.Controls.Add(this.label12);
            this.groupBox1.Controls.Add(this.textBoxNFramesFusion);
            this.groupBox1.Controls.Add(this.label15);
            this.groupBox1.Controls.Add(this.label5);
            this.groupBox1.Controls.Add(this.comboBoxEnhanceFilter);
            this.groupBox1.Controls.Add(this.label6);
            this.groupBox1.Controls.Add(this.comboBoxSpeckleFilter);
            this.groupBox1.Location = new System.Drawing.Point(28, 203);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new System.Drawing.Size(304, 193);
            this.groupBox1.TabIndex = 14;
            this.groupBox1.TabStop = false;
            this.groupBox1.Text = "Image Optimize";
            // 
            // textBoxFilterArea
            // 
            this.textBoxFilterArea.Location = new System.Drawing.Point(136, 94);
            this.textBoxFilterArea.Name = "textBoxFilterArea";
            this.textBoxFilterArea.Size = new System.Drawing.Size(100, 20);
            this.textBoxFilterArea.TabIndex = 27;
            this.textBoxFilterArea.TextChanged += new System.EventHandler(this.textBoxFilterArea_TextChanged);
            // 
            // label34
            // 
            this.label34.AutoSize = true;
            this.label34.Location = new System.Drawing.Point(16, 98);
            this.label34.Name = "label34";
            this.label34.Size = new System.Drawing.Size(77, 13);
            this.label34.TabIndex = 26;
            this.label34.Text = "Filter Area Size";
            // 
            // label18
            // 
            this.label18.AutoSize = true;
            this.label18.Location = new System.Drawing.Point(242, 161);
            this.label18.Name = "label18";
            this.label18.Size = new System.Drawing.Size(28, 13);
            this.label18.TabIndex = 25;
            this.label18.Text = "[1,5]";
            // 
            // label14
            // 
            this.label14.AutoSize = true;
            this.label14.Location = new System.Drawing.Point(242, 129);
            this.label14.Name = "label14";
            this.label14.Size = new System.Drawing.Size(28, 13);
            this.label14.TabIndex = 22;
            this.label14.Text = "[1,5]";
            // 
            // textBoxBgCount
            // 
            this.textBoxBgCount.Location = new System.Drawing.Point(136, 158);
            this.textBoxBgCount.Name = "textBoxBgCount";
            this.textBoxBgCount.Size = new System.Drawing.Size(100, 20);
            this.textBoxBgCount.TabIndex = 24;
            this.textBoxBgCount.TextChanged += new System.EventHandler(this.textBoxBgCount_TextChanged);
            // 
            // label19
            // 
            this.label19.AutoSize = true;
            this.label19.Location = new System.Drawing.Point(16, 161);
            this.label19.Name = "label19";
            this.label19.Size = new System.Drawing.Size(96, 13);
            this.label19.TabIndex = 23;
            this.label19.Text = "Background Count";
            // 
            // label12
            // 
            this.label12.AutoSize = true;
            this.label12.Location = new System.Drawing.Point(16, 122);
            this.label12.Name = "label12";
            this.label12.Size = new System.Drawing.Size(0, 13);
            this.label12.TabIndex = 20;
            // 
            // textBoxNFramesFusion
            // 
            this.textBoxNFramesFusion.Location = new System.Drawing.Point(136, 126);
            this.textBoxNFramesFusion.Name = "textBoxNFramesFusion";
            this.textBoxNFramesFusion.Size = new System.Drawing.Size(100, 20);
            this.textBoxNFramesFusion.TabIndex = 21;
            this.textBoxNFramesFusion.TextChanged += new System.EventHandler(this.textBoxNFramesFusion_TextChanged);
            // 
            // label15
            // 
            this.label15.AutoSize = true;
            this.label15.Location = new System.Drawing.Point(16, 129);
            this.label15.Name = "label15";
            this.label15.Size = new System.Drawing.Size(69, 13);
            this.label15.TabIndex = 20;
            this.label15.Text = "Fusion Count";
            // 
            // groupBox2
            // 
            this.groupBox2.Controls.Add(this.label10);
            this.groupBox2.Controls.Add(this.textBoxRGBExposureTime);
            this.groupBox2.Controls.Add(this.label3);
            this.groupBox2.Controls.Add(this.label11);
            this.groupBox2.Controls.Add(this.comboBoxRGBAutoExposure);
            this.groupBox2.Controls.Add(this.label4);
            this.groupBox2.Controls.Add(this.comboBoxRGBAutoAWB);
            this.groupBox2.Location = new System.Drawing.Point(355, 13);
            this.groupBox2.Name = "groupBox2";
            this.groupBox2.Size = new System.Drawing.Size(411, 113);
            this.groupBox2.TabIndex = 15;
            this.groupBox2.TabStop = false;
            this.groupBox2.Text = "RGB Lens Adjustment";
            // 
            // label10
            // 
            this.label10.AutoSize = true;
            this.label10.Location = new System.Drawing.Point(244, 81);
            this.label10.Name = "label10";
            this.label10.Size = new System.Drawing.Size(46, 13);
            this.label10.TabIndex = 19;
            this.label10.Text = "[0,1088]";
            // 
            // textBoxRGBExposureTime
            // 
            this.textBoxRGBExposureTime.Location = new System.Drawing.Point(138, 78);
            this.textBoxRGBExposureTime.Name = "textBoxRGBExposureTime";
            this.textBoxRGBExposureTime.Size = new System.Drawing.Size(100, 20);
            this.textBoxRGBExposureTime.TabIndex = 18;
            this.textBoxRGBExposureTime.TextChanged += new System.EventHandler(this.textBoxRGBExposureTime_TextChanged);
            // 
            // label11
            // 
            this.label11.AutoSize = true;
            this.label11.Location = new System.Drawing.Point(13, 81);
            this.label11.Name = "label11";
            this.label11.Size = new System.Drawing.Size(103, 13);
            this.label11.TabIndex = 17;
            this.label11.Text = "RGB Exposure Time";
            // 
            // groupBox4
            // 
            this.groupBox4.Controls.Add(this.label17);
            this.groupBox4.Controls.Add(this.textBoxSaveMaxFilesCount);
            this.groupBox4.Controls.Add(this.label16);
            this.groupBox4.Controls.Add(this.comboBoxSavePicMode);
            this.groupBox4.Controls.Add(this.label1);
            this.groupBox4.Controls.Add(this.comboBoxWorkMode);
            this.groupBox4.Controls.Add(this.label2);
            this.groupBox4.Controls.Add(this.comboBoxRGBRegisterd);
            this.groupBox4.Controls.Add(this.comboBoxTriggerMode);
            this.groupBox4.Controls.Add(this.label7);
            this.groupBox4.Location = new System.Drawing.Point(28, 13);
            this.groupBox4.Name = "groupBox4";
            this.groupBox4.Size = new System.Drawing.Size(304, 179);
            this.groupBox4.TabIndex = 17;
            this.groupBox4.TabStop = false;
            this.groupBox4.Text = "System Mode";
            // 
            // label17
            // 
            this.label17.AutoSize = true;
            this.label17.Location = new System.Drawing.Point(16, 145);
            this.label17.Name = "label17";
            this.label17.Size = new System.Drawing.Size(129, 13);
            this.label17.TabIndex = 21;
            this.label17.Text = "Maximum pictures to save";
            // 
            // textBoxSaveMaxFilesCount
            // 
            this.textBoxSaveMaxFilesCount.Location = new System.Drawing.Point(158, 143);
            this.textBoxSaveMaxFilesCount.Name = "textBoxSaveMaxFilesCount";
            this.textBoxSaveMaxFilesCount.Size = new System.Drawing.Size(81, 20);
            this.textBoxSaveMaxFilesCount.TabIndex = 22;
            this.textBoxSaveMaxFilesCount.TextChanged += new System.EventHandler(this.textBoxSaveMaxFilesCount_TextChanged);
            // 
            // label16
            // 
            this.label16.AutoSize = true;
            this.label16.Location = new System.Drawing.Point(16, 117);
            this.label16.Name = "label16";
            this.label16.Size = new System.Drawing.Size(73, 13);
            this.label16.TabIndex = 14;
            this.label16.Text = "Save Pictures";
            // 
            // comboBoxSavePicMode
            // 
            this.comboBoxSavePicMode.FormattingEnabled = true;
            this.comboBoxSavePicMode.Items.AddRange(new object[] {
            "0:No",
            "1:Yes"});
            this.comboBoxSavePicMode.Location = new System.Drawing.Point(118, 115);
            this.comboBoxSavePicMode.Name = "comboBoxSavePicMode";
            this.comboBoxSavePicMode.Size = new System.Drawing.Size(121, 21);
            this.comboBoxSavePicMode.TabIndex = 15;
            this.comboBoxSavePicMode.SelectedIndexChanged += new System.EventHandler(this.comboBoxSavePicMode_SelectedIndexChanged);
            // 
            // groupBox3
            // 
            this.groupBox3.Controls.Add(this.label20);
            this.groupBox3.Controls.Add(this.textBoxIRExposureTime);
            this.groupBox3.Controls.Add(this.label21);
            this.groupBox3.Location = new System.Drawing.Point(30, 414);
            this.groupBox3.Name = "groupBox3";
            this.groupBox3.Size = new System.Drawing.Size(302, 57);
            this.groupBox3.TabIndex = 18;
            this.groupBox3.TabStop = false;
            this.groupBox3.Text = "Depth Lens Adjustment";
            // 
            // label20
            // 
            this.label20.AutoSize = true;
            this.label20.Location = new System.Drawing.Point(222, 25);
            this.label20.Name = "label20";
            this.label20.Size = new System.Drawing.Size(46, 13);
            this.label20.TabIndex = 22;
            this.label20.Text = "[0,1088]";
            // 
            // textBoxIRExposureTime
            // 
            this.textBoxIRExposureTime.Location = new System.Drawing.Point(116, 22);
            this.textBoxIRExposureTime.Name = "textBoxIRExposureTime";
            this.textBoxIRExposureTime.Size = new System.Drawing.Size(100, 20);
            this.textBoxIRExposureTime.TabIndex = 21;
            this.textBoxIRExposureTime.TextChanged += new System.EventHandler(this.textBoxIRExposureTime_TextChanged);
            // 
            // label21
            // 
            this.label21.AutoSize = true;
            this.label21.Location = new System.Drawing.Point(13, 25);
            this.label21.Name = "label21";
            this.label21.Size = new System.Drawing.Size(91, 13);
            this.label21.TabIndex = 20;
            this.label21.Text = "IR Exposure Time";
            // 
            // groupBox5
            // 
            this.groupBox5.Controls.Add(this.comboBoxLaserAutoCtrl);
            this.groupBox5.Controls.Add(this.label13);
            this.groupBox5.Controls.Add(this.label9);
            this.groupBox5.Controls.Add(this.textBoxLaserPower);
            this.groupBox5.Controls.Add(this.label8);
            this.groupBox5.Location = new System.Drawing.Point(28, 492);
            this.groupBox5.Name = "groupBox5";
            this.groupBox5.Size = new System.Drawing.Size(304, 98);
            this.groupBox5.TabIndex = 19;
            this.groupBox5.TabStop = false;
            this.groupBox5.Text = "Laser Adjustment";
            // 
            // comboBoxLaserAutoCtrl
            // 
            this.comboBoxLaserAutoCtrl.FormattingEnabled = true;
            this.comboBoxLaserAutoCtrl.Items.AddRange(new object[] {
            "0:False",
            "1:True"});
            this.comboBoxLaserAutoCtrl.Location = new System.Drawing.Point(145, 31);
            this.comboBoxLaserAutoCtrl.Name = "comboBoxLaserAutoCtrl";
            this.comboBoxLaserAutoCtrl.Size = new System.Drawing.Size(100, 21);
            this.comboBoxLaserAutoCtrl.TabIndex = 15;
            this.comboBoxLaserAutoCtrl.SelectedIndexChanged += new System.EventHandler(this.comboBoxLaserAutoCtrl_SelectedIndexChanged);
            // 
            // label13
            // 
            this.label13.AutoSize = true;
            this.label13.Location = new System.Drawing.Point(15, 35);
            this.label13.Name = "label13";
            this.label13.Size = new System.Drawing.Size(113, 13);
            this.label13.TabIndex = 14;
            this.label13.Text = "Laser Auto Adjustment";
            // 
            // label9
            // 
            this.label9.AutoSize = true;
            this.label9.Location = new System.Drawing.Point(251, 63);
            this.label9.Name = "label9";
            this.label9.Size = new System.Drawing.Size(40, 13);
            this.label9.TabIndex = 19;
            this.label9.Text = "[0,100]";
            // 
            // textBoxLaserPower
            // 
            this.textBoxLaserPower.Location = new System.Drawing.Point(145, 60);
            this.textBoxLaserPower.Name = "textBoxLaserPower";
            this.textBoxLaserPower.Size = new System.Drawing.Size(100, 20);
            this.textBoxLaserPower.TabIndex = 18;
            this.textBoxLaserPower.TextChanged += new System.EventHandler(this.textBoxLaserPower_TextChanged);
            // 
            // label8
            // 
            this.label8.AutoSize = true;
            this.label8.Location = new System.Drawing.Point(15, 63);
            this.label8.Name = "label8";
            this.label8.Size = new System.Drawing.Size(66, 13);
            this.label8.TabIndex = 17;
            this.label8.Text = "Laser Power";
            // 
            // groupBox6
            // 
            this.groupBox6.Controls.Add(this.checkBoxBoundingBOXBottom);
            this.groupBox6.Controls.Add(this.checkBoxNEVER_BOX);
            this.groupBox6.Controls.Add(this.groupBox7);
            this.groupBox6.Controls.Add(this.label31);
            this.groupBox6.Controls.Add(this.textBoxCutCornerCoef);
            this.groupBox6.Controls.Add(this.label29);
            this.groupBox6.Controls.Add(this.textBoxBgColorDiff);
            this.groupBox6.Controls.Add(this.label28);
            this.groupBox6.Controls.Add(this.checkBoxShrinkIrregular);
            this.groupBox6.Controls.Add(this.checkBoxForceThin);
            this.groupBox6.Controls.Add(this.checkBoxIncludeAllObjects);
            this.groupBox6.Controls.Add(this.checkBoxOnlyInSecurityArea);
            this.groupBox6.Controls.Add(this.comboBoxAlgorithmMode);
            this.groupBox6.Controls.Add(this.label27);
            this.groupBox6.Controls.Add(this.label26);
            this.groupBox6.Controls.Add(this.label25);
            this.groupBox6.Controls.Add(this.comboBoxAutoCheckThin);
            this.groupBox6.Controls.Add(this.label24);
            this.groupBox6.Controls.Add(this.textBoxThinThreshhold);
            this.groupBox6.Controls.Add(this.label23);
            this.groupBox6.Controls.Add(this.textBoxLeastHeight);
            this.groupBox6.Controls.Add(this.label22);
            this.groupBox6.Location = new System.Drawing.Point(355, 132);
            this.groupBox6.Name = "groupBox6";
            this.groupBox6.Size = new System.Drawing.Size(411, 357);
            this.groupBox6.TabIndex = 20;
            this.groupBox6.TabStop = false;
            this.groupBox6.Text = "Volume Algorithm Adjustment ";
            // 
            // checkBoxBoundingBOXBottom
            // 
            this.checkBoxBoundingBOXBottom.AutoSize = true;
            this.checkBoxBoundingBOXBottom.Enabled = false;
            this.checkBoxBoundingBOXBottom.Location = new System.Drawing.Point(194, 200);
            this.checkBoxBoundingBOXBottom.Name = "checkBoxBoundingBOXBottom";
            this.checkBoxBoundingBOXBottom.Size = new System.Drawing.Size(145, 17);
            this.checkBoxBoundingBOXBottom.TabIndex = 45;
            this.checkBoxBoundingBOXBottom.Text = "Bounding BOX @ bottom";
            this.checkBoxBoundingBOXBottom.UseVisualStyleBackColor = true;
            this.checkBoxBoundingBOXBottom.CheckedChanged += new System.EventHandler(this.checkBoxBoundingBOXBottom_CheckedChanged);
            // 
            // checkBoxNEVER_BOX
            // 
            this.checkBoxNEVER_BOX.AutoSize = true;
            this.checkBoxNEVER_BOX.Location = new System.Drawing.Point(194, 179);
            this.checkBoxNEVER_BOX.Name = "checkBoxNEVER_BOX";
            this.checkBoxNEVER_BOX.Size = new System.Drawing.Size(113, 17);
            this.checkBoxNEVER_BOX.TabIndex = 44;
            this.checkBoxNEVER_BOX.Text = "Use NEVER_BOX";
            this.checkBoxNEVER_BOX.UseVisualStyleBackColor = true;
            this.checkBoxNEVER_BOX.CheckedChanged += new System.EventHandler(this.checkBoxNEVER_BOX_CheckedChanged);
            // 
            // groupBox7
            // 
            this.groupBox7.Controls.Add(this.label32);
            this.groupBox7.Controls.Add(this.textBoxNonBoxModZ);
            this.groupBox7.Controls.Add(this.textBoxNonBoxModY);
            this.groupBox7.Controls.Add(this.textBoxNonBoxModX);
            this.groupBox7.Controls.Add(this.label30);
            this.groupBox7.Controls.Add(this.textBoxBoxModZ);
            this.groupBox7.Controls.Add(this.textBoxBoxModY);
            this.groupBox7.Controls.Add(this.textBoxBoxModX);
            this.groupBox7.Location = new System.Drawing.Point(15, 249);
            this.groupBox7.Name = "groupBox7";
            this.groupBox7.Size = new System.Drawing.Size(303, 102);
            this.groupBox7.TabIndex = 40;
            this.groupBox7.TabStop = false;
            this.groupBox7.Text = "Error Correction (unit: mm) ";
            // 
            // label32
            // 
            this.label32.AutoSize = true;
            this.label32.Location = new System.Drawing.Point(6, 64);
            this.label32.Name = "label32";
            this.label32.Size = new System.Drawing.Size(48, 13);
            this.label32.TabIndex = 44;
            this.label32.Text = "Irregular:";
            // 
            // textBoxNonBoxModZ
            // 
            this.textBoxNonBoxModZ.Location = new System.Drawing.Point(183, 61);
            this.textBoxNonBoxModZ.Name = "textBoxNonBoxModZ";
            this.textBoxNonBoxModZ.Size = new System.Drawing.Size(40, 20);
            this.textBoxNonBoxModZ.TabIndex = 47;
            this.textBoxNonBoxModZ.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
            this.textBoxNonBoxModZ.TextChanged += new System.EventHandler(this.textBoxNonBoxModX_TextChanged);
            // 
            // textBoxNonBoxModY
            // 
            this.textBoxNonBoxModY.Location = new System.Drawing.Point(137, 61);
            this.textBoxNonBoxModY.Name = "textBoxNonBoxModY";
            this.textBoxNonBoxModY.Size = new System.Drawing.Size(40, 20);
            this.textBoxNonBoxModY.TabIndex = 46;
            this.textBoxNonBoxModY.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
            this.textBoxNonBoxModY.TextChanged += new System.EventHandler(this.textBoxNonBoxModX_TextChanged);
            // 
            // textBoxNonBoxModX
            // 
            this.textBoxNonBoxModX.Location = new System.Drawing.Point(91, 61);
            this.textBoxNonBoxModX.Name = "textBoxNonBoxModX";
            this.textBoxNonBoxModX.Size = new System.Drawing.Size(40, 20);
            this.textBoxNonBoxModX.TabIndex = 45;
            this.textBoxNonBoxModX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
            this.textBoxNonBoxModX.TextChanged += new System.EventHandler(this.textBoxNonBoxModX_TextChanged);
            // 
            // label30
            // 
            this.label30.AutoSize = true;
            this.label30.Location = new System.Drawing.Point(6, 35);
            this.label30.Name = "label30";
            this.label30.Size = new System.Drawing.Size(28, 13);
            this.label30.TabIndex = 41;
            this.label30.Text = "Box:";
            // 
            // textBoxBoxModZ
            // 
            this.textBoxBoxModZ.Location = new System.Drawing.Point(183, 31);
            this.textBoxBoxModZ.Name = "textBoxBoxModZ";
            this.textBoxBoxModZ.Size = new System.Drawing.Size(40, 20);
            this.textBoxBoxModZ.TabIndex = 43;
            this.textBoxBoxModZ.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
            this.textBoxBoxModZ.TextChanged += new System.EventHandler(this.textBoxBoxModX_TextChanged);
            // 
            // textBoxBoxModY
            // 
            this.textBoxBoxModY.Location = new System.Drawing.Point(137, 31);
            this.textBoxBoxModY.Name = "textBoxBoxModY";
            this.textBoxBoxModY.Size = new System.Drawing.Size(40, 20);
            this.textBoxBoxModY.TabIndex = 42;
            this.textBoxBoxModY.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
            this.textBoxBoxModY.TextChanged += new System.EventHandler(this.textBoxBoxModX_TextChanged);
            // 
            // textBoxBoxModX
            // 
            this.textBoxBoxModX.Location = new System.Drawing.Point(91, 31);
            this.textBoxBoxModX.Name = "textBoxBoxModX";
            this.textBoxBoxModX.Size = new System.Drawing.Size(40, 20);
            this.textBoxBoxModX.TabIndex = 41;
            this.textBoxBoxModX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
            this.textBoxBoxModX.TextChanged += new System.EventHandler(this.textBoxBoxModX_TextChanged);
            // 
            // label31
            // 
            this.label31.AutoSize = true;
            this.label31.Location = new System.Drawing.Point(187, 226);
            this.label31.Name = "label31";
            this.label31.Size = new System.Drawing.Size(37, 13);
            this.label31.TabIndex = 39;
            this.label31.Text = "[0,1.0]";
            // 
            // textBoxCutCornerCoef
            // 
            this.textBoxCutCornerCoef.Location = new System.Drawing.Point(141, 221);
            this.textBoxCutCornerCoef.Name = "textBoxCutCornerCoef";
            this.textBoxCutCornerCoef.Size = new System.Drawing.Size(40, 20);
            this.textBoxCutCornerCoef.TabIndex = 38;
            this.textBoxCutCornerCoef.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
            this.textBoxCutCornerCoef.TextChanged += new System.EventHandler(this.textBoxCutCornerCoef_TextChanged);
            // 
            // label29
            // 
            this.label29.AutoSize = true;
            this.label29.Location = new System.Drawing.Point(300, 120);
            this.label29.Name = "label29";
            this.label29.Size = new System.Drawing.Size(46, 13);
            this.label29.TabIndex = 20;
            this.label29.Text = "[10,100]";
            // 
            // textBoxBgColorDiff
            // 
            this.textBoxBgColorDiff.Location = new System.Drawing.Point(194, 114);
            this.textBoxBgColorDiff.Name = "textBoxBgColorDiff";
            this.textBoxBgColorDiff.Size = new System.Drawing.Size(100, 20);
            this.textBoxBgColorDiff.TabIndex = 24;
            this.textBoxBgColorDiff.TextChanged += new System.EventHandler(this.textBoxBgColorDiff_TextChanged);
            // 
            // label28
            // 
            this.label28.AutoSize = true;
            this.label28.Location = new System.Drawing.Point(13, 118);
            this.label28.Name = "label28";
            this.label28.Size = new System.Drawing.Size(144, 13);
            this.label28.TabIndex = 23;
            this.label28.Text = "Background Color Difference";
            // 
            // checkBoxShrinkIrregular
            // 
            this.checkBoxShrinkIrregular.AutoSize = true;
            this.checkBoxShrinkIrregular.Location = new System.Drawing.Point(15, 226);
            this.checkBoxShrinkIrregular.Name = "checkBoxShrinkIrregular";
            this.checkBoxShrinkIrregular.Size = new System.Drawing.Size(97, 17);
            this.checkBoxShrinkIrregular.TabIndex = 36;
            this.checkBoxShrinkIrregular.Text = "Irregular Shrink";
            this.checkBoxShrinkIrregular.UseVisualStyleBackColor = true;
            this.checkBoxShrinkIrregular.CheckedChanged += new System.EventHandler(this.checkBoxShrinkIrregular_CheckedChanged);
            // 
            // checkBoxForceThin
            // 
            this.checkBoxForceThin.AutoSize = true;
            this.checkBoxForceThin.Location = new System.Drawing.Point(302, 55);
            this.checkBoxForceThin.Name = "checkBoxForceThin";
            this.checkBoxForceThin.Size = new System.Drawing.Size(53, 17);
            this.checkBoxForceThin.TabIndex = 35;
            this.checkBoxForceThin.Text = "Force";
            this.checkBoxForceThin.UseVisualStyleBackColor = true;
            this.checkBoxForceThin.CheckedChanged += new System.EventHandler(this.checkBoxForceThin_CheckedChanged);
            // 
            // checkBoxIncludeAllObjects
            // 
            this.checkBoxIncludeAllObjects.AutoSize = true;
            this.checkBoxIncludeAllObjects.Location = new System.Drawing.Point(15, 203);
            this.checkBoxIncludeAllObjects.Name = "checkBoxIncludeAllObjects";
            this.checkBoxIncludeAllObjects.Size = new System.Drawing.Size(114, 17);
            this.checkBoxIncludeAllObjects.TabIndex = 34;
            this.checkBoxIncludeAllObjects.Text = "Include All Objects";
            this.checkBoxIncludeAllObjects.UseVisualStyleBackColor = true;
            this.checkBoxIncludeAllObjects.CheckedChanged += new System.EventHandler(this.checkBoxIncludeAllObjects_CheckedChanged);
            // 
            // checkBoxOnlyInSecurityArea
            // 
            this.checkBoxOnlyInSecurityArea.AutoSize = true;
            this.checkBoxOnlyInSecurityArea.Location = new System.Drawing.Point(15, 179);
            this.checkBoxOnlyInSecurityArea.Name = "checkBoxOnlyInSecurityArea";
            this.checkBoxOnlyInSecurityArea.Size = new System.Drawing.Size(108, 17);
            this.checkBoxOnlyInSecurityArea.TabIndex = 33;
            this.checkBoxOnlyInSecurityArea.Text = "Only in Safe Area";
            this.checkBoxOnlyInSecurityArea.UseVisualStyleBackColor = true;
            this.checkBoxOnlyInSecurityArea.CheckedChanged += new System.EventHandler(this.checkBoxOnlyInSecurityArea_CheckedChanged);
            // 
            // comboBoxAlgorithmMode
            // 
            this.comboBoxAlgorithmMode.FormattingEnabled = true;
            this.comboBoxAlgorithmMode.Items.AddRange(new object[] {
            "0:Automatic",
            "1:Regular",
            "2:Irregular",
            "3:Fill Mode"});
            this.comboBoxAlgorithmMode.Location = new System.Drawing.Point(194, 143);
            this.comboBoxAlgorithmMode.Name = "comboBoxAlgorithmMode";
            this.comboBoxAlgorithmMode.Size = new System.Drawing.Size(100, 21);
            this.comboBoxAlgorithmMode.TabIndex = 32;
            this.comboBoxAlgorithmMode.SelectedIndexChanged += new System.EventHandler(this.comboBoxAlgorithmMode_SelectedIndexChanged);
            // 
            // label27
            // 
            this.label27.AutoSize = true;
            this.label27.Location = new System.Drawing.Point(13, 147);
            this.label27.Name = "label27";
            this.label27.Size = new System.Drawing.Size(129, 13);
            this.label27.TabIndex = 31;
            this.label27.Text = "Calculation Algrithm Mode";
            // 
            // label26
            // 
            this.label26.AutoSize = true;
            this.label26.Location = new System.Drawing.Point(13, 57);
            this.label26.Name = "label26";
            this.label26.Size = new System.Drawing.Size(127, 13);
            this.label26.TabIndex = 23;
            this.label26.Text = "Automatic Thin Detection";
            // 
            // label25
            // 
            this.label25.AutoSize = true;
            this.label25.Location = new System.Drawing.Point(300, 88);
            this.label25.Name = "label25";
            this.label25.Size = new System.Drawing.Size(65, 13);
            this.label25.TabIndex = 30;
            this.label25.Text = "mm [7,1000]";
            // 
            // comboBoxAutoCheckThin
            // 
            this.comboBoxAutoCheckThin.FormattingEnabled = true;
            this.comboBoxAutoCheckThin.Items.AddRange(new object[] {
            "0:False",
            "1:True"});
            this.comboBoxAutoCheckThin.Location = new System.Drawing.Point(194, 53);
            this.comboBoxAutoCheckThin.Name = "comboBoxAutoCheckThin";
            this.comboBoxAutoCheckThin.Size = new System.Drawing.Size(100, 21);
            this.comboBoxAutoCheckThin.TabIndex = 24;
            this.comboBoxAutoCheckThin.SelectedIndexChanged += new System.EventHandler(this.comboBoxAutoCheckThin_SelectedIndexChanged);
            // 
            // label24
            // 
            this.label24.AutoSize = true;
            this.label24.Location = new System.Drawing.Point(300, 27);
            this.label24.Name = "label24";
            this.label24.Size = new System.Drawing.Size(65, 13);
            this.label24.TabIndex = 20;
            this.label24.Text = "mm [7,1000]";
            // 
            // textBoxThinThreshhold
            // 
            this.textBoxThinThreshhold.Location = new System.Drawing.Point(194, 85);
            this.textBoxThinThreshhold.Name = "textBoxThinThreshhold";
            this.textBoxThinThreshhold.Size = new System.Drawing.Size(100, 20);
            this.textBoxThinThreshhold.TabIndex = 29;
            this.textBoxThinThreshhold.TextChanged += new System.EventHandler(this.textBoxThinThreshhold_TextChanged);
            // 
            // label23
            // 
            this.label23.AutoSize = true;
            this.label23.Location = new System.Drawing.Point(13, 88);
            this.label23.Name = "label23";
            this.label23.Size = new System.Drawing.Size(146, 13);
            this.label23.TabIndex = 28;
            this.label23.Text = "Thin Object Height Threshold";
            // 
            // textBoxLeastHeight
            // 
            this.textBoxLeastHeight.Location = new System.Drawing.Point(194, 21);
            this.textBoxLeastHeight.Name = "textBoxLeastHeight";
            this.textBoxLeastHeight.Size = new System.Drawing.Size(100, 20);
            this.textBoxLeastHeight.TabIndex = 27;
            this.textBoxLeastHeight.TextChanged += new System.EventHandler(this.textBoxLeastHeight_TextChanged);
            // 
            // label22
            // 
            this.label22.AutoSize = true;
            this.label22.Location = new System.Drawing.Point(13, 25);
            this.label22.Name = "label22";
            this.label22.Size = new System.Drawing.Size(128, 13);
            this.label22.TabIndex = 26;
            this.label22.Text = "Normal Object Min Height";
            // 
            // groupBox8
            // 
            this.groupBox8.Controls.Add(this.checkBoxAutoSearchBg);
            this.groupBox8.Controls.Add(this.checkBoxAutoGenSafeRect);
            this.groupBox8.Location = new System.Drawing.Point(355, 504);
            this.groupBox8.Name = "groupBox8";
            this.groupBox8.Size = new System.Drawing.Size(411, 86);
            this.groupBox8.TabIndex = 43;
            this.groupBox8.TabStop = false;
            this.groupBox8.Text = "Automatic Background";
            this.groupBox8.Visible = false;
            // 
            // checkBoxAutoSearchBg
            // 
            this.checkBoxAutoSearchBg.AutoSize = true;
            this.checkBoxAutoSearchBg.Location = new System.Drawing.Point(9, 19);
            this.checkBoxAutoSearchBg.Name = "checkBoxAutoSearchBg";
            this.checkBoxAutoSearchBg.Size = new System.Drawing.Size(233, 17);
            this.checkBoxAutoSearchBg.TabIndex = 41;
            this.checkBoxAutoSearchBg.Text = "Automaticaly rebuild background at satartup";
            this.checkBoxAutoSearchBg.UseVisualStyleBackColor = true;
            this.checkBoxAutoSearchBg.CheckedChanged += new System.EventHandler(this.checkBoxAutoSearchBg_CheckedChanged);
            // 
            // checkBoxAutoGenSafeRect
            // 
            this.checkBoxAutoGenSafeRect.AutoSize = true;
            this.checkBoxAutoGenSafeRect.Location = new System.Drawing.Point(9, 42);
            this.checkBoxAutoGenSafeRect.Name = "checkBoxAutoGenSafeRect";
            this.checkBoxAutoGenSafeRect.Size = new System.Drawing.Size(198, 17);
            this.checkBoxAutoGenSafeRect.TabIndex = 42;
            this.checkBoxAutoGenSafeRect.Text = "Automatically generate the safe area";
            this.checkBoxAutoGenSafeRect.UseVisualStyleBackColor = true;
            this.checkBoxAutoGenSafeRect.CheckedChanged += new System.EventHandler(this.checkBoxAutoGenSafeRect_CheckedChanged);
            // 
            // pictureBox3
            // 
            this.pictureBox3.Image = global::DllCsharpDemo.Properties.Resources.Zallatec307;
            this.pictureBox3.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.pictureBox3.Location = new System.Drawing.Point(272, 596);
            this.pictureBox3.Name = "pictureBox3";
            this.pictureBox3.Size = new System.Drawing.Size(307, 54);
            this.pictureBox3.TabIndex = 44;
            this.pictureBox3.TabStop = false;
            // 
            // FormSetting
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.Color.White;
            this.ClientSize = new System.Drawing.Size(793, 657);
            this.Controls.Add(this.pictureBox3);
            this.Controls.Add(this.groupBox6);
            this.Controls.Add(this.groupBox8);
            this.Controls.Add(this.groupBox5);
            this.Controls.Add(this.groupBox3);
            this.Controls.Add(this.groupBox4);
            this.Controls.Add(this.groupBox2);
            this.Controls.Add(this.groupBox1);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "FormSetting";
            this.Text = "Parameter Settings";
            this.Load += new System.EventHandler(this.FormSetting_Load);
            this.groupBox1.ResumeLayout(false);
            this.groupBox1.PerformLayout();
            this.groupBox2.ResumeLayout(false);
            this.groupBox2.PerformLayout();
            this.groupBox4.ResumeLayout(false);
            this.groupBox4.PerformLayout();
            this.groupBox3.ResumeLayout(false);
            this.groupBox3.PerformLayout();
            this.groupBox5.ResumeLayout(false);
            this.groupBox5.PerformLayout();
            this.groupBox6.ResumeLayout(false);
            this.groupBox6.PerformLayout();
            this.groupBox7.ResumeLayout(false);
            this.groupBox7.PerformLayout();
            this.groupBox8.ResumeLayout(false);
            this.groupBox8.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox3)).EndInit();
            this.ResumeLayout(false);
        }
    }
}
