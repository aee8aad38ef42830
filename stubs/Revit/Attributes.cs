// Stand-in for the CAD program's API (Autodesk Revit): command attributes and the namespaces the
// add-in imports. The program itself is a host and is not rebuilt.
using System;

namespace Autodesk.Revit.Attributes
{
    public enum TransactionMode { Automatic, Manual, ReadOnly }

    public enum RegenerationOption { Manual }

    [AttributeUsage(AttributeTargets.Class)]
    public class TransactionAttribute : Attribute
    {
        public TransactionAttribute(TransactionMode mode) { Mode = mode; }
        public TransactionMode Mode { get; }
    }

    [AttributeUsage(AttributeTargets.Class)]
    public class RegenerationAttribute : Attribute
    {
        public RegenerationAttribute(RegenerationOption option) { Option = option; }
        public RegenerationOption Option { get; }
    }
}

namespace Autodesk.Revit.DB.Events
{
    /// <summary>Base of the model's event arguments; the add-in subscribes to none, it only imports the namespace.</summary>
    public class RevitAPIEventArgs : EventArgs { }
}

namespace Autodesk.Revit.Exceptions
{
    /// <summary>Thrown for an argument the model cannot take, such as a duplicate view name.</summary>
    public class ArgumentException : System.ArgumentException
    {
        public ArgumentException(string message) : base(message) { }
    }
}
