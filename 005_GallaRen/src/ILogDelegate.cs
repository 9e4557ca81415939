namespace GallaRen
{
    /// <summary>
    /// Receives RallarexTrace's output in place of the trace file (RallarexTrace.InitialiseLog).
    /// </summary>
    public interface ILogDelegate
    {
        void AddTrace(int level, string message);
        void SetVerbosity(RallarexTrace.Verbosity verbosity);
    }
}

