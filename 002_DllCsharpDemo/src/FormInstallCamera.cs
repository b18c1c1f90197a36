/*
 * Shows the camera's image feed and edits two float properties for a camera levelling tool. On
 * load, the form reads both properties into the text boxes. Edits are written back only when the
 * value is in (0, 1]. Start Debug subscribes to TyPMLoader's status and depth events and runs
 * TyPMLoader.loadInstall on a background thread. Each frame arrives as encoded bytes, is moved
 * onto the UI thread, decoded and shown, replacing and disposing the previous frame. Stop Debug,
 * or closing the form, calls unloadInstall and unsubscribes; Stop also restores the image captured
 * at start.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using System.IO;
using System.Threading;

namespace DllCsharpDemo
{
    public partial class FormInstallCamera : Form
    {
        /// <summary>
        /// Holds the box-to-image scale factors that calculatePicRatio fills; nPercent is the
        /// smaller of the width and height factors.
        /// </summary>
        private struct picStrechRatios
        {
            public float nPercent;
            public float nPercentW;
            public float nPercentH;
        }

        picStrechRatios depthPicRatio;


        private Image originalImage = null;
        /// <summary>
        /// Counts button clicks; an odd count means the camera is running, an even count means it
        /// is stopped.
        /// </summary>
        private int stateOfButtonStartDebug = 0;
        private int picSwitch = 0;

        public FormInstallCamera()
        {
            InitializeComponent();
        }

        private void FormInstallCamera_Load(object sender, EventArgs e)
        {
            // The form stays disabled while the text boxes are filled, so their TextChanged
            // handlers return early instead of writing the values just read back to the device.
            this.Enabled = false;
            // Making the picture box the label's parent lets the transparent label background show
            // the image beneath it rather than the form.
            labelStatus.Parent = pictureBox1;
            labelStatus.Location = new Point(20, pictureBox1.Height - 10 - 20);

            TyPMLoader.initPM();
            float conf2d = 0.1f;
            // The text box is filled only if the read succeeds; otherwise it stays empty and the
            // 0.1 default is discarded.
            if (TyPMLoader.readFloatProperty(0x30030101, ref conf2d))
            {
                textBoxSetupWCoef.Text = conf2d.ToString();
            }
            float conf3d = 0.1f;
            if (TyPMLoader.readFloatProperty(0x30030102, ref conf3d))
            {
                textBoxSetupHCoef.Text = conf3d.ToString();
            }

            originalImage = pictureBox1.Image;

            this.Enabled = true;
        }

        private void UpdateDepthEvent_Callback(byte[] dpthBytes)
        {
            UpdateDepth(dpthBytes);
        }
        /// <summary>
        /// Events may be raised on the loader's worker thread, so the call is re-posted to the UI
        /// thread with BeginInvoke; the else branch always runs on the UI thread.
        /// </summary>
        private void UpdateDepth(byte[] dpthBytes)
        {
            if (this.InvokeRequired)
            {
                this.BeginInvoke(new UpdateDepthDelegate(this.UpdateDepth), new object[] { dpthBytes });
            }
            else
            {
                labelStatus.Visible = false;
                Image img = byteToImage(dpthBytes);
                showDepthImage(img);
            }
        }

        private void UpdateStatusMessage_Callback(string msg)
        {
            UpdateStatusMessage(msg);
        }
        private void UpdateStatusMessage(string msg)
        {
            if (this.InvokeRequired)
            {
                this.BeginInvoke(new UpdateStatusMessageDelegate(this.UpdateStatusMessage), new object[] { msg });
            }
            else
            {
                labelStatus.Visible = true;
                labelStatus.Text = msg;
                labelStatus.Location = new Point(20, pictureBox1.Height - 10 - 20);
                Logs.WriteLogs("WARNING", msg);
            }
        }

        private void buttonStartDebug_Click(object sender, EventArgs e)
        {
            // First click gives 1 (odd, start), second gives 2 (even, stop), and so on.
            stateOfButtonStartDebug++;
            if (stateOfButtonStartDebug % 2 == 1)
            {
                string logDebugString = "Starting Camera, please wait...";
                Font fontLogDebug = new System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Regular);
                Graphics g_debug = CreateGraphics();
                g_debug.PageUnit = GraphicsUnit.Millimeter;
                SizeF sizeLogDebug = g_debug.MeasureString(logDebugString, fontLogDebug);
                g_debug.Dispose();
                fontLogDebug.Dispose();

                labelStatus.Text = logDebugString;
                // MeasureString returns millimetres here, and twice that size is taken off the
                // picture box centre to place the text roughly in the middle.
                labelStatus.Location = new Point(pictureBox1.Width / 2 - (int)(sizeLogDebug.Width * 2), pictureBox1.Height / 2 - (int)(sizeLogDebug.Height * 2));

                // This image is kept so Stop Debug can restore it and showDepthImage will not
                // dispose it.
                originalImage = pictureBox1.Image;

                TyPMLoader.UpdateStatusEvent += new UpdateStatusMessageDelegate(UpdateStatusMessage_Callback);
                TyPMLoader.UpdateDepthEvent += new UpdateDepthDelegate(UpdateDepthEvent_Callback);
                // loadInstall runs off the UI thread; IsBackground means it will not keep the
                // process alive after the form closes.
                Thread thread = new Thread(TyPMLoader.loadInstall);
                thread.IsBackground = true;
                thread.Start();

                buttonStartDebug.Text = "Stop Debug";
            }
            else
            {
                TyPMLoader.unloadInstall();

                // Removing a freshly created delegate works because delegates compare equal when
                // their target and method match.
                TyPMLoader.UpdateStatusEvent -= new UpdateStatusMessageDelegate(UpdateStatusMessage_Callback);
                TyPMLoader.UpdateDepthEvent -= new UpdateDepthDelegate(UpdateDepthEvent_Callback);

                string logDebugString = "Camera is Stopped...";
                Font fontLogDebug = new System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Regular);
                Graphics g_debug = CreateGraphics();
                g_debug.PageUnit = GraphicsUnit.Millimeter;
                SizeF sizeLogDebug = g_debug.MeasureString(logDebugString, fontLogDebug);
                g_debug.Dispose();
                fontLogDebug.Dispose();

                labelStatus.Visible = true;
                labelStatus.Text = logDebugString;
                labelStatus.Location = new Point(pictureBox1.Width / 2 - (int)(sizeLogDebug.Width * 2), pictureBox1.Height / 2 - (int)(sizeLogDebug.Height * 2));

                buttonStartDebug.Text = "Start Debug";

                pictureBox1.Image = originalImage;
                pictureBox1.Invalidate();
            }
        }
        private void textBoxSetupWCoef_TextChanged(object sender, EventArgs e)
        {
            // Empty or whitespace-only text is ignored while the user is still typing.
            if (string.IsNullOrEmpty(textBoxSetupWCoef.Text.Trim())) return;
            if (!this.Enabled) return;
            try
            {
                float setupwcoef = float.Parse(textBoxSetupWCoef.Text.Trim());
                // The accepted range is (0, 1]: 0.5 and 1 are written, 0 and 1.5 are only logged,
                // and non-numeric text such as "abc" throws in Parse and is logged by the catch.
                if (setupwcoef > 1 || setupwcoef <= 0)
                {
                    Logs.WriteLogs("INFO", string.Format("setupper w coef valid range= (0, 1], but {0} is out", setupwcoef));
                    return;
                }
                bool br = TyPMLoader.writeFloatProperty(0x30030101, setupwcoef);
                Logs.WriteLogs("INFO", string.Format("Write setupper wcoef value = {0}, result = {1}", setupwcoef, br));
            }
            catch (Exception ex)
            {
                Logs.WriteLogs("INFO", "Write setupper wcoef Exception occurs: " + ex.Message.Trim());
            }
        }

        private void textBoxSetupHCoef_TextChanged(object sender, EventArgs e)
        {
            if (string.IsNullOrEmpty(textBoxSetupHCoef.Text.Trim())) return;
            if (!this.Enabled) return;
            try
            {
                float setuphcoef = float.Parse(textBoxSetupHCoef.Text.Trim());
                if (setuphcoef > 1 || setuphcoef <= 0)
                {
                    Logs.WriteLogs("INFO", string.Format("setupper h coef valid range= (0, 1], but {0} is out", setuphcoef));
                    return;
                }
                bool br = TyPMLoader.writeFloatProperty(0x30030102, setuphcoef);
                Logs.WriteLogs("INFO", string.Format("Write setupper hcoef value = {0}, result = {1}", setuphcoef, br));
            }
            catch (Exception ex)
            {
                Logs.WriteLogs("INFO", "Write setupper hcoef Exception occurs: " + ex.Message.Trim());
            }
        }

        private void showDepthImage(Image img)
        {
            Image shown = pictureBox1.Image;
            pictureBox1.Image = img;
            // The frame shown before is released, but not the image restored at Stop Debug.
            if (shown != null && shown != originalImage)
                shown.Dispose();
            calculatePicRatio(img, pictureBox1, ref depthPicRatio);
            paintDepth(img);
            pictureBox1.Invalidate();
        }

        private void paintDepth(Image img)
        {
            if (img != null)
            {
                Graphics graph = Graphics.FromImage(img);
                graph.Dispose();
            }
        }

        private Image byteToImage(byte[] myByte)
        {
            MemoryStream mStream = new MemoryStream(myByte);
            Image img = Image.FromStream(mStream);
            return img;
        }

        /// <summary>
        /// Each factor is box size divided by image size, and the smaller one is kept. For example,
        /// a 585x447 box and a 640x480 image give W=0.914 and H=0.931, so nPercent=0.914.
        /// </summary>
        private void calculatePicRatio(Image origin, PictureBox box, ref picStrechRatios calobj)
        {
            int nSourWidth = origin.Width;
            int nSourHeight = origin.Height;
            calobj.nPercentW = ((float)box.Width / (float)nSourWidth);
            calobj.nPercentH = ((float)box.Height / (float)nSourHeight);
            if (calobj.nPercentH < calobj.nPercentW)
                calobj.nPercent = calobj.nPercentH;
            else
                calobj.nPercent = calobj.nPercentW;
        }

        /// <summary>
        /// Runs whether or not Debug was started, so unloadInstall and the unsubscriptions must
        /// tolerate a loader that was never started.
        /// </summary>
        private void FormInstallCamera_FormClosed(object sender, FormClosedEventArgs e)
        {
            TyPMLoader.unloadInstall();
            TyPMLoader.UpdateStatusEvent -= new UpdateStatusMessageDelegate(UpdateStatusMessage_Callback);
            TyPMLoader.UpdateDepthEvent -= new UpdateDepthDelegate(UpdateDepthEvent_Callback);
        }
    }
}
