namespace Outlook
{
    using System;

    /// <summary>
    /// Type of a user-defined property.
    /// </summary>
    public enum OlUserPropertyType
    {
    }
}
