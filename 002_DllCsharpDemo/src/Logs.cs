/*
 * Appends a line with a timestamp, the level in brackets and the message to logs.txt in the
 * current working directory. The static lock keeps writes from several threads apart, and an
 * IOException drops that line silently.
 */
using System;
using System.IO;

namespace DllCsharpDemo
{
    public class Logs
    {
        private static readonly object fileLock = new object();

        /// <summary>Appends one dated line with its level to logs.txt in the working directory.</summary>
        public static void WriteLogs(string level, string message)
        {
            lock (fileLock)
            {
                try
                {
                    File.AppendAllText("logs.txt", string.Format("{0:yyyy-MM-dd HH:mm:ss.fff} [{1}] {2}{3}",
                        DateTime.Now, level, message, Environment.NewLine));
                }
                catch (IOException)
                {
                }
            }
        }
    }
}
