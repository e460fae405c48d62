namespace Outlook
{
    using System;

    /// <summary>
    /// Contact members.
    /// </summary>
    public interface _ContactItem
    {
    }
}
