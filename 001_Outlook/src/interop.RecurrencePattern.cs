namespace Outlook
{
    using System;

    /// <summary>
    /// How an appointment repeats.
    /// </summary>
    public interface RecurrencePattern
    {
    }
}
