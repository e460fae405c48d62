namespace Outlook
{
    using System;

    /// <summary>
    /// One recipient of an item.
    /// </summary>
    public interface Recipient
    {
    }
}
