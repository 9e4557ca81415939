// Stand-in for the headset SDK's utility library (Norsafen.Utility), which no registry serves. It
// holds only what 015_NorsafenDeviceVirtual uses: the log writer (to System.Diagnostics.Trace), the
// named-pipe end point that joins a virtual device to the service that drives it, the pipe messages
// (XML through XmlSerializer) and the activator that creates a class of a named assembly.
// Framing on the pipe: each message is its UTF-8 text after its length as a 4-byte integer.
using System;
using System.Diagnostics;
using System.IO;
using System.IO.Pipes;
using System.Reflection;
using System.Text;
using System.Threading;
using System.Xml.Serialization;

namespace Norsafen.Utility
{
    public enum LogLevel { ERROR, INFORM }

    public static class LogWriter
    {
        public static void Write(LogLevel level, string message) { Trace.WriteLine(message, level.ToString()); }
        public static void Debug(string message) { Trace.WriteLine(message, "DEBUG"); }
        public static void Warn(string message) { Trace.WriteLine(message, "WARN"); }
        public static void Error(string message) { Write(LogLevel.ERROR, message); }
    }

    public class UtilityException : Exception
    {
        public UtilityException(string message, Exception inner) : base(message, inner) { }
    }

    /// <summary>Creates the named type of the named assembly as a T, or null when the assembly has no such type.</summary>
    public class Activator<T> where T : class
    {
        public T CreateInstance(string assemblyName, string typeName, object[] args)
        {
            try
            {
                Type type = Assembly.Load(assemblyName).GetType(typeName);
                return type == null ? null : System.Activator.CreateInstance(type, args) as T;
            }
            catch (Exception ex)
            {
                throw new UtilityException("Cannot create " + typeName + " of " + assemblyName + ": " + ex.Message, ex);
            }
        }
    }

    /// <summary>A message on the pipe. Each new message takes the next id, so a reply can be matched to its query.</summary>
    public class BasePipeMessage
    {
        public enum PipeMessageType { Connect, Disconnect, Event, Query, QueryResponse, Command, GET_Value, SET_Value }

        private static int lastId;
        public PipeMessageType messageType;
        public int messageId = Interlocked.Increment(ref lastId);

        public static string toXml(object message, Type type)
        {
            StringWriter writer = new StringWriter();
            new XmlSerializer(type).Serialize(writer, message);
            return writer.ToString();
        }

        /// <summary>Throws InvalidOperationException when the text is not a message of that type.</summary>
        public static object createFromXml(string xml, Type type)
        {
            return new XmlSerializer(type).Deserialize(new StringReader(xml));
        }
    }

    /// <summary>A device event, a command or a query, and a query's reply: the setting named by selector, and its value.</summary>
    public class DevicePipeMessage : BasePipeMessage
    {
        public string selector;
        public string value;
    }

    public class DeviceDescription
    {
        public string serialNumber;
        public string internalName;
        public string productName;
        public string manufacturerName;
        public string devicePath;
        public int productId;
        public int versionNumber;
        public int vendorId;
    }

    /// <summary>Announces a device: its description, and the classes that raise its events and send its commands.</summary>
    public class DeviceConnectionPipeMessage : BasePipeMessage
    {
        public DeviceDescription description = new DeviceDescription();
        public string deviceEventInterfaceToken;
        public string hostCommandInterfaceToken;
    }

    public delegate void NamedPipeMessageHandler(string message);

    /// <summary>
    /// One end of a named pipe. Start connects (client) or waits for the client (server) in the
    /// background, then raises NamedPipeMessageReceivedHandler for each message read, on that thread.
    /// </summary>
    public class NamedPipeStreamEndPoint : IDisposable
    {
        public enum PipeEnd { Client, Server }

        public event NamedPipeMessageHandler NamedPipeMessageReceivedHandler;
        private readonly string _name;
        private readonly PipeEnd _end;
        private readonly object _writeLock = new object();
        private PipeStream _stream;
        private volatile bool _disposed;

        public NamedPipeStreamEndPoint(string name, PipeEnd end)
        {
            _name = name;
            _end = end;
        }

        public void Start()
        {
            Thread reader = new Thread(Run);
            reader.IsBackground = true;
            reader.Start();
        }

        public bool IsConnected()
        {
            PipeStream stream = _stream;
            return stream != null && stream.IsConnected;
        }

        /// <summary>False when the pipe is not connected or the write fails.</summary>
        public bool SendMessage(string message)
        {
            byte[] data = Encoding.UTF8.GetBytes(message);
            lock (_writeLock)
            {
                if (!IsConnected())
                    return false;
                try
                {
                    _stream.Write(BitConverter.GetBytes(data.Length), 0, 4);
                    _stream.Write(data, 0, data.Length);
                    _stream.Flush();
                    return true;
                }
                catch (Exception ex)
                {
                    LogWriter.Error("Pipe write failed: " + ex.Message);
                    return false;
                }
            }
        }

        public void Dispose()
        {
            _disposed = true;
            if (_stream != null)
                _stream.Dispose();
        }

        private void Run()
        {
            try
            {
                if (_end == PipeEnd.Server)
                {
                    NamedPipeServerStream server = new NamedPipeServerStream(_name, PipeDirection.InOut, 1);
                    _stream = server;
                    server.WaitForConnection();
                }
                else
                {
                    NamedPipeClientStream client = new NamedPipeClientStream(".", _name, PipeDirection.InOut);
                    _stream = client;
                    while (!_disposed && !client.IsConnected)
                    {
                        try { client.Connect(100); }
                        catch (TimeoutException) { }
                    }
                }
                byte[] length = new byte[4];
                while (!_disposed && Read(length))
                {
                    byte[] data = new byte[BitConverter.ToInt32(length, 0)];
                    if (!Read(data))
                        break;
                    NamedPipeMessageHandler handler = NamedPipeMessageReceivedHandler;
                    if (handler != null)
                        handler(Encoding.UTF8.GetString(data));
                }
            }
            catch (Exception ex) when (ex is IOException || ex is ObjectDisposedException || ex is InvalidOperationException)
            {
                if (!_disposed)
                    LogWriter.Error("Pipe " + _name + " closed: " + ex.Message);
            }
        }

        private bool Read(byte[] buffer)
        {
            int done = 0;
            while (done < buffer.Length)
            {
                int n = _stream.Read(buffer, done, buffer.Length - done);
                if (n == 0)
                    return false;
                done += n;
            }
            return true;
        }
    }
}
