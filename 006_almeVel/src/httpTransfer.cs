/*
 * Downloads one HTTP resource to a local file on a worker thread and reports start, progress and
 * completion through events, exposed to COM as well as .NET. StartDownload resets the error state
 * and returns early with dlFileExists when the target already exists. Otherwise it raises the
 * start event, builds a GET request with the proxy from ProxySettings and the configured timeout,
 * and starts DownloadThreadProc. That thread writes the body to a randomly named temp file, raises
 * progress in StepPercentage units, then renames the file to LocalFile and raises completion. Any
 * exception is recorded in WebErrorStatus and WebErrorDescription and reported as dlError.
 * CancelDownload aborts the thread unless the state already says dlDone.
 */
using System;
using System.IO;
using System.Net;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Threading;
using TorviRen;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace almeVel
{
    /// <summary>
    /// The ComClass ids below must match these Guid attributes; together they register the class,
    /// its default interface _httpTransfer and the event interface __httpTransfer for COM clients.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    [ComSourceInterfaces(typeof(httpTransfer.__httpTransfer))]
    [Guid("4CE68F31-CF45-4b78-A46E-D80BD2EC53BE")]
    [ComVisible(true)]
    [ComClass(httpTransfer.ClassId, httpTransfer.InterfaceId, httpTransfer.EventsId)]
    public class httpTransfer : httpTransfer._httpTransfer
    {
        /// <summary>
        /// Defaults are a 180000 ms (three-minute) timeout and progress every 10 percent; proxy
        /// settings are created by the first StartDownload.
        /// </summary>
        public httpTransfer()
        {
            this.myReqTimeOut = 180000;
            this.mobj_request = null;
            this.mstrLocalFile = null;
            this.mStepPercentage = 10;
            this.mDownloadState = dlState.dlUnstarted;
            this.mWebExceptionStatus = WebExceptionStatus.Success;
            this.m_ProxySettings = null;
        }

        /// <summary>
        /// Success until a download fails. StartDownload resets it, and the worker sets the
        /// WebException's status, or UnknownError for any other exception.
        /// </summary>
        public WebExceptionStatus WebErrorStatus
        {
            get
            {
                return this.mWebExceptionStatus;
            }
        }

        public string WebErrorDescription
        {
            get
            {
                return this.mWebExceptionDescription;
            }
        }

        /// <summary>
        /// StartDownload overwrites this with its sLocalFile argument, so a value set beforehand is
        /// not used for the next download.
        /// </summary>
        public string LocalFile
        {
            get
            {
                return this.mstrLocalFile;
            }
            set
            {
                this.mstrLocalFile = value;
            }
        }

        /// <summary>
        /// Each progress event reports a multiple of this value, and it also sizes the byte step in
        /// DownloadThreadProc. A value of 0 gives a zero-byte step, so every read reports 0.
        /// </summary>
        public int StepPercentage
        {
            get
            {
                return this.mStepPercentage;
            }
            set
            {
                this.mStepPercentage = value;
            }
        }

        /// <summary>
        /// In milliseconds, applied to both Timeout and ReadWriteTimeout of the next request; a
        /// change does not reach a download already started.
        /// </summary>
        public int ReqTimeOut
        {
            get
            {
                return this.myReqTimeOut;
            }
            set
            {
                this.myReqTimeOut = value;
            }
        }

        /// <summary>
        /// Handlers run synchronously on the thread that calls StartDownload, before the request is
        /// built.
        /// </summary>
        public event httpTransfer.EvtDownloadStartEventHandler EvtDownloadStart
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.EvtDownloadStartEvent += value;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.EvtDownloadStartEvent -= value;
            }
        }

        /// <summary>
        /// Raised from DownloadThreadProc, so handlers run on the download thread, not the
        /// caller's.
        /// </summary>
        public event httpTransfer.EvtDownloadInProgressEventHandler EvtDownloadInProgress
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.EvtDownloadInProgressEvent += value;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.EvtDownloadInProgressEvent -= value;
            }
        }

        /// <summary>
        /// Raised on the download thread for transfer outcomes, but on the calling thread for
        /// dlFileExists and for errors while building the request.
        /// </summary>
        public event httpTransfer.EvtDownloadCompletedEventHandler EvtDownloadCompleted
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                this.EvtDownloadCompletedEvent += value;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                this.EvtDownloadCompletedEvent -= value;
            }
        }

        /// <summary>
        /// Runs on the worker thread. Whatever the outcome, the finally block drops the request,
        /// closes both streams and deletes any leftover temp file.
        /// </summary>
        private void DownloadThreadProc()
        {
            checked
            {
                int totalBytes = 0;
                long stepBytes = 0L;
                FileStream fileStream = null;
                HttpWebResponse httpWebResponse = null;
                Stream stream = null;
                fileStream = null;
                totalBytes = 0;
                stepBytes = 0L;
                string tempFile = string.Empty;
                byte[] buffer;
                try
                {
                    // GetResponse blocks for up to Timeout. An HTTP error status or a timeout
                    // arrives as a WebException and is reported through the first catch.
                    HttpWebResponse response = (HttpWebResponse)this.mobj_request.GetResponse();
                    httpWebResponse = response;
                    double contentLength = (double)httpWebResponse.ContentLength;
                    double stepPercentage = (double)this.mStepPercentage;
                    Double number = 100.0;
                    // Bytes per progress step. Example: ContentLength 50000 with StepPercentage 10
                    // gives 50000 / 100 × 10 = 5000 bytes. When the server sends no length,
                    // ContentLength is -1 and no step can be worked out, so only the final
                    // progress event is raised.
                    double rawStep = contentLength / number * stepPercentage;
                    double roundedStep = Math.Round(rawStep);
                    // A ContentLength of 0 gives a step of 0, so even the final empty read counts
                    // as one step.
                    stepBytes = contentLength < 0 ? long.MaxValue : (long)Math.Round(roundedStep);
                    stream = httpWebResponse.GetResponseStream();
                    Random random = new Random();
                    string localFile = this.mstrLocalFile;
                    int suffix = random.Next(100000);
                    // Example: LocalFile data.bin with suffix 4271 gives data.bin4271.tmp beside
                    // the target, so the later move stays in one directory.
                    tempFile = localFile + suffix.ToString() + ".tmp";
                    // CreateNew throws if that temp name already exists, which is reported as
                    // dlError. FileShare.None keeps others from opening the file while it is
                    // written.
                    fileStream = new FileStream(tempFile, FileMode.CreateNew, FileAccess.Write, FileShare.None);
                    // Reads are of up to 1025 bytes; a read may return fewer, and only the count
                    // actually read is written.
                    buffer = new byte[1025];
                    long bytesRead = 0L;
                    long bytesSinceStep = 0L;
                    // Starts at 0 and is incremented before each report, so the first progress
                    // event carries StepPercentage, e.g. 10 with the default 10.
                    int stepCount = 0;
                    this.mDownloadState = dlState.dlRunning;
                    do
                    {
                        // The loop ends after the read that returns 0. That final zero-byte write
                        // changes nothing, and the threshold check still runs once for it.
                        bytesRead = (long)stream.Read(buffer, 0, buffer.Length);
                        fileStream.Write(buffer, 0, (int)bytesRead);
                        totalBytes = (int)((long)totalBytes + bytesRead);
                        bytesSinceStep += bytesRead;
                        Thread.Sleep(0);
                        // Example with a 5000-byte step, when every read fills the buffer: the
                        // fifth read brings the count to 5125, which meets the threshold, so the
                        // event reports 10 and the counter restarts at 0.
                        if (bytesSinceStep >= stepBytes)
                        {
                            stepCount++;
                            int percent = this.mStepPercentage * stepCount;
                            Log_const.MyGLog.Add(TorviRen.Assembly.AlmeVel, Severity.svrLow, Category.catApplication, "DownloadThreadProc: raise event progress " + percent.ToString());
                            httpTransfer.EvtDownloadInProgressEventHandler evtDownloadInProgressEventHandler = this.EvtDownloadInProgressEvent;
                            if (evtDownloadInProgressEventHandler != null)
                            {
                                evtDownloadInProgressEventHandler(this.mStepPercentage * stepCount);
                            }
                            bytesSinceStep = 0L;
                        }
                    } while (bytesRead > 0L);
                    // From here on CancelDownload no longer aborts, even though closing, renaming
                    // and the completion event still follow.
                    this.mDownloadState = dlState.dlDone;
                    // Raised once more after the loop with the current count, so a caller gets a
                    // last value even when no step fired; with ContentLength -1 the count stays 0
                    // and the value is 0.
                    int finalPercent = this.mStepPercentage * stepCount;
                    Log_const.MyGLog.Add(TorviRen.Assembly.AlmeVel, Severity.svrLow, Category.catApplication, "DownloadThreadProc: raise event progress " + finalPercent.ToString());
                    httpTransfer.EvtDownloadInProgressEventHandler evtDownloadInProgressEventHandler2 = this.EvtDownloadInProgressEvent;
                    if (evtDownloadInProgressEventHandler2 != null)
                    {
                        evtDownloadInProgressEventHandler2(this.mStepPercentage * stepCount);
                    }
                    // Both streams are closed here so the temp file is complete and unlocked
                    // before the move; closing them again in the finally has no further effect.
                    fileStream.Close();
                    stream.Close();
                    if (File.Exists(tempFile))
                    {
                        // File.Move throws if LocalFile appeared after StartDownload checked for
                        // it. That goes to the general catch as dlError, and the finally deletes
                        // the temp file.
                        File.Move(tempFile, this.mstrLocalFile);
                        Log_const.MyGLog.Add(TorviRen.Assembly.AlmeVel, Severity.svrLow, Category.catApplication, "DownloadThreadProc: raise event completed");
                        httpTransfer.EvtDownloadCompletedEventHandler evtDownloadCompletedEventHandler = this.EvtDownloadCompletedEvent;
                        if (evtDownloadCompletedEventHandler != null)
                        {
                            evtDownloadCompletedEventHandler(httpTransfer.dlResult.dlOK);
                        }
                    }
                    else
                    {
                        Log_const.MyGLog.Add(TorviRen.Assembly.AlmeVel, Severity.svrHigh, Category.catApplication, "DownloadThreadProc: raise event completed, but no temp file received");
                        httpTransfer.EvtDownloadCompletedEventHandler evtDownloadCompletedEventHandler2 = this.EvtDownloadCompletedEvent;
                        if (evtDownloadCompletedEventHandler2 != null)
                        {
                            evtDownloadCompletedEventHandler2(httpTransfer.dlResult.dlError);
                        }
                    }
                }
                catch (WebException ex)
                {
                    ProjectData.SetProjectError(ex);
                    WebException error = ex;
                    Log_const.MyGLog.Add(TorviRen.Assembly.AlmeVel, Severity.svrHigh, Category.catTechnical, "DownloadThreadProc: raise event completed exception " + error.Message);
                    // Keeps the WebException's own status, such as Timeout or ProtocolError, for
                    // WebErrorStatus.
                    this.mWebExceptionStatus = error.Status;
                    this.mWebExceptionDescription = error.Message;
                    httpTransfer.EvtDownloadCompletedEventHandler evtDownloadCompletedEventHandler3 = this.EvtDownloadCompletedEvent;
                    if (evtDownloadCompletedEventHandler3 != null)
                    {
                        evtDownloadCompletedEventHandler3(httpTransfer.dlResult.dlError);
                    }
                    ProjectData.ClearProjectError();
                }
                catch (Exception ex)
                {
                    ProjectData.SetProjectError(ex);
                    Exception error = ex;
                    Log_const.MyGLog.Add(TorviRen.Assembly.AlmeVel, Severity.svrHigh, Category.catTechnical, "DownloadThreadProc: raise event completed exception " + error.Message);
                    // Anything else, including IO errors on the temp file or the move and the
                    // abort raised by CancelDownload, is reported as UnknownError. An abort
                    // exception is raised again automatically when this block ends.
                    this.mWebExceptionStatus = WebExceptionStatus.UnknownError;
                    this.mWebExceptionDescription = error.Message;
                    httpTransfer.EvtDownloadCompletedEventHandler evtDownloadCompletedEventHandler4 = this.EvtDownloadCompletedEvent;
                    if (evtDownloadCompletedEventHandler4 != null)
                    {
                        evtDownloadCompletedEventHandler4(httpTransfer.dlResult.dlError);
                    }
                    ProjectData.ClearProjectError();
                }
                finally
                {
                    Log_const.MyGLog.Add(TorviRen.Assembly.AlmeVel, Severity.svrLow, Category.catApplication, "DownloadThreadProc: finally");
                    if (this.mobj_request != null)
                    {
                        this.mobj_request = null;
                    }
                    if (fileStream != null)
                    {
                        fileStream.Close();
                    }
                    if (stream != null)
                    {
                        stream.Close();
                    }
                    // Removes a partial temp file after an error or abort. After a successful move
                    // the temp name no longer exists, so the downloaded file is left untouched.
                    if (File.Exists(tempFile))
                    {
                        File.Delete(tempFile);
                    }
                }
            }
        }

        /// <summary>
        /// Does nothing before the first StartDownload or once the state is dlDone. Otherwise Abort
        /// makes DownloadThreadProc's general catch report dlError and its finally delete the temp
        /// file, and Join waits up to 2000 ms for that. Where the runtime does not support Abort,
        /// the exception is only logged here.
        /// </summary>
        public void CancelDownload()
        {
            Log_const.MyGLog.Add(TorviRen.Assembly.AlmeVel, Severity.svrLow, Category.catApplication, "Stop requested");
            if (this.mdlThread != null)
            {
                try
                {
                    if (this.mDownloadState != dlState.dlDone)
                    {
                        this.mdlThread.Abort();
                        this.mdlThread.Join(2000);
                    }
                }
                catch (Exception ex)
                {
                    ProjectData.SetProjectError(ex);
                    Exception error = ex;
                    Log_const.MyGLog.Add(TorviRen.Assembly.AlmeVel, Severity.svrHigh, Category.catTechnical, "Stop download error: " + error.Message);
                    ProjectData.ClearProjectError();
                }
            }
        }

        /// <summary>
        /// Resets status, description and state first, so WebErrorStatus reflects only this call.
        /// The dlFileExists path raises no start event and starts no thread.
        /// </summary>
        public void StartDownload(string sSrc, string sLocalFile)
        {
            this.mstrLocalFile = sLocalFile;
            this.mWebExceptionStatus = WebExceptionStatus.Success;
            this.mWebExceptionDescription = "";
            this.mDownloadState = dlState.dlUnstarted;
            if (File.Exists(this.mstrLocalFile))
            {
                Log_const.MyGLog.Add(TorviRen.Assembly.AlmeVel, Severity.svrHigh, Category.catApplication, "StartDownload: raise event completed, file already exists");
                httpTransfer.EvtDownloadCompletedEventHandler evtDownloadCompletedEventHandler = this.EvtDownloadCompletedEvent;
                if (evtDownloadCompletedEventHandler != null)
                {
                    evtDownloadCompletedEventHandler(httpTransfer.dlResult.dlFileExists);
                }
            }
            else
            {
                Log_const.MyGLog.Add(TorviRen.Assembly.AlmeVel, Severity.svrLow, Category.catApplication, "StartDownload: raise event start");
                httpTransfer.EvtDownloadStartEventHandler evtDownloadStartEventHandler = this.EvtDownloadStartEvent;
                if (evtDownloadStartEventHandler != null)
                {
                    evtDownloadStartEventHandler();
                }
                try
                {
                    // Create throws for a malformed URI, and the cast throws for a non-HTTP
                    // scheme. Both reach the catch after the start event has already fired, so
                    // callers may see start and then dlError, both on this thread.
                    this.mobj_request = (HttpWebRequest)WebRequest.Create(sSrc);
                    Log_const.MyGLog.Add(TorviRen.Assembly.AlmeVel, Severity.svrLow, Category.catApplication, "StartDownload: " + sSrc);
                    // ProxySettings is created once per instance and reused, so the config file is
                    // read only on the first download; its current Proxy is attached to each
                    // request.
                    if (this.m_ProxySettings == null)
                    {
                        this.m_ProxySettings = new ProxySettings();
                    }
                    if (this.m_ProxySettings != null)
                    {
                        this.mobj_request.Proxy = this.m_ProxySettings.Proxy;
                        Log_const.MyGLog.Add(TorviRen.Assembly.AlmeVel, Severity.svrLow, Category.catApplication, "StartDownload: setting proxy" + this.m_ProxySettings.Proxy.ToString());
                    }
                    this.mobj_request.UserAgent = HTTP_USER_AGENT_NAME;
                    this.mobj_request.Timeout = this.myReqTimeOut;
                    this.mobj_request.ReadWriteTimeout = this.myReqTimeOut;
                    this.mobj_request.Method = "GET";
                    this.mdlThread = null;
                    // A new Thread is a foreground thread by default, so a running download keeps
                    // the process alive until it ends.
                    this.mdlThread = new Thread(new ThreadStart(this.DownloadThreadProc));
                    this.mdlThread.Start();
                }

                catch (Exception ex)
                {
                    ProjectData.SetProjectError(ex);
                    Exception error = ex;
                    Log_const.MyGLog.Add(TorviRen.Assembly.AlmeVel, Severity.svrHigh, Category.catTechnical, "StartDownload: raise event completed exception " + error.Message);
                    this.mWebExceptionStatus = WebExceptionStatus.UnknownError;
                    this.mWebExceptionDescription = error.Message;
                    httpTransfer.EvtDownloadCompletedEventHandler evtDownloadCompletedEventHandler2 = this.EvtDownloadCompletedEvent;

                    if (evtDownloadCompletedEventHandler2 != null)
                    {
                        evtDownloadCompletedEventHandler2(httpTransfer.dlResult.dlError);
                    }
                    ProjectData.ClearProjectError();

                }
            }
        }

        /// <summary>
        /// Progress marker read by CancelDownload; hidden from COM.
        /// </summary>
        [ComVisible(false)]
        public enum dlState
        {
            dlUnstarted,
            dlRunning,
            dlDone
        }

        /// <summary>
        /// Passed to EvtDownloadCompleted: dlOK after a successful move, dlFileExists when the
        /// target existed before starting, and dlError for every other outcome.
        /// </summary>
        [ComVisible(true)]
        public enum dlResult
        {
            dlOK,
            dlError,
            dlFileExists
        }

        /// <summary>
        /// Event source interface. COM clients sink these DispIds, so the ids and signatures must
        /// stay in step with the three delegates below.
        /// </summary>
        [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
        [ComVisible(true)]
        [Guid("A70E7E89-E401-4139-AB06-EF1472194B30")]
        public interface __httpTransfer
        {
            [DispId(1)]
            void EvtDownloadStart();

            [DispId(2)]
            void EvtDownloadInProgress(int percent);

            [DispId(3)]
            void EvtDownloadCompleted(httpTransfer.dlResult Result);
        }

        /// <summary>
        /// Default COM interface; the DispIds here, not member order, decide how late-bound callers
        /// reach each member.
        /// </summary>
        [ComVisible(true)]
        [Guid("81A3E064-5D90-42cd-996F-EBC4271CC0AD")]
        public interface _httpTransfer
        {
            [DispId(1)]
            WebExceptionStatus WebErrorStatus
            {
                [DispId(1)]
                get;
            }

            [DispId(2)]
            string WebErrorDescription
            {
                [DispId(2)]
                get;
            }

            [DispId(3)]
            string LocalFile
            {
                [DispId(3)]
                get;
                [DispId(3)]
                set;
            }

            [DispId(4)]
            int StepPercentage
            {
                [DispId(4)]
                get;
                [DispId(4)]
                set;
            }

            [DispId(5)]
            int ReqTimeOut
            {
                [DispId(5)]
                get;
                [DispId(5)]
                set;
            }

            [DispId(6)]
            void CancelDownload();

            [DispId(7)]
            void StartDownload(string sSrc, string sLocalFile);
        }

        public delegate void EvtDownloadStartEventHandler();

        public delegate void EvtDownloadInProgressEventHandler(int percent);

        public delegate void EvtDownloadCompletedEventHandler(httpTransfer.dlResult Result);

        /// <summary>
        /// Must equal the Guid on the class. Changing any of these three ids breaks registration
        /// for existing COM clients.
        /// </summary>
        internal const string ClassId = "4CE68F31-CF45-4b78-A46E-D80BD2EC53BE";

        internal const string InterfaceId = "81A3E064-5D90-42cd-996F-EBC4271CC0AD";

        internal const string EventsId = "A70E7E89-E401-4139-AB06-EF1472194B30";

        protected const string HTTP_USER_AGENT_NAME = "FileDownload";

        private int myReqTimeOut;

        private HttpWebRequest mobj_request;

        private string mstrLocalFile;

        private int mStepPercentage;

        /// <summary>
        /// Only the most recent download thread is kept, and CancelDownload acts on it.
        /// </summary>
        private Thread mdlThread;

        /// <summary>
        /// Set to dlUnstarted by StartDownload, dlRunning once writing begins and dlDone after the
        /// last read; it stays dlRunning if the transfer fails partway.
        /// </summary>
        private httpTransfer.dlState mDownloadState;

        private WebExceptionStatus mWebExceptionStatus;

        private string mWebExceptionDescription;

        private ProxySettings m_ProxySettings;

        private httpTransfer.EvtDownloadStartEventHandler EvtDownloadStartEvent;

        private httpTransfer.EvtDownloadInProgressEventHandler EvtDownloadInProgressEvent;

        private httpTransfer.EvtDownloadCompletedEventHandler EvtDownloadCompletedEvent;
    }
}
