using System;
using SmtpSsl;

namespace SendMail
{
    /// <summary>
    /// One OnSendSSLMail call to a local SMTP server: SendMail [host] [port], 127.0.0.1:8025 by default.
    /// </summary>
    internal static class Program
    {
        private static int Main(string[] args)
        {
            string host = args.Length > 0 ? args[0] : "127.0.0.1";
            string port = args.Length > 1 ? args[1] : "8025";
            bool sent = new CSmptSsl().OnSendSSLMail("2;a@example.com;b@example.com;", "cam@example.com", "SecurView Pro",
                "Camera alarm", "Motion detected on camera 1.", "", "", "", "", host, port, "", "", false);
            Console.WriteLine("OnSendSSLMail to {0}:{1} returned {2}", host, port, sent);
            return sent ? 0 : 1;
        }
    }
}
