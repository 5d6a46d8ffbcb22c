namespace Constant
{
    /// <summary>
    /// The kinds of window that name themselves as the sender of a message box.
    /// </summary>
    public static class frmType
    {
        public const string frmMultileg = nameof(frmMultileg);
    }
}
