namespace Outlook
{
    using System;

    /// <summary>
    /// A collection of recipients.
    /// </summary>
    public interface Recipients
    {
    }
}
