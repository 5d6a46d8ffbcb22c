/*
 * Holds the old, new and confirmation passwords as plain strings, each null until set.
 */
namespace BroadcastReceiver
{
    public unsafe class BowCHGPasswordRequest
    {
        private string oldPassword;
        public string OldPassword
        {
            get { return oldPassword; }
            set { oldPassword = value; }
        }


        /// <summary>
        /// Nothing here ties NewPassword to ConfirmPassword, so any comparison has to happen in the
        /// caller.
        /// </summary>
        private string newPassword;
        public string NewPassword
        {
            get { return newPassword; }
            set { newPassword = value; }
        }


        private string confirmPassword;
        public string ConfirmPassword
        {
            get { return confirmPassword; }
            set { confirmPassword = value; }
        }
    }
}
