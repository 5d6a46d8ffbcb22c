/*
 * Reads and writes Content as text; non-string content reads back as null.
 */
namespace CommonFrontEnd.Controls
{
    public partial class LabelControl
    {
        /// <summary>The label's text.</summary>
        public string Label
        {
            get { return Content as string; }
            set { Content = value; }
        }
    }
}
