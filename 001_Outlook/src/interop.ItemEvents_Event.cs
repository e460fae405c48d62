namespace Outlook
{
    using System;

    /// <summary>
    /// Event side of ItemEvents on the item coclasses.
    /// </summary>
    public interface ItemEvents_Event
    {
    }
}
