/*
 * Appends two fixed name-to-address lines to the hosts file under the system folder, and on any
 * failure prints the error and waits for a key.
 */
using System;
using System.IO;

namespace RegisterHostNames
{

    class Program
    {
        static void Main(string[] args)
        {
            try
            {
                string hostFileFullName = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.System), "drivers/etc/hosts");

                // AppendText writes at the end of the file and creates it if absent, so every run
                // adds both lines again.
                using (StreamWriter sw = File.AppendText(hostFileFullName))
                {
                    sw.WriteLine("202.138.115.35 trade.bseindia.com");
                    sw.WriteLine("202.138.115.165 boltplus.bseindia.com");
                }
            }
            catch (Exception e)
            {
                Console.WriteLine(e.Message.ToString());
                Console.WriteLine($"Press a key to close");
                // Only the error path pauses; a successful run exits at once.
                Console.ReadKey();
            }
        }
    }
}
