// COM+ stand-in (stubs/EnterpriseServices): the members of System.EnterpriseServices that the business objects use.
// COM+ itself is not to be had under Mono; this keeps the object life cycle (Activate on creation, Deactivate on
// Dispose), so that a business object runs locally or as a remoted SingleCall object.
using System;

namespace System.EnterpriseServices
{
    public enum TransactionOption { Disabled = 0, NotSupported = 1, Supported = 2, Required = 3, RequiresNew = 4 }

    [AttributeUsage(AttributeTargets.Class, Inherited = true)]
    public sealed class TransactionAttribute : Attribute
    {
        public TransactionAttribute() : this(TransactionOption.Required) { }
        public TransactionAttribute(TransactionOption val) { Value = val; }
        public TransactionOption Value { get; }
    }

    [AttributeUsage(AttributeTargets.Class, Inherited = true)]
    public sealed class JustInTimeActivationAttribute : Attribute
    {
        public JustInTimeActivationAttribute() : this(true) { }
        public JustInTimeActivationAttribute(bool val) { Value = val; }
        public bool Value { get; }
    }

    [AttributeUsage(AttributeTargets.Class, Inherited = true)]
    public sealed class EventTrackingEnabledAttribute : Attribute
    {
        public EventTrackingEnabledAttribute() : this(true) { }
        public EventTrackingEnabledAttribute(bool val) { Value = val; }
        public bool Value { get; }
    }

    /// <summary>Base of every serviced component: Activate runs when the object is made, Deactivate when it is disposed.</summary>
    public abstract class ServicedComponent : ContextBoundObject, IDisposable
    {
        private bool _disposed;

        protected ServicedComponent()
        {
            Activate();
        }

        protected internal virtual void Activate() { }
        protected internal virtual void Deactivate() { }
        protected internal virtual bool CanBePooled() { return false; }

        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        protected virtual void Dispose(bool disposing)
        {
            if (_disposed) return;
            _disposed = true;
            Deactivate();
        }

        public static void DisposeObject(ServicedComponent sc)
        {
            if (sc != null) sc.Dispose();
        }
    }

    /// <summary>The transaction vote of the current call. With no distributed transaction here, there is nothing to vote on.</summary>
    public sealed class ContextUtil
    {
        private ContextUtil() { }

        public static void SetComplete() { }
        public static void SetAbort() { }
    }
}
