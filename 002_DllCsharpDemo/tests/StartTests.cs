using System.IO;
using System.Windows.Forms;
using Xunit;

namespace DllCsharpDemo.Tests
{
    [Collection("camera")]
    public class StartTests
    {
        private readonly CameraFixture camera;

        public StartTests(CameraFixture camera)
        {
            this.camera = camera;
        }

        [Fact]
        public void Form1LoadsOnTheStandInAndShowsThePersonStandingEdges()
        {
            Assert.True(camera.OnUi(() => camera.Window.Visible && camera.Window.Enabled));
            Assert.True(camera.OnUi(() => camera.Find<CheckBox>("checkBoxLeft").Checked));
            Assert.True(camera.OnUi(() => camera.Find<CheckBox>("checkBoxRight").Checked));
            Assert.False(camera.OnUi(() => camera.Find<CheckBox>("checkBoxUp").Checked));
            Assert.False(camera.OnUi(() => camera.Find<CheckBox>("checkBoxDown").Checked));
        }

        [Fact]
        public void APropertyWrittenThroughTheLoaderReadsBack()
        {
            Assert.True(TyPMLoader.writeInt32Property(0x30040102, 5));
            int count = 0;
            Assert.True(TyPMLoader.readInt32Property((int)PROP_ID.I_PROPERTY_int32_BGG_NUM, ref count));
            Assert.Equal(5, count);

            var zone = new CvRect { x = 10, y = 20, w = 300, h = 200 };
            Assert.True(TyPMLoader.writeRoiRect((int)PmPropertyId.PM_ROI_RECT_SAFE_ZONE, zone));
            var back = new CvRect();
            Assert.True(TyPMLoader.readRoiRect((int)PmPropertyId.PM_ROI_RECT_SAFE_ZONE, ref back));
            Assert.Equal(zone, back);
        }
    }
}
