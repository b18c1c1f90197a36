/*
 * Tests whether text converts to a 32-bit integer by trying the conversion; any exception, such as
 * bad format or overflow, gives false.
 */
using System;
using System.Windows.Forms;

namespace DllCsharpDemo
{
    public class CommonClass
    {
        public static bool IsNumberic(string oText)
        {
            try
            {
                int number = Convert.ToInt32(oText);
                return true;
            }
            catch
            {
                return false;
            }
        }
    }
}
