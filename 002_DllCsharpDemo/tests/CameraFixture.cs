using System;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;
using Xunit;

// The two programs share the loader's static state: one runs at a time.
[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace DllCsharpDemo.Tests
{
    /// <summary>
    /// Starts DllCsharpDemo's Form1 once, as Program does, on a thread of its own, in a fresh
    /// working folder (its parent takes lwh, trig.pct and camera) beside the camera stand-in.
    /// </summary>
    public class CameraFixture : IDisposable
    {
        public readonly string Parent = Path.Combine(Path.GetTempPath(), "camera-" + Guid.NewGuid().ToString("N"));
        public readonly string Work;
        public Form1 Window;
        private readonly ManualResetEvent started = new ManualResetEvent(false);
        private readonly Thread ui;

        public CameraFixture()
        {
            Work = Path.Combine(Parent, "work");
            Directory.CreateDirectory(Work);
            string lib = "PercipioPackageMeasure-Singlemt.dll";
            File.Copy(Path.Combine(RepoRoot(), "stubs", "lib", lib), Path.Combine(Work, lib));
            // Left and right edges checked.
            File.WriteAllText(Path.Combine(Work, "person_stand.txt"), "5");
            Environment.CurrentDirectory = Work;
            Directory.CreateDirectory(Path.Combine(Parent, "camera"));
            // As the start command gives it /dev/null: the loader's key loop reads no keys.
            Console.SetIn(TextReader.Null);
            // A new process: no window of an earlier program is left on the loader's events.
            foreach (var field in typeof(TyPMLoader).GetFields(BindingFlags.NonPublic | BindingFlags.Static).Where(f => typeof(Delegate).IsAssignableFrom(f.FieldType) && f.Name.EndsWith("Event")))
                field.SetValue(null, null);
            ui = new Thread(() =>
            {
                Application.Idle += FirstIdle;
                Application.Run(Window = new Form1());
            });
            ui.SetApartmentState(ApartmentState.STA);
            ui.IsBackground = true;
            ui.Start();
            if (!started.WaitOne(60000))
                throw new TimeoutException("DllCsharpDemo did not start");
        }

        /// <summary>Ends the program through Exit, unless a test has, and removes the folders.</summary>
        public void Dispose()
        {
            if (!Window.IsDisposed)
                Click("buttonExit");
            Ended();
            Directory.Delete(Parent, true);
        }

        /// <summary>Waits until Exit has ended Form1's message loop, as it ends the program.</summary>
        public bool Ended()
        {
            return ui.Join(10000);
        }

        private void FirstIdle(object sender, EventArgs e)
        {
            Application.Idle -= FirstIdle;
            started.Set();
        }

        private static string RepoRoot()
        {
            var dir = new DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory);
            while (!Directory.Exists(Path.Combine(dir.FullName, "stubs")))
                dir = dir.Parent;
            return dir.FullName;
        }

        public T OnUi<T>(Func<T> f)
        {
            return (T)Window.Invoke(f);
        }

        public void OnUi(Action a)
        {
            Window.Invoke(a);
        }

        /// <summary>Waits until the condition, read on the UI thread, holds.</summary>
        public bool WaitFor(Func<bool> condition, int seconds = 10)
        {
            var deadline = DateTime.Now.AddSeconds(seconds);
            while (DateTime.Now < deadline)
            {
                if (OnUi(condition))
                    return true;
                Thread.Sleep(50);
            }
            return false;
        }

        public void Click(string button)
        {
            OnUi(() => Find<Button>(button).PerformClick());
        }

        /// <summary>Starts the system unless it runs.</summary>
        public void Started()
        {
            if (OnUi(() => Find<Button>("buttonStart").Enabled))
                Click("buttonStart");
            WaitFor(() => TyPMLoader.isRunning());
        }

        /// <summary>The stand-in's scene: the box in mm and its pixel rectangle.</summary>
        public void Scene(string line)
        {
            if (line == null)
                File.Delete(Path.Combine(Work, "scene.txt"));
            else
                File.WriteAllText(Path.Combine(Work, "scene.txt"), line);
        }

        public T Find<T>(string name) where T : Control
        {
            return (T)Window.Controls.Find(name, true).Single();
        }
    }

    [CollectionDefinition("camera")]
    public class CameraCollection : ICollectionFixture<CameraFixture>
    {
    }

    /// <summary>A program of its own for the test that ends it.</summary>
    [CollectionDefinition("exit")]
    public class ExitCollection : ICollectionFixture<CameraFixture>
    {
    }
}
