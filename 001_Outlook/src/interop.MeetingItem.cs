namespace Outlook
{
    using System;

    /// <summary>
    /// A meeting request or response.
    /// </summary>
    public interface MeetingItem
    {
    }
}
