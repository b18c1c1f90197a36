/*
 * Reads and writes one line of text in a file, and stores an on/off flag as "0" or "1" in
 * auto_search_bg.txt, resolved against the working directory. Both file methods log exceptions
 * instead of throwing. If opening fails, Read leaves the caller's string unchanged.
 */
using System;
using System.Text;
using System.IO;
using System.Windows.Forms;

namespace DllCsharpDemo
{
    public  class FileOperation
    {
        public static void Read(String path, ref string content)
        {
            try
            {
                StreamReader sr = new StreamReader(path, Encoding.Default);
                // Only the first line is kept; on an empty file ReadLine returns null, so content
                // becomes null.
                if ((content = sr.ReadLine()) != null)
                {
                    Console.WriteLine(content.ToString());
                }
                sr.Close();
            }
            catch (System.Exception ex)
            {
                Logs.WriteLogs("INFO", "FileOperation Exception: " + ex.Message);
            }

        }
        public static void Write(String path, string content)
        {
            try
            {
                FileStream fs = null;
                // Truncate clears the existing content, so a shorter value leaves no old text
                // behind.
                if (!File.Exists(path))
                {
                    fs = new FileStream(path, FileMode.CreateNew);
                }
                else {
                    fs = new FileStream(path, FileMode.Truncate);
                }
                 
                StreamWriter m_streamWriter = new StreamWriter(fs);
                m_streamWriter.WriteLine(content);
                m_streamWriter.Flush();

                m_streamWriter.Close();
                fs.Close();
            } 
            catch (System.Exception ex)
            {
                Logs.WriteLogs("INFO", "FileOperation Exception: " + ex.Message);
            } 
        }

        public static bool readAutoSearchBgConfiguration() {
            // Stays "0" when the file cannot be read, and an empty file reads as "0" too, so the
            // setting defaults to off.
            String content = "0";
            FileOperation.Read("auto_search_bg.txt", ref content);
            // int.Parse is outside any try, so non-integer text such as "true" throws to the
            // caller; any nonzero integer gives true.
            return Convert.ToBoolean(int.Parse(content ?? "0"));
        }

        public static void writeAutoSearchBgConfiguration(bool autoflag) {
            String autoValue = Convert.ToInt32(autoflag).ToString();
           
            FileOperation.Write("auto_search_bg.txt", autoValue);
            
        }

    }
}
