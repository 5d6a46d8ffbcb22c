/*
 * Reads two text files from the working directory: one returned whole as lines, and one whose
 * first two lines supply the up-trend and down-trend colour strings stored on SessionData.
 */
namespace MarketWatch.Shared
{
    using System;
    using System.IO;

    class SliceFileHelper
    {
        public string[] SliceFileReader()
        {

            DirectoryInfo dirinfo = new DirectoryInfo(System.IO.Path.GetFullPath(System.IO.Path.Combine(SliceFileDir, b.wn.싘싟())));
            string[] SliceFileContent = File.ReadAllLines(dirinfo.ToString());

            return SliceFileContent;
        }

        /// <summary>
        /// Read file for color value
        /// </summary>
        public void ColorHeaxReader()
        {
            DirectoryInfo dirinfo = new DirectoryInfo(System.IO.Path.GetFullPath(System.IO.Path.Combine(SliceFileDir, b.wn.싘신())));
            string[] ColorFileContent = File.ReadAllLines(dirinfo.ToString());
            // Takes the second comma-separated field of line one as the up-trend colour and of
            // line two as the down-trend colour; a missing line or comma throws
            // IndexOutOfRangeException.
            string[] upcolordata = ColorFileContent[0].Split(',');
            SessionData.GETInstance.UpTrendColorGlobal = upcolordata[1];
            string[] downcolordata = ColorFileContent[1].Split(',');
            SessionData.GETInstance.DownTrendColorGlobal = downcolordata[1];

        }

        string SliceFileDir = Environment.CurrentDirectory;
    }
}
