/*
 * Drives Form1's zone, background, rebuild and trigger buttons through the shared camera fixture
 * and checks what the loader library and the log file report back. Drags are simulated by invoking
 * the picture box's protected mouse handlers by reflection. ROIs are read back through TyPMLoader,
 * and rebuild progress is followed by parsing logs.txt in the fixture's work folder. Each test
 * calls Started first so it begins with the loader running.
 */
using System;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Text.RegularExpressions;
using System.Threading;
using System.Windows.Forms;
using Xunit;

namespace DllCsharpDemo.Tests
{
    [Collection("camera")]
    public class ZoneTests
    {
        private readonly CameraFixture camera;

        public ZoneTests(CameraFixture camera)
        {
            this.camera = camera;
            // xUnit builds a new instance for every test, so this setup runs again on the shared
            // fixture before each one.
            camera.Scene("400 300 200 200 150 440 330");
            TyPMLoader.writeBoolProperty((int)PROP_ID.I_PROPERTY_bool_TRIGGER_MODE, false);
            // A safe zone round the scene's box: its results are taken, not rejected.
            TyPMLoader.writeRoiRect((int)PmPropertyId.PM_ROI_RECT_SAFE_ZONE, new CvRect { x = 100, y = 100, w = 400, h = 300 });
        }

        /// <summary>Presses, drags and releases the left button on the big picture.</summary>
        private void Drag(Point from, Point to)
        {
            // All three events go through one OnUi call, so the press, move and release reach the
            // picture in that order.
            camera.OnUi(() =>
            {
                var picture = camera.Find<PictureBox>("pictureBox1");
                Mouse(picture, "OnMouseDown", from);
                Mouse(picture, "OnMouseMove", to);
                Mouse(picture, "OnMouseUp", to);
            });
        }

        private static void Mouse(Control control, string handler, Point at)
        {
            // OnMouseDown and its siblings are protected on Control, so they are reached by
            // reflection; each call raises the matching mouse event with the left button, one
            // click and no wheel delta.
            typeof(Control).GetMethod(handler, BindingFlags.NonPublic | BindingFlags.Instance)
                .Invoke(control, new object[] { new MouseEventArgs(MouseButtons.Left, 1, at.X, at.Y, 0) });
        }

        private static CvRect Roi(PmPropertyId id)
        {
            var rect = new CvRect();
            // Fails the test when the library reports the read failed, instead of returning an
            // empty rectangle.
            Assert.True(TyPMLoader.readRoiRect((int)id, ref rect));
            return rect;
        }

        private string Status()
        {
            return camera.OnUi(() => camera.Find<Label>("labelStatus").Text);
        }

        private string[] Log()
        {
            // Rereads the whole file on every call, so callers see lines written since their last
            // read.
            return File.ReadAllLines(Path.Combine(camera.Work, "logs.txt"));
        }

        /// <summary>The counts of the "Remain N images .." lines logged after the first skip lines.</summary>
        private int[] Remains(int skip)
        {
            // Skipping the lines logged before an action keeps counts from earlier rebuilds out;
            // the pattern is anchored at the line end and lines that do not match are dropped.
            return Log().Skip(skip).Select(l => Regex.Match(l, @"Remain (\d+) images \.\.$"))
                .Where(m => m.Success).Select(m => int.Parse(m.Groups[1].Value)).ToArray();
        }

        [Fact]
        public void ASavedZoneReadsBackInCameraPixels()
        {
            camera.Started();
            camera.Click("buttonWorkZone");
            Assert.Equal("Click to save", camera.OnUi(() => camera.Find<Button>("buttonWorkZone").Text));
            // The 800x600 picture shows the 640x480 image: 1.25 picture pixels a camera pixel.
            Drag(new Point(100, 125), new Point(500, 475));
            camera.Click("buttonWorkZone");
            // Dividing the drag corners by 1.25 gives (80,100) and (400,380), so the saved zone is
            // 320 wide and 280 high.
            Assert.Equal(new CvRect { x = 80, y = 100, w = 320, h = 280 }, Roi(PmPropertyId.PM_ROI_RECT_SAFE_ZONE));
            Assert.Equal("Select ROI", camera.OnUi(() => camera.Find<Button>("buttonWorkZone").Text));
        }

        [Fact]
        public void SelectBgWritesBothBackgroundRoisAndTheRebuildCountsDownToTheMask()
        {
            camera.Started();
            // Deleting the mask first means the file read below can only come from this rebuild.
            File.Delete(Path.Combine(camera.Work, "backgroundMask.png"));
            int logged = Log().Length;
            camera.Click("buttonBgZone");
            Drag(new Point(50, 50), new Point(450, 350));
            camera.Click("buttonBgZone");
            // Corners (50,50) and (450,350) divided by 1.25 give (40,40) and (360,280): 320 by
            // 240.
            var background = new CvRect { x = 40, y = 40, w = 320, h = 240 };
            Assert.Equal(background, Roi(PmPropertyId.PM_ROI_RECT));
            Assert.Equal(background, Roi(PmPropertyId.PM_ROI_RECT_BG_AREA));
            Assert.True(camera.WaitFor(() => Remains(logged).Contains(0)));
            int[] remains = Remains(logged);
            // The counts must form a strict countdown ending at zero, for example 2, 1, 0 for
            // three lines; the next check requires more than one step.
            Assert.Equal(Enumerable.Range(0, remains.Length).Reverse(), remains);
            Assert.True(remains.Length > 1);
            using (var mask = new Bitmap(Path.Combine(camera.Work, "backgroundMask.png")))
            {
                // Point (100,100) lies inside the chosen background box and (20,20) lies outside
                // it.
                Assert.Equal(255, mask.GetPixel(100, 100).R);
                Assert.Equal(0, mask.GetPixel(20, 20).R);
            }
        }

        [Fact]
        public void ARebuildWhileTheLoaderIsStoppedDoesNothing()
        {
            camera.Started();
            camera.Click("buttonStop");
            Thread.Sleep(500);
            File.Delete(Path.Combine(camera.Work, "backgroundMask.png"));
            string stopped = Status();
            camera.Click("buttonBGrebuild");
            // The waits give the stop and then the rebuild click time to take effect before the
            // status and file are checked.
            Thread.Sleep(1500);
            Assert.Equal(stopped, Status());
            Assert.False(File.Exists(Path.Combine(camera.Work, "backgroundMask.png")));
            // Starts the loader again so the shared fixture is left running for the next test.
            camera.Started();
        }

        [Fact]
        public void ASecondTriggerWithinHalfASecondIsDropped()
        {
            camera.Started();
            Func<int> triggers = () => Log().Count(l => l.EndsWith(" Calculate Once.."));
            // Waiting past half a second first keeps an earlier trigger from causing the first
            // click below to be dropped.
            Thread.Sleep(600);
            int before = triggers();
            camera.Click("buttonMeasure");
            camera.Click("buttonMeasure");
            // Only the first of the two back-to-back clicks logs a calculation.
            Assert.Equal(before + 1, triggers());
            Thread.Sleep(600);
            camera.Click("buttonMeasure");
            Assert.Equal(before + 2, triggers());
        }

        [Fact]
        public void TheAnchorOfASearchIsShownAtTheNextLoad()
        {
            camera.Started();
            Thread.Sleep(600);
            int logged = Log().Length;
            camera.Click("buttonAutoSearchBg");
            // The anchor is stored in picture coordinates as clicked, not divided by 1.25 like the
            // zone rectangles.
            camera.OnUi(() => Mouse(camera.Find<PictureBox>("pictureBox1"), "OnMouseDown", new Point(321, 222)));
            var anchor = new CvAnchor();
            // Polls until the anchor property holds the clicked x, since the search writes it
            // after the click returns.
            Assert.True(camera.WaitFor(() => TyPMLoader.readCvAnchor((int)PROP_ID.I_PROPERTY_int2_BGG_ANCHOR, ref anchor) && anchor.xAnchor == 321));
            Assert.Equal(222, anchor.yAnchor);
            Assert.True(camera.WaitFor(() => Remains(logged).Contains(0)));
            bool extract = false;
            Assert.True(TyPMLoader.readBoolProperty((int)PROP_ID.I_PROPERTY_bool_EXTRACT_BG, ref extract) && extract);

            // The next start of the program: a new window loads while the system is stopped.
            camera.Click("buttonStop");
            var shown = camera.OnUi(() =>
            {
                // A second Form1 is shown on the UI thread; its private select_point field, read
                // by reflection after Show, holds the anchor it loaded.
                using (var next = new Form1())
                {
                    next.Show();
                    var point = (Point)typeof(Form1).GetField("select_point", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(next);
                    next.Close();
                    return point;
                }
            });
            Assert.Equal(new Point(321, 222), shown);
        }
    }
}
