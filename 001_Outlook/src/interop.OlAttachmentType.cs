namespace Outlook
{
    using System;

    /// <summary>
    /// Kind of attachment.
    /// </summary>
    public enum OlAttachmentType
    {
    }
}
