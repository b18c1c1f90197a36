/*
 * Tests the settings and camera-install dialogs the way an operator uses them. Each test opens a
 * form from Form1's button and changes a control on the UI thread. It then reads the property back
 * from TyPMLoader to see that the change reached the device at once, before the form closes.
 * Values outside a control's range are logged and leave the previous value in place. The install
 * test also checks that debug frames reach the form through the UI thread and that stopping debug
 * restores the trigger and RGBD_REGISTER properties.
 */
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Xunit;

namespace DllCsharpDemo.Tests
{
    [Collection("camera")]
    public class SettingsFormTests
    {
        private readonly CameraFixture camera;

        public SettingsFormTests(CameraFixture camera)
        {
            this.camera = camera;
        }

        /// <summary>Opens a form from Form1's button, as the operator does.</summary>
        private T Open<T>(string button) where T : Form
        {
            camera.Click(button);
            // OpenForms keeps forms in opening order, so Last is the form the click just opened.
            return camera.OnUi(() => Application.OpenForms.OfType<T>().Last());
        }

        private static C Find<C>(Form form, string name) where C : Control
        {
            return (C)form.Controls.Find(name, true).Single();
        }

        private static int Int(int id)
        {
            int value = -1;
            Assert.True(TyPMLoader.readInt32Property(id, ref value));
            return value;
        }

        private static bool Bool(int id)
        {
            bool value = false;
            Assert.True(TyPMLoader.readBoolProperty(id, ref value));
            return value;
        }

        [Fact]
        public void AChangedValueReachesTheDeviceAndShowsAtTheNextOpening()
        {
            var form = Open<FormSetting>("buttonConfigure");
            camera.OnUi(() => Find<TextBox>(form, "textBoxBgCount").Text = "4");
            // The text change alone writes the property; the form is still open here.
            Assert.Equal(4, Int((int)PROP_ID.I_PROPERTY_int32_BGG_NUM));
            camera.OnUi(() => form.Close());

            form = Open<FormSetting>("buttonConfigure");
            Assert.Equal("4", camera.OnUi(() => Find<TextBox>(form, "textBoxBgCount").Text));
            camera.OnUi(() => Find<TextBox>(form, "textBoxBgCount").Text = "3");
            camera.OnUi(() => Find<TextBox>(form, "textBoxSaveMaxFilesCount").Text = "25");
            // This box's property has no enum member, so it is read back by its raw id.
            Assert.Equal(25, Int(0x30000109));
            camera.OnUi(() => form.Close());
        }

        [Fact]
        public void AnOutOfRangeValueIsLoggedAndNotWritten()
        {
            var form = Open<FormSetting>("buttonConfigure");
            camera.OnUi(() => Find<TextBox>(form, "textBoxBgCount").Text = "2");
            // 9 is outside [1, 5], so the 2 written just before stays and the log names the range.
            camera.OnUi(() => Find<TextBox>(form, "textBoxBgCount").Text = "9");
            camera.OnUi(() => form.Close());
            Assert.Equal(2, Int((int)PROP_ID.I_PROPERTY_int32_BGG_NUM));
            Assert.Contains("max bg count valid range= [1, 5], but 9 is out", File.ReadAllText(Path.Combine(camera.Work, "logs.txt")));
        }

        [Fact]
        public void TheAlgorithmModesGiveTheirFlagsAndTheSaveModeAndAutoSearchTakeEffect()
        {
            var form = Open<FormSetting>("buttonConfigure");
            // One row per algorithm mode index, giving the three flags read below in id order;
            // mode 3, for example, turns on the first and third.
            var expected = new[] { new[] { false, false, false }, new[] { false, true, false }, new[] { true, false, false }, new[] { true, false, true } };
            for (int mode = 0; mode < 4; mode++)
            {
                // The lambda captures the loop variable, which is safe here because Invoke runs it
                // before the loop moves on.
                camera.OnUi(() => Find<ComboBox>(form, "comboBoxAlgorithmMode").SelectedIndex = mode);
                Assert.Equal(expected[mode], new[] { Bool(0x3004011B), Bool(0x30040123), Bool(0x30040155) });
            }

            camera.OnUi(() => Find<ComboBox>(form, "comboBoxSavePicMode").SelectedIndex = 1);
            Assert.True(camera.OnUi(() => Find<TextBox>(form, "textBoxSaveMaxFilesCount").Enabled));
            Assert.True(Bool(0x30001030));

            camera.OnUi(() => Find<CheckBox>(form, "checkBoxAutoSearchBg").Checked = true);
            // The check box is read back through FileOperation rather than a device property; it
            // is cleared again below.
            Assert.True(FileOperation.readAutoSearchBgConfiguration());
            camera.OnUi(() => Find<CheckBox>(form, "checkBoxAutoSearchBg").Checked = false);
            camera.OnUi(() => form.Close());
        }

        [Fact]
        public void InstallCameraShowsSetUpperFramesAndStopDebugRestoresTheModes()
        {
            camera.OnUi(() =>
            {
                // Stops the system first, clicking Stop only when the button is enabled and the
                // loader runs.
                if (camera.Find<Button>("buttonStop").Enabled && TyPMLoader.isRunning())
                    camera.Find<Button>("buttonStop").PerformClick();
            });
            TyPMLoader.writeFloatProperty(0x30030101, 0.5f);
            TyPMLoader.writeBoolProperty((int)PROP_ID.I_PROPERTY_bool_TRIGGER_MODE, true);
            TyPMLoader.writeBoolProperty((int)PROP_ID.I_PROPERTY_bool_RGBD_REGISTER, true);

            var form = Open<FormInstallCamera>("buttonInstallCamera");
            // The box shows the stored coefficient through ToString, so the comparison follows the
            // current culture's decimal separator.
            Assert.Equal(0.5f.ToString(), camera.OnUi(() => Find<TextBox>(form, "textBoxSetupWCoef").Text));
            camera.OnUi(() => Find<TextBox>(form, "textBoxSetupWCoef").Text = 0.25f.ToString());
            // 1.5 is not stored: the property still reads 0.25 afterwards.
            camera.OnUi(() => Find<TextBox>(form, "textBoxSetupWCoef").Text = "1.5");
            float coef = 0;
            Assert.True(TyPMLoader.readFloatProperty(0x30030101, ref coef));
            Assert.Equal(0.25f, coef);

            // The frames come on the loader thread: each touch of a control must be made on the UI
            // thread.
            Control.CheckForIllegalCrossThreadCalls = true;
            camera.OnUi(() => Find<Button>(form, "buttonStartDebug").PerformClick());
            Assert.True(camera.WaitFor(() => Find<PictureBox>(form, "pictureBox1").Image.Width == 640));
            var frame = camera.OnUi(() => Find<PictureBox>(form, "pictureBox1").Image);
            Assert.True(camera.WaitFor(() => Find<PictureBox>(form, "pictureBox1").Image != frame));
            // The replaced frame has been disposed, and reading Width of a disposed GDI+ image
            // throws ArgumentException.
            Assert.Throws<System.ArgumentException>(() => frame.Width);
            // While debugging, the trigger and RGBD_REGISTER properties are off; stopping debug
            // below turns both back on.
            Assert.False(Bool((int)PROP_ID.I_PROPERTY_bool_TRIGGER_MODE));
            Assert.False(Bool((int)PROP_ID.I_PROPERTY_bool_RGBD_REGISTER));

            camera.OnUi(() => Find<Button>(form, "buttonStartDebug").PerformClick());
            Assert.False(TyPMLoader.isRunning());
            // The second click stops debug at once: the loader is no longer running and the button
            // reads Start Debug again.
            Assert.Equal("Start Debug", camera.OnUi(() => Find<Button>(form, "buttonStartDebug").Text));
            Assert.True(Bool((int)PROP_ID.I_PROPERTY_bool_TRIGGER_MODE));
            Assert.True(Bool((int)PROP_ID.I_PROPERTY_bool_RGBD_REGISTER));
            camera.OnUi(() => form.Close());
            TyPMLoader.writeBoolProperty((int)PROP_ID.I_PROPERTY_bool_TRIGGER_MODE, false);
            TyPMLoader.writeBoolProperty((int)PROP_ID.I_PROPERTY_bool_RGBD_REGISTER, false);

            // Closed while debugging: the system starts after it and measures.
            form = Open<FormInstallCamera>("buttonInstallCamera");
            camera.OnUi(() => Find<Button>(form, "buttonStartDebug").PerformClick());
            Assert.True(camera.WaitFor(() => Find<PictureBox>(form, "pictureBox1").Image.Width == 640));
            camera.OnUi(() => form.Close());
            Control.CheckForIllegalCrossThreadCalls = false;
            // Cleared so the wait below passes only on a result measured after the dialog closed.
            camera.OnUi(() => camera.Find<Label>("labelResults").Text = "");
            camera.Started();
            Assert.True(camera.WaitFor(() => camera.Find<Label>("labelResults").Text.StartsWith("L:")));
        }
    }
}
