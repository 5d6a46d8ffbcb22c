namespace CommonFrontEnd
{
    public static partial class CommonMessages
    {
        /// <summary>
        /// Shows the text in a small window that closes itself after a few seconds; a file named
        /// with it (the batch's error file) is opened beside it when it exists.
        /// </summary>
        public static void MessageBoxWithAutoClose(string text, string caption, string filePath)
        {
            System.Windows.Window box = new System.Windows.Window
            {
                Title = caption,
                Content = new System.Windows.Controls.TextBlock { Text = text, Margin = new System.Windows.Thickness(12), TextWrapping = System.Windows.TextWrapping.Wrap },
                SizeToContent = System.Windows.SizeToContent.WidthAndHeight,
                WindowStartupLocation = System.Windows.WindowStartupLocation.CenterScreen,
                Topmost = true
            };
            System.Windows.Threading.DispatcherTimer timer = new System.Windows.Threading.DispatcherTimer { Interval = System.TimeSpan.FromSeconds(5) };
            timer.Tick += (sender, e) => { timer.Stop(); box.Close(); };
            box.Show();
            timer.Start();
            if (!string.IsNullOrEmpty(filePath) && System.IO.File.Exists(filePath))
                System.Diagnostics.Process.Start(filePath);
        }
    }
}
