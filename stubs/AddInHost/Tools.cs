// Stand-in for the add-in runtime that loads part 013 into the mail client (namespaces
// Microsoft.Office.Tools, Microsoft.Office.Tools.Outlook and
// Microsoft.VisualStudio.Tools.Applications.Runtime), which can't be had. It holds only the members
// OutlookAddIn.Designer.vb calls, and AddInRuntime, the host's side: it hands the application to
// the add-in, starts it (Initialize, data bindings, then the Startup event) and shuts it down
// (the Shutdown event). Add-ins keep no cached data here, so DataHost is Nothing.
using System;

namespace Microsoft.VisualStudio.Tools.Applications.Runtime
{
    [AttributeUsage(AttributeTargets.Class)]
    public sealed class StartupObjectAttribute : Attribute
    {
        public StartupObjectAttribute(int index) { }
    }
}

namespace Microsoft.Office.Tools
{
    public interface Factory
    {
        CustomTaskPaneCollection CreateCustomTaskPaneCollection(object host, object hostItem, string primaryCookie, string identifier, object containerComponent);
    }

    /// <summary>The cached data of a document; the generated code calls it only when there is one.</summary>
    public interface IDataHost
    {
        bool IsCacheInitialized { get; }
        void FillCachedData(object hostItem);
        void StartCaching(object hostItem, string memberName);
        void StopCaching(object hostItem, string memberName);
        bool IsCached(object hostItem, string memberName);
        bool NeedsFill(object hostItem, string memberName);
    }

    /// <summary>The add-in's task panes; an add-in that adds none has nothing to set up or free.</summary>
    public sealed class CustomTaskPaneCollection : IDisposable
    {
        public void BeginInit() { }
        public void EndInit() { }
        public void Dispose() { }
    }

    public abstract class AddInBase
    {
        private readonly IServiceProvider serviceProvider;

        protected AddInBase(IServiceProvider serviceProvider)
        {
            this.serviceProvider = serviceProvider;
        }

        public event EventHandler Startup;
        public event EventHandler Shutdown;

        protected IDataHost DataHost { get { return null; } }

        public void BeginInit() { }
        public void EndInit() { }

        /// <summary>The host's object of that type, as the runtime hands it in.</summary>
        protected T GetHostItem<T>(Type type, string primaryCookie)
        {
            return (T)serviceProvider.GetService(type);
        }

        protected virtual void Initialize() { }
        protected virtual void InitializeDataBindings() { }
        protected virtual void FinishInitialization() { }

        protected void OnStartup()
        {
            if (Startup != null) Startup(this, EventArgs.Empty);
        }

        protected virtual void OnShutdown()
        {
            if (Shutdown != null) Shutdown(this, EventArgs.Empty);
        }

        internal void Start()
        {
            Initialize();
            InitializeDataBindings();
            FinishInitialization();
        }

        internal void Stop()
        {
            OnShutdown();
        }
    }
}

namespace Microsoft.Office.Tools.Outlook
{
    using Application = Microsoft.Office.Interop.Outlook.Application;

    public interface Factory : Microsoft.Office.Tools.Factory { }

    public abstract class OutlookAddInBase : AddInBase
    {
        protected OutlookAddInBase(Factory factory, IServiceProvider serviceProvider, string primaryCookie, string identifier)
            : base(serviceProvider) { }
    }

    /// <summary>The host's side: loads an add-in into an application, starts it and shuts it down.</summary>
    public sealed class AddInRuntime : Factory, IServiceProvider
    {
        private readonly Application application;

        public AddInRuntime(Application application)
        {
            this.application = application;
        }

        public object GetService(Type serviceType)
        {
            return serviceType == typeof(Application) ? application : null;
        }

        public CustomTaskPaneCollection CreateCustomTaskPaneCollection(object host, object hostItem, string primaryCookie, string identifier, object containerComponent)
        {
            return new CustomTaskPaneCollection();
        }

        public void Start(AddInBase addIn) { addIn.Start(); }

        public void Shutdown(AddInBase addIn) { addIn.Stop(); }
    }
}
