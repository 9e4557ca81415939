using System.Threading;

namespace Toub.Threading
{
    /// <summary>
    /// Queues work for the phone-book synchronizer's worker threads: the framework's thread pool.
    /// </summary>
    public static class ManagedThreadPool
    {
        public static void QueueUserWorkItem(WaitCallback callback)
        {
            ThreadPool.QueueUserWorkItem(callback);
        }
    }
}
