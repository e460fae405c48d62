namespace Outlook
{
    using System;

    /// <summary>
    /// Event side of ItemEvents_10 on the item coclasses.
    /// </summary>
    public interface ItemEvents_10_Event
    {
    }
}
