// The application server's update folder (/Updates), where 016's updater fetches a new version of
// the program with a POST to <folder>/Application_Version4.zip: the stand-in makes the archive on
// each request, a zip of the update's release notes, which the updater unpacks into the
// program's folder.
using System;
using System.IO;
using System.IO.Compression;
using System.Text;

namespace TradingServer
{
    partial class Server
    {
        const string UpdateArchive = "/Updates/Application_Version4.zip";

        partial void AddUpdateServlets() => files[UpdateArchive] = UpdateZip;

        byte[] UpdateZip(Request request)
        {
            using (var stream = new MemoryStream())
            {
                using (var archive = new ZipArchive(stream, ZipArchiveMode.Create, true))
                using (var writer = new StreamWriter(archive.CreateEntry("ReleaseNotes.txt").Open(), new UTF8Encoding(false)))
                    writer.WriteLine("Update of " + DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") + " from the stand-in trading server.");
                return stream.ToArray();
            }
        }
    }
}
