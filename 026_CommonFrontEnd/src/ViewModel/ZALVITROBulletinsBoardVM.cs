using System;
using System.IO;
using System.Linq;
using CommonFrontEnd.Common;
using CommonFrontEnd.SharedMemories;

namespace CommonFrontEnd.ViewModel
{
    /// <summary>
    /// The bulletins board: the lines of the message file in the working folder, which the
    /// main window keeps in memory (MemoryManager.lines) and updates with the next bulletin point
    /// when it closes.
    /// </summary>
    public class ZALVITROBulletinsBoardVM : BaseViewModel
    {
        private string _bulletinText;

        public string BulletinText
        {
            get { return _bulletinText; }
            set { _bulletinText = value; NotifyPropertyChanged(); }
        }

        public ZALVITROBulletinsBoardVM()
        {
            try
            {
                string path = Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, Constants.MessageFile));
                if (MemoryManager.lines == null && File.Exists(path))
                    MemoryManager.lines = File.ReadAllLines(path).ToList();
                BulletinText = MemoryManager.lines == null ? string.Empty : string.Join(Environment.NewLine, MemoryManager.lines);
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1);
            }
        }
    }
}
