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

    /// <summary>
    /// Used for a failure of the scanner or of its communication.
    /// </summary>
    public class ScannerException : System.ApplicationException
    {
        public ScannerException(string message) : base(message) { }
        public ScannerException(string message, System.Exception inner) : base(message, inner) { }
    }

    /// <summary>
    /// Used for a parameter that has a wrong value.
    /// </summary>
    public class WrongParameterException : System.ApplicationException
    {
        public WrongParameterException(string message) : base(message) { }
    }
}
