namespace CommonFrontEnd.Converter
{
    /// <summary>
    /// The alert the order processors raise when an order is returned or cancelled by the
    /// exchange. Their message has the form "field~field~...;reason!": it is shown, fields
    /// spaced, in the fading popup under the given title.
    /// </summary>
    public static class CommonAlertWindow
    {
        public static void ShowAlertWindow(string message, string title, string alertType)
        {
            string text = (message ?? string.Empty).TrimEnd('!').Replace("~", "  ").Replace(";", " - ");
            ViewModel.Toast.PopUp.ShowMsg(text, title, alertType);
        }
    }
}
