/*
 * Four independent facts exercise utility classes against real side effects: the shared log file,
 * startup options read back through a fresh Application, the settings store, and an HTTP download
 * from a local HttpListener. Each test makes its own data, such as GUID-tagged messages, a GUID
 * section name and a temp file, so what other tests write to the same log or store cannot satisfy
 * or break its assertions. The download test writes a config file into the working directory first
 * and deletes it, with the downloaded file, in its finally block.
 */
using System;
using System.Collections.Concurrent;
using System.IO;
using System.Net;
using System.Threading;
using aocutils;
using Microsoft.Practices.EnterpriseLibrary.Logging;
using TorviRen;
using Xunit;

namespace BackEnd.Tests
{
    public class UtilityTests
    {
        [Fact]
        public void LogWritesAtVerboseAndDropsWhenSilent()
        {
            Log log = new Log();
            // The GUID suffixes make each message unique, so Contains and DoesNotContain on the
            // shared log file cannot match lines left by earlier runs or other tests.
            string kept = "kept " + Guid.NewGuid();
            string dropped = "dropped " + Guid.NewGuid();
            string other = "other " + Guid.NewGuid();
            string again = "again " + Guid.NewGuid();

            // As the start's log command sets them: one component silent, another still writes.
            log.SetVerbosity(TorviRen.Assembly.aocUtils, Verbosity.Verbose);
            // Written while aocUtils is Verbose, so it must reach the file; the later assertion
            // shows AddParameter renders it as "[n] label : value" at Info, with the request
            // context.
            log.AddParameter(TorviRen.Assembly.aocUtils, Severity.Info, Category.settings, Context.Request, "n", "label", kept);
            log.SetVerbosity(TorviRen.Assembly.aocUtils, Verbosity.Silent);
            Assert.Equal(Verbosity.Silent, log.GetVerbosity(TorviRen.Assembly.aocUtils));
            // aocUtils is Silent now, so this Error must be dropped even though Error is the
            // highest severity used here.
            log.Add(TorviRen.Assembly.aocUtils, Severity.Error, Category.settings, dropped);
            // torviRen's verbosity was never changed, so its message is still written; silencing
            // applies per component.
            log.Add(TorviRen.Assembly.torviRen, Severity.Error, Category.settings, other);
            log.SetVerbosity(TorviRen.Assembly.aocUtils, Verbosity.Verbose);
            // Restoring Verbose lets aocUtils write again, so the silence lasts only while it is
            // set.
            log.Add(TorviRen.Assembly.aocUtils, Severity.Error, Category.settings, again);

            string text;
            // Shared, as the log stand-in opens it: other tests append to it meanwhile.
            using (StreamReader reader = new StreamReader(new FileStream(Logger.LogFile, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)))
            {
                text = reader.ReadToEnd();
            }
            // Fields are separated by " | ", and the context column is padded ("request  |").
            Assert.Contains("aocUtils | Info | settings | request  | [n] label : " + kept, text);
            Assert.DoesNotContain(dropped, text);
            Assert.Contains("torviRen | Error | settings | " + other, text);
            Assert.Contains("aocUtils | Error | settings | " + again, text);
        }

        [Fact]
        public void StartupShortcutIsWrittenAndReadBack()
        {
            TorviRen.Application application = new TorviRen.Application();
            application.SetStartupOptions(true, true);
            // Fresh Application instances are used so the values come back from what
            // SetStartupOptions stored, not from the first object's fields.
            Assert.True(new TorviRen.Application().LaunchAtPCStartup);
            Assert.True(new TorviRen.Application().LaunchMinimized);

            application.SetStartupOptions(true, false);
            // Launching at startup stays on while only the minimized flag is turned off.
            Assert.False(new TorviRen.Application().LaunchMinimized);

            application.SetStartupOptions(false, false);
            Assert.False(new TorviRen.Application().LaunchAtPCStartup);
        }

        [Fact]
        public void RegistrySettingsAreSavedReadAndDeleted()
        {
            CRegSettings settings = new CRegSettings();
            // A section unique to this run keeps leftovers from other runs out of the reads.
            string section = "Tests" + Guid.NewGuid().ToString("N");
            settings.SaveSetting(section, "Name", "value");
            settings.SaveSetting(section, "Number", "42");

            Assert.Equal("value", settings.GetSetting(section, "Name", "none"));
            // The value was saved as the string "42"; iGetSetting returns it as the int 42.
            Assert.Equal(42, settings.iGetSetting(section, "Number", 0));

            settings.DeleteSetting(section, "Name");
            // A deleted key reads back as the supplied default.
            Assert.Equal("none", settings.GetSetting(section, "Name", "none"));

            // no key: the whole section goes
            settings.DeleteSetting(section);
            Assert.Equal("none", settings.GetSetting(section, "Number", "none"));
        }

        [Fact]
        public void DownloadWithoutALengthAndWithAProxySettingMissingCompletesWithinAHundredPercent()
        {
            // the server sends the body in chunks, with no length
            string url = "http://127.0.0.1:" + CentralServicesTests.FreePort() + "/";
            // The config supplies usecustomizedproxy=false as an assemblySettings entry in the
            // working directory for almeVel's httpTransfer to read.
            string config = Path.Combine(Directory.GetCurrentDirectory(), "almeVel.dll.config");
            string file = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"));
            File.WriteAllText(config, "<configuration><assemblySettings><add key=\"usecustomizedproxy\" value=\"false\" /></assemblySettings></configuration>");
            using (HttpListener server = new HttpListener())
            {
                server.Prefixes.Add(url);
                server.Start();
                // Only one request is served, since BeginGetContext is called once.
                server.BeginGetContext(request =>
                {
                    HttpListenerResponse response = server.EndGetContext(request).Response;
                    response.SendChunked = true;
                    // 30000 zero bytes sent chunked, so the response carries no Content-Length.
                    response.OutputStream.Write(new byte[30000], 0, 30000);
                    response.Close();
                }, null);
                almeVel.httpTransfer transfer = new almeVel.httpTransfer();
                ConcurrentQueue<int> percents = new ConcurrentQueue<int>();
                // Starts as dlError, so a completion event that never fires leaves a failing
                // value.
                almeVel.httpTransfer.dlResult result = almeVel.httpTransfer.dlResult.dlError;
                ManualResetEventSlim done = new ManualResetEventSlim();
                transfer.EvtDownloadInProgress += percent => percents.Enqueue(percent);
                // result is assigned before done is set, so it is visible once the wait returns.
                transfer.EvtDownloadCompleted += completed => { result = completed; done.Set(); };
                try
                {
                    transfer.StartDownload(url + "setup.msi", file);
                    Assert.True(done.Wait(30000));
                    Assert.Equal(almeVel.httpTransfer.dlResult.dlOK, result);
                    Assert.Equal(30000, new FileInfo(file).Length);
                    // Without a length the reported progress must still stay within 0 to 100.
                    Assert.All(percents, percent => Assert.InRange(percent, 0, 100));
                }
                finally
                {
                    File.Delete(config);
                    File.Delete(file);
                }
            }
        }
    }
}
