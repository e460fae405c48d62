namespace Outlook
{
    using System;

    /// <summary>
    /// A mail message.
    /// </summary>
    public interface MailItem
    {
    }
}
