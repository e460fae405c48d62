namespace Outlook
{
    using System;

    /// <summary>
    /// An appointment; its members are on _AppointmentItem.
    /// </summary>
    public interface AppointmentItem : _AppointmentItem
    {
    }
}
