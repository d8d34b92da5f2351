/*
 * Accepts one SMTP client at a time on a background thread, answers every command with a success
 * code, and stores the text between DATA and the lone dot line as one entry of Mails. Dispose
 * stops the listener, which makes the blocked accept throw and ends the thread through the catch
 * blocks below.
 */
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;

namespace ConsoleApplication1.Tests
{
    // A listener on 127.0.0.1:25 that takes every mail handed to it and keeps its text.
    internal sealed class SmtpSink : System.IDisposable
    {
        public readonly List<string> Mails = new List<string>();
        private readonly TcpListener listener = new TcpListener(IPAddress.Loopback, 25);

        public SmtpSink()
        {
            listener.Start();
            // The thread is a background thread, so one still waiting in accept never keeps the
            // test process alive.
            new Thread(Serve) { IsBackground = true }.Start();
        }

        private void Serve()
        {
            try
            {
                while (true)
                {
                    using (TcpClient client = listener.AcceptTcpClient())
                    {
                        var reader = new StreamReader(client.GetStream(), Encoding.ASCII);
                        // AutoFlush sends each reply at once, since the client waits for it before
                        // its next command; SMTP lines end in CRLF.
                        var writer = new StreamWriter(client.GetStream(), Encoding.ASCII) { AutoFlush = true, NewLine = "\r\n" };
                        writer.WriteLine("220 localhost");
                        string line;
                        while ((line = reader.ReadLine()) != null)
                        {
                            string verb = line.Split(' ')[0].ToUpperInvariant();
                            if (verb == "DATA")
                            {
                                writer.WriteLine("354 go on");
                                var mail = new StringBuilder();
                                while ((line = reader.ReadLine()) != null && line != ".") mail.AppendLine(line);
                                // The mail is added under a lock because this runs on the listener
                                // thread, not on the test's thread.
                                lock (Mails) Mails.Add(mail.ToString());
                                writer.WriteLine("250 ok");
                            }
                            else if (verb == "QUIT")
                            {
                                writer.WriteLine("221 bye");
                                // Leaving the inner loop disposes the client and closes the
                                // connection; the outer loop then waits for the next client.
                                break;
                            }
                            else writer.WriteLine("250 ok");
                        }
                    }
                }
            }
            catch (SocketException) { }
            catch (System.ObjectDisposedException) { }
        }

        public void Dispose()
        {
            listener.Stop();
        }
    }
}
