namespace Outlook
{
    using System;

    /// <summary>
    /// What Close does with unsaved changes.
    /// </summary>
    public enum OlInspectorClose
    {
    }
}
