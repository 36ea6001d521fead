using System.Configuration;

namespace CommonEmail
{
    /// <summary>
    /// Mailbox passwords for the alert mails. They come from the appSettings of the program that
    /// uses the library, as rdpHelper's DB settings do, so no secret is kept in the code.
    /// </summary>
    public static class CommonEmail
    {
        /// <summary>
        /// The password of noreply@alerts.example (appSettings "NoReplyPassword"); null when the
        /// key is missing.
        /// </summary>
        public static string NoReply
        {
            get { return ConfigurationManager.AppSettings["NoReplyPassword"]; }
        }
    }
}
