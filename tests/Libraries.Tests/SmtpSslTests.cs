using System;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Text.RegularExpressions;
using System.Threading;
using SmtpSsl;
using Xunit;

namespace Libraries.Tests
{
    /// <summary>
    /// A served SMTP server (Debian's python3-aiosmtpd) on a free port of 127.0.0.1; each mail
    /// lands as one file in a maildir. Stopped on Dispose.
    /// </summary>
    internal sealed class LocalSmtpServer : IDisposable
    {
        public readonly int Port;
        public readonly string MailDir;
        private readonly Process server;

        public LocalSmtpServer(string dir)
        {
            Port = FreePort();
            MailDir = Path.Combine(dir, "maildir");
            // Debian's interpreter, where python3-aiosmtpd is installed.
            string python = File.Exists("/usr/bin/python3") ? "/usr/bin/python3" : "python3";
            server = Process.Start(new ProcessStartInfo(python,
                "-m aiosmtpd -n -l 127.0.0.1:" + Port + " -c aiosmtpd.handlers.Mailbox \"" + MailDir + "\"")
                { UseShellExecute = false });
            for (int i = 0; i < 100; i++)
            {
                try { using (new TcpClient("127.0.0.1", Port)) return; }
                catch (SocketException) { Thread.Sleep(100); }
            }
            Dispose();
            throw new InvalidOperationException("SMTP server did not start");
        }

        public static int FreePort()
        {
            var l = new TcpListener(IPAddress.Loopback, 0);
            l.Start();
            int port = ((IPEndPoint)l.LocalEndpoint).Port;
            l.Stop();
            return port;
        }

        /// <summary>The raw mails received so far.</summary>
        public string[] Mails()
        {
            string cur = Path.Combine(MailDir, "new");
            return Directory.Exists(cur) ? Directory.GetFiles(cur).Select(File.ReadAllText).ToArray() : new string[0];
        }

        public void Dispose()
        {
            try { if (!server.HasExited) server.Kill(); } catch (InvalidOperationException) { }
            server.WaitForExit(5000);
            server.Dispose();
        }
    }

    public class SmtpSslTests : IDisposable
    {
        private readonly string dir = Path.Combine(Path.GetTempPath(), "smtpssl-" + Guid.NewGuid().ToString("N"));
        private readonly string oldCwd = Environment.CurrentDirectory;

        public SmtpSslTests()
        {
            Directory.CreateDirectory(dir);
            // MailSslLog.log is written relative to the current directory.
            Environment.CurrentDirectory = dir;
        }

        public void Dispose()
        {
            Environment.CurrentDirectory = oldCwd;
            Directory.Delete(dir, true);
        }

        private static bool Send(int port, string subject, bool ssl, string a1 = "", string a2 = "", string a3 = "", string a4 = "")
        {
            return new CSmptSsl().OnSendSSLMail("2;a@example.com;b@example.com;", "cam@example.com", "Camera",
                subject, "Motion on camera 1", a1, a2, a3, a4, "127.0.0.1", port.ToString(), "user", "pw", ssl);
        }

        /// <summary>
        /// The decoded parts of a multipart mail (Mono sends each base64), an attachment as
        /// "filename=content".
        /// </summary>
        private static string[] Parts(string mail)
        {
            string boundary = Regex.Match(mail, "boundary=(\\S+)").Groups[1].Value;
            return mail.Split(new[] { "--" + boundary }, StringSplitOptions.None).Skip(1)
                .Where(p => !p.StartsWith("--"))
                .Select(p =>
                {
                    string[] hb = Regex.Split(p.Trim(), "\\r?\\n\\r?\\n");
                    string text = Encoding.UTF8.GetString(Convert.FromBase64String(hb[1].Trim())).TrimStart('\uFEFF');
                    Match name = Regex.Match(hb[0], "filename=(\\S+)");
                    return name.Success ? name.Groups[1].Value + "=" + text : text;
                }).ToArray();
        }

        [Fact]
        public void MailReachesEveryRecipientWithExistingAttachments()
        {
            File.WriteAllText(Path.Combine(dir, "one.txt"), "first file");
            File.WriteAllText(Path.Combine(dir, "two.txt"), "second file");
            using (var smtp = new LocalSmtpServer(dir))
            {
                Assert.True(Send(smtp.Port, "Alarm", false,
                    Path.Combine(dir, "one.txt"), Path.Combine(dir, "missing.txt"), Path.Combine(dir, "two.txt")));
                string mail = Assert.Single(smtp.Mails());
                Assert.Contains("X-RcptTo: a@example.com, b@example.com", mail);
                Assert.Contains("X-MailFrom: cam@example.com", mail);
                Assert.Contains("Subject: Alarm", mail);
                Assert.Equal(new[] { "Motion on camera 1", "one.txt=first file", "two.txt=second file" }, Parts(mail));
                Assert.DoesNotContain("missing.txt", mail);
            }
        }

        [Fact]
        public void SslAgainstServerWithoutTlsReturnsFalseAndLogsSubject()
        {
            File.WriteAllText("MailSslLog.log", "earlier line" + Environment.NewLine);
            using (var smtp = new LocalSmtpServer(dir))
            {
                Assert.False(Send(smtp.Port, "Alarm over SSL", true));
                Assert.Empty(smtp.Mails());
            }
            string[] log = File.ReadAllLines("MailSslLog.log");
            Assert.Equal(2, log.Length);
            Assert.Equal("earlier line", log[0]);
            Assert.StartsWith("SMTP(SSL) Fail..  [Mail subject: Alarm over SSL]", log[1]);
            Assert.Contains("secure connections", log[1]);
        }

        [Fact]
        public void NoServerListeningReturnsFalseLogsAndReleasesTheAttachments()
        {
            string attachment = Path.Combine(dir, "one.txt");
            File.WriteAllText(attachment, "first file");
            Assert.False(Send(LocalSmtpServer.FreePort(), "Nobody there", false, attachment));
            Assert.Contains("[Mail subject: Nobody there]", File.ReadAllText("MailSslLog.log"));
            // Mono refuses to write a file that is still open for reading (a sharing violation).
            File.WriteAllText(attachment, "overwritten");
        }
    }
}
