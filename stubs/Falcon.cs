// Stand-in for the Falcon panel communications control (FALCONLib, an ActiveX serial link to the
// access-control panel). There is no panel here: Open() reads the file named by Port (a plain file
// or a FIFO in the working folder, such as "Com2") line by line as lines arrive after it opens, as
// a serial link does (a plain file from where it ends at Open), and raises one event per line on
// the thread that called Open, in this format:
//   TEXT <event text>                          UpdateText        TEXT 12,DOOR OPEN
//   GRAPHICS <section> <unit> <letter> <flags> UpdateGraphics    GRAPHICS A 0012 @ 17
//   XT <flags> <unit id>                       UpdateGraphicsXT  XT 17 A12
//   TIME <time>                                UpdateTime        TIME 10:15:00
// Other lines are skipped.
using System;
using System.Collections.Concurrent;
using System.IO;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
using System.Threading;

namespace Stubs
{
    [Guid("D1106427-A999-11D2-862A-00AA00A19667")]
    public class Falcon : FALCONLib.Falcon, IConnectionPointContainer, IDisposable
    {
        private readonly ConnectionPoint events;
        private readonly ConcurrentQueue<string> lines = new ConcurrentQueue<string>();
        private System.Windows.Forms.Timer timer;
        private volatile bool closed;

        public Falcon() { events = new ConnectionPoint(this, typeof(FALCONLib._DFalconEvents)); }

        public string Port { get; set; }

        public short Baud { get; set; }

        /// <summary>Starts reading the port file; answers -1 when it exists, else 0 (it is still watched for).</summary>
        public short Open()
        {
            string port = Port;
            long start = File.Exists(port) ? new FileInfo(port).Length : 0;
            new Thread(() => Read(port, start)) { IsBackground = true }.Start();
            timer = new System.Windows.Forms.Timer { Interval = 50 };
            timer.Tick += (s, e) => { while (lines.TryDequeue(out string line)) Raise(line); };
            timer.Start();
            return (short)(File.Exists(port) ? -1 : 0);
        }

        private void Read(string port, long start)
        {
            while (!closed && !File.Exists(port))
                Thread.Sleep(200);
            if (closed)
                return;
            using (FileStream stream = new FileStream(port, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
            using (StreamReader reader = new StreamReader(stream))
            {
                if (stream.CanSeek)
                    stream.Seek(start, SeekOrigin.Begin);
                string pending = "";
                char[] buffer = new char[4096];
                while (!closed)
                {
                    int n = reader.Read(buffer, 0, buffer.Length);
                    if (n == 0) { Thread.Sleep(50); continue; }
                    pending += new string(buffer, 0, n);
                    int end;
                    while ((end = pending.IndexOf('\n')) >= 0)
                    {
                        lines.Enqueue(pending.Substring(0, end).TrimEnd('\r'));
                        pending = pending.Substring(end + 1);
                    }
                }
            }
        }

        private void Raise(string line)
        {
            string[] word = line.Split(new[] { ' ' }, 5, StringSplitOptions.RemoveEmptyEntries);
            if (word.Length < 2)
                return;
            string rest = line.Substring(line.IndexOf(word[0], StringComparison.Ordinal) + word[0].Length + 1);
            foreach (FALCONLib._DFalconEvents sink in events.Sinks<FALCONLib._DFalconEvents>())
            {
                switch (word[0].ToUpperInvariant())
                {
                    case "TEXT": sink.UpdateText(rest); break;
                    case "TIME": sink.UpdateTime(rest.Trim()); break;
                    case "GRAPHICS":
                        if (word.Length == 5 && short.TryParse(word[4], out short flags))
                            sink.UpdateGraphics(word[1], word[2], word[3], flags);
                        break;
                    case "XT":
                        if (word.Length == 3 && short.TryParse(word[1], out short xtFlags))
                            sink.UpdateGraphicsXT(xtFlags, word[2]);
                        break;
                }
            }
        }

        public void AboutBox() { throw new NotSupportedException(); }

        public void FindConnectionPoint(ref Guid riid, out IConnectionPoint ppCP) { events.Find(ref riid, out ppCP); }

        public void EnumConnectionPoints(out IEnumConnectionPoints ppEnum) { throw new NotSupportedException(); }

        public void Dispose()
        {
            closed = true;
            timer?.Dispose();
        }
    }
}
