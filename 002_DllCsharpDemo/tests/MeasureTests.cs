/*
 * Runs the measuring screen end to end. Each test writes a scene line through the fixture, starts
 * the system if it is not running, and polls labels, picture boxes and files until the expected
 * result appears. All tests share one running Form1 in the "camera" collection, so the constructor
 * resets trigger mode and the safe zone, and tests that change the picture order or a check box
 * switch them back. Scene "400 300 200 200 150 440 330" is a 400 x 300 x 200 mm box whose pixel
 * rectangle runs from (200, 150) to (440, 330), inside the safe zone.
 */
using System.Drawing;
using System.IO;
using System.Threading;
using System.Windows.Forms;
using Xunit;

namespace DllCsharpDemo.Tests
{
    [Collection("camera")]
    public class MeasureTests
    {
        private readonly CameraFixture camera;

        public MeasureTests(CameraFixture camera)
        {
            this.camera = camera;
            // InTriggerModeMeasureGivesOneResult leaves trigger mode on; without this reset, a
            // later test would wait for a result that only Measure brings. The safe zone spans x
            // 100 to 500 and y 100 to 400.
            TyPMLoader.writeBoolProperty((int)PROP_ID.I_PROPERTY_bool_TRIGGER_MODE, false);
            TyPMLoader.writeRoiRect((int)PmPropertyId.PM_ROI_RECT_SAFE_ZONE, new CvRect { x = 100, y = 100, w = 400, h = 300 });
        }

        private string Results()
        {
            return camera.OnUi(() => camera.Find<Label>("labelResults").Text);
        }

        private string Status()
        {
            return camera.OnUi(() => camera.Find<Label>("labelStatus").Text);
        }

        [Fact]
        public void AMeasurementGivesTheBoxSizeInTheLabelAndInLwh()
        {
            camera.Scene("400 300 200 200 150 440 330");
            camera.Started();
            Assert.True(camera.WaitFor(() => Results() == "L:400,W:300,H:200"), Results());
            Assert.Equal("Detected an Object..", Status());
            // Only the first three fields of lwh, in the folder above the work folder, are
            // checked.
            Assert.StartsWith("400,300,200,", File.ReadAllText(Path.Combine(camera.Parent, "lwh")));
            Assert.True(camera.WaitFor(() => camera.Find<PictureBox>("pictureBox1").Image != null && camera.Find<PictureBox>("pictureBox2").Image != null));
        }

        [Fact]
        public void InTriggerModeMeasureGivesOneResult()
        {
            camera.Scene("400 300 200 200 150 440 330");
            camera.Started();
            Assert.True(camera.WaitFor(() => Results() == "L:400,W:300,H:200"));
            TyPMLoader.writeBoolProperty((int)PROP_ID.I_PROPERTY_bool_TRIGGER_MODE, true);
            camera.Scene("250 200 150 200 150 440 330");
            // In trigger mode the new scene must not reach the label during this 1.5-second wait;
            // only the Measure click below brings it.
            Thread.Sleep(1500);
            Assert.Equal("L:400,W:300,H:200", Results());
            camera.Click("buttonMeasure");
            Assert.True(camera.WaitFor(() => Results() == "L:250,W:200,H:150"), Results());
        }

        [Fact]
        public void NoSceneIsDetectingNothing()
        {
            camera.Scene(null);
            camera.Started();
            Assert.True(camera.WaitFor(() => Status() == "Detecting Nothing.."), Status());
            Assert.Equal("L:0,W:0,H:0", Results());
            camera.Scene("400 300 200 200 150 440 330");
        }

        [Fact]
        public void SwitchTradesThePictures()
        {
            camera.Scene("400 300 200 200 150 440 330");
            camera.Started();
            // Copies the shown image on the UI thread and reads pixel (630, 470), near the
            // bottom-right corner of a 640 x 480 picture.
            Color Corner(string box) => camera.OnUi(() => new Bitmap(camera.Find<PictureBox>(box).Image).GetPixel(630, 470));
            Assert.True(camera.WaitFor(() => camera.Find<PictureBox>("pictureBox2").Image != null));
            Assert.Equal(Color.FromArgb(200, 200, 205), Corner("pictureBox1"));
            camera.Click("buttonSwitch");
            // Gives the swap 0.6 seconds to reach both picture boxes before they are read.
            Thread.Sleep(600);
            Assert.Equal(Color.FromArgb(200, 200, 205), Corner("pictureBox2"));
            Assert.NotEqual(Color.FromArgb(200, 200, 205), Corner("pictureBox1"));
            camera.Click("buttonSwitch");
        }

        [Fact]
        public void ABoxOverACheckedEdgeIsRejectedAndOverAnUncheckedOneIsNot()
        {
            camera.Started();
            camera.OnUi(() => camera.Find<CheckBox>("checkBoxUp").Checked = false);
            // The rectangle's top moves from 150 to 50, above the safe zone's top at y = 100, so
            // this box passes only while the upper edge is unchecked.
            camera.Scene("410 300 200 200 50 440 330");
            Assert.True(camera.WaitFor(() => Results() == "L:410,W:300,H:200"), Results());

            camera.OnUi(() => camera.Find<CheckBox>("checkBoxUp").Checked = true);
            // Checking the upper edge rewrites person_stand.txt at once, from the fixture's 5 to
            // 7.
            Assert.Equal("7", File.ReadAllText(Path.Combine(camera.Work, "person_stand.txt")).Trim());
            Assert.True(camera.WaitFor(() => Results() == "L:0,W:0,H:0"), Results());
            Assert.Equal("something out of upside edge or human body influence...", Status());
            Assert.StartsWith("0,0,0,", File.ReadAllText(Path.Combine(camera.Parent, "lwh")));

            camera.OnUi(() => camera.Find<CheckBox>("checkBoxUp").Checked = false);
            camera.Scene("400 300 200 200 150 440 330");
        }

        [Fact]
        public void TrigPctWithANameSavesThatPictureAndANameOutsideTheCameraFolderIsRefused()
        {
            camera.Scene("400 300 200 200 150 440 330");
            camera.Started();
            string trig = Path.Combine(camera.Parent, "trig.pct");
            File.WriteAllText(trig, "box42\n");
            string saved = Path.Combine(camera.Parent, "camera", "box42.png");
            Assert.True(camera.WaitFor(() => File.Exists(saved)));

            // With the pictures switched, the colour frame is still the one saved.
            camera.Click("buttonSwitch");
            Thread.Sleep(600);
            File.WriteAllText(trig, "box43\n");
            saved = Path.Combine(camera.Parent, "camera", "box43.png");
            Assert.True(camera.WaitFor(() => File.Exists(saved)));
            camera.Click("buttonSwitch");
            using (var png = new Bitmap(saved))
                Assert.Equal(Color.FromArgb(181, 137, 84), png.GetPixel((png.Width - 640) / 2 + 325, (png.Height - 480) / 2 + 240));

            Thread.Sleep(600);
            // A name with ../ would leave the camera folder; it must be logged, and no escape.png
            // may appear beside the folder.
            File.WriteAllText(trig, "../escape\n");
            Assert.True(camera.WaitFor(() => File.ReadAllText(Path.Combine(camera.Work, "logs.txt")).Contains("Image name outside camera folder: ../escape")));
            Assert.False(File.Exists(Path.Combine(camera.Parent, "escape.png")));
        }

        [Fact]
        public void StopReturnsAndASecondStartWorks()
        {
            camera.Scene("400 300 200 200 150 440 330");
            camera.Started();
            camera.Click("buttonStop");
            // The test expects Stop to have stopped the loader by the time the click returns.
            Assert.False(TyPMLoader.isRunning());
            Assert.Equal("Volume Module is Stopped...", Status());
            // Clears the old result so the wait below can only pass on a new measurement.
            camera.OnUi(() => camera.Find<Label>("labelResults").Text = "");
            camera.Click("buttonStart");
            Assert.True(camera.WaitFor(() => Results() == "L:400,W:300,H:200"), Results());
        }
    }
}
