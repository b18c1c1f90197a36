/*
 * Checks that Exit ends Form1's message loop and the loader, and that nothing runs after it: with
 * lwh deleted and logs.txt measured, 2.5 seconds pass with neither changing. It has its own "exit"
 * collection and fixture, because once the window is gone no other test could use it.
 */
using System.IO;
using System.Threading;
using System.Windows.Forms;
using Xunit;

namespace DllCsharpDemo.Tests
{
    [Collection("exit")]
    public class ExitTests
    {
        private readonly CameraFixture camera;

        public ExitTests(CameraFixture camera)
        {
            this.camera = camera;
        }

        [Fact]
        public void ExitEndsTheProgramAndNoResultArrivesAfterIt()
        {
            camera.Scene("400 300 200 200 150 440 330");
            camera.Started();
            Assert.True(camera.WaitFor(() => camera.Find<Label>("labelResults").Text == "L:400,W:300,H:200"));
            camera.Click("buttonExit");
            Assert.True(camera.Ended());
            Assert.False(TyPMLoader.isRunning());
            long logged = new FileInfo(Path.Combine(camera.Work, "logs.txt")).Length;
            File.Delete(Path.Combine(camera.Parent, "lwh"));
            Thread.Sleep(2500);
            Assert.False(File.Exists(Path.Combine(camera.Parent, "lwh")));
            Assert.Equal(logged, new FileInfo(Path.Combine(camera.Work, "logs.txt")).Length);
        }
    }
}
