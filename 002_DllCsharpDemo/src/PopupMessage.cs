/*
 * Shows progress messages in one shared, top-most tool window with a centred label. showMessage
 * creates the window on first use or after it was disposed, replaces the label text and shows it.
 * hideMessage only hides the window, so the next call reuses it. As with any WinForms control,
 * both calls belong on the thread that created the window.
 */
using System.Drawing;
using System.Windows.Forms;

namespace DllCsharpDemo
{
    /// <summary>A small window that shows one message until it is hidden.</summary>
    public class PopupMessage
    {
        private static Form window;
        private static Label text;

        public static void showMessage(string message)
        {
            if (window == null || window.IsDisposed)
            {
                window = new Form
                {
                    FormBorderStyle = FormBorderStyle.FixedToolWindow,
                    StartPosition = FormStartPosition.CenterScreen,
                    ShowInTaskbar = false,
                    TopMost = true,
                    ClientSize = new Size(360, 80),
                    Text = "Please wait",
                };
                text = new Label { Dock = DockStyle.Fill, TextAlign = ContentAlignment.MiddleCenter };
                window.Controls.Add(text);
            }
            text.Text = message;
            window.Show();
        }

        public static void hideMessage()
        {
            if (window != null && !window.IsDisposed)
                window.Hide();
        }
    }
}
