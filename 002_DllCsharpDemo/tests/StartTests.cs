/*
 * Checks the state Form1 reaches once loaded on the shared camera fixture: a visible, enabled
 * window with the left and right edge boxes ticked and the up and down boxes clear.
 */
using System.Windows.Forms;
using Xunit;

namespace DllCsharpDemo.Tests
{
    /// <summary>
    /// Joining the camera collection makes these tests share one fixture and keeps them from
    /// running in parallel with the collection's other tests.
    /// </summary>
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
    }
}
