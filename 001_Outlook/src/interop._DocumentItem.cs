namespace Outlook
{
    using System;

    /// <summary>
    /// Document item members.
    /// </summary>
    public interface _DocumentItem
    {
    }
}
