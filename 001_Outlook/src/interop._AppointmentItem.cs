namespace Outlook
{
    using System;

    /// <summary>
    /// Appointment members.
    /// </summary>
    public interface _AppointmentItem
    {
    }
}
