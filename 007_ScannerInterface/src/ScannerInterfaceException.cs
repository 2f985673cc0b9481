using System;

namespace ScannerInterface
{
    /// <summary>
    /// Used for ports that cannot be found; it derives from ApplicationException like its sibling.
    /// </summary>
    public class PortNotFoundException : System.ApplicationException
    {
        public PortNotFoundException(string message) : base(message) { }
        public PortNotFoundException(string message, System.Exception inner) : base(message, inner) { }
    }

    /// <summary>
    /// Used for a required parameter that is empty.
    /// </summary>
    public class EmptyParameterException : System.ApplicationException
    {
        public EmptyParameterException(string message) : base(message) { }
        public EmptyParameterException(string message, System.Exception inner) : base(message, inner) { }
    }
}
