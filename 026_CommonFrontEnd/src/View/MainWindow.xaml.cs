/*
 * Builds the main window: it binds to the shared MainWindowVM instance, reads wallpaper settings
 * from the INI file at MainWindowVM.TwsINIPath and picks the window background from images in the
 * Resources\Wallpaper folder. A double-click on the generic book asks the view model for the
 * Sensex graph, but only after login.
 */
using System;
using System.Text;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Media;
using System.Windows.Media.Imaging;
using System.Windows.Navigation;
using CommonFrontEnd.ViewModel;
using System.IO;
using CommonFrontEnd.Common;
using static CommonFrontEnd.ViewModel.MainWindowVM;

namespace CommonFrontEnd.View
{
    /// <summary>
    /// Interaction logic for MainWindow.xaml
    /// </summary>
    public partial class MainWindow : TitleBarHelperClass
    {
        /// <summary>
        /// Holds the INI "Custom" value; 1 means a random wallpaper on every start, any other value
        /// means the DefTemplate path is tried first.
        /// </summary>
        private int IsCustomised = 0; 
        private string WallpaperPath = string.Empty;
        public MainWindow()
        {
           
            InitializeComponent();
            DataContext = MainWindowVM.GetInstance;
            // The windows hand the focus back to the main window through this delegate when they close.
            MainWindowVM.FocusOnMainWindow = () => { Activate(); Focus(); };



            string value = string.Empty;
            StringBuilder strbCustomise = new StringBuilder(255);
            // Reads CustomiseWindow/Custom into a 255-character buffer, falling back to "0" when
            // the key is absent.
            GetPrivateProfileString("CustomiseWindow", "Custom", "0", strbCustomise, 255, MainWindowVM.TwsINIPath.ToString());
            value = strbCustomise.ToString();
            if (!string.IsNullOrEmpty(value))
            {
                IsCustomised = Convert.ToInt32(value);
                value = string.Empty;
            }
            StringBuilder strbWallpaper = new StringBuilder(255);
            // Reads the DefTemplate image path, which defaults to empty.
            GetPrivateProfileString("CustomiseWindow", "DefTemplate", "", strbWallpaper, 255, MainWindowVM.TwsINIPath.ToString());
            value = strbWallpaper.ToString();
            if (!string.IsNullOrEmpty(value))
            {
                WallpaperPath = value;
                value = string.Empty;
            }
            // Creating the folder first keeps Directory.GetFiles from throwing on a first run.
            if (!Directory.Exists(Environment.CurrentDirectory + @"\Resources\Wallpaper"))
                Directory.CreateDirectory(Environment.CurrentDirectory + @"\Resources\Wallpaper");
           
            string[] files = Directory.GetFiles(Environment.CurrentDirectory + @"\Resources\Wallpaper");
            Random itemtoshow = new Random();
            // With an empty folder the background is left unchanged, even when DefTemplate names
            // an existing file.
            if (files.Length > 0)
            {
                try
                {
                    if (IsCustomised == 1)
                    {
                        // The upper bound of Next is exclusive, so three files give an index of 0,
                        // 1 or 2.
                        Background = new ImageBrush(new BitmapImage(new Uri(BaseUriHelper.GetBaseUri(this), files[itemtoshow.Next(0, files.Length)])));
                    }
                    else
                    {
                        // When the template is missing, a random file is used and Custom=0 is
                        // written back to the INI file.
                        if (!File.Exists(WallpaperPath))
                        {
                            Background = new ImageBrush(new BitmapImage(new Uri(BaseUriHelper.GetBaseUri(this), files[itemtoshow.Next(0, files.Length)])));
                            parser.AddSetting("CustomiseWindow", "Custom", "0");
                            parser.SaveSettings(MainWindowVM.TwsINIPath.ToString());
                        }
                        else
                        {
                            Background = new ImageBrush(new BitmapImage(new Uri(BaseUriHelper.GetBaseUri(this), WallpaperPath)));
                        }
                    }
                }
                catch (Exception ex)
                {
                    // An image that fails to load is logged and the window still opens.
                    Common.ExceptionUtility.LogError(ex, -1, "");
                }
            }
        }
        /// <summary>
        /// Does nothing until the view model exists and the user is logged in; the graph call
        /// passes null.
        /// </summary>
        private void dtGenericBook_MouseDoubleClick(object sender, MouseButtonEventArgs e)
        {
            if (MainWindowVM.GetInstance != null)
            {
                if (SharedMemories.SIngletonClass.GETInstance.IsLoggedIN)
                {
                    MainWindowVM.GetInstance.SensexGrpah(null);
                }
            }
        }
    }
}
