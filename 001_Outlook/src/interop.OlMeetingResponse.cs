namespace Outlook
{
    using System;

    /// <summary>
    /// Answer to a meeting request.
    /// </summary>
    public enum OlMeetingResponse
    {
    }
}
