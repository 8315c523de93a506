/*
 * Sends one plain-text, high-priority mail over SMTP, with optional SSL, through an interface and
 * the class that implements it. The caller packs the recipients into one string: a count digit,
 * then addresses that each end with a semicolon. The caller also passes up to four attachment
 * paths, the server, the port as text and the login. The method parses the recipients, builds the
 * message, attaches each path that exists and sends it. On an SMTP failure it appends a line to a
 * log file and returns false instead of throwing.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.Net;
using System.Net.Mail;
using System.Runtime.InteropServices;


namespace SmtpSsl
{

    /// <summary>
    /// The fixed Guid gives the interface a stable identity for COM clients; changing it breaks any
    /// client built against the old value.
    /// </summary>
    [Guid("DBE0E8C4-1C61-41f3-B6A4-4E2F353D3D05")]
    public interface SmtpSslInterface
    {
        bool OnSendSSLMail(string strRecvAddr,
                           string strSendAddr,
                           string strSendName,
                           string strSubject,
                           string strBody,
                           string strAttachPath1,
                           string strAttachPath2,
                           string strAttachPath3,
                           string strAttachPath4,
                           string strHost,
                           string strPort,
                           string strUser,
                           string strPw,
                           bool bSSL);
    }

    [Guid("C6659361-1625-4746-931C-36014B146679")]
    public class CSmptSsl : SmtpSslInterface
    {
        /// <summary>
        /// Returns true only once Send completes without an exception. Only SmtpException is turned
        /// into false. A malformed recipient string, a non-numeric port, an invalid address or any
        /// other exception type propagates to the caller unlogged, and the message and attachments
        /// are then not disposed here.
        /// </summary>
        public Boolean OnSendSSLMail(string strRecvAddr,
                                     string strSendAddr,
                                     string strSendName,
                                     string strSubject,
                                     string strBody,
                                     string strAttachPath1,
                                     string strAttachPath2,
                                     string strAttachPath3,
                                     string strAttachPath4,
                                     string strHost,
                                     string strPort,
                                     string strUser,
                                     string strPw,
                                     Boolean bSSL)
        {
            // Example "2;a@x;b@y;": the count is 2. The first pass finds the semicolon at 5 and
            // takes "a@x" starting at 2. The second pass finds the one at 9 and takes "b@y"
            // starting at 6.
            List<string> strAddr = new List<string>();

            // parse address
            int iAddrCnt = Convert.ToInt32(strRecvAddr.Substring(0, 1));  // "1;xxx;"
            int idx = -1;
            int lastSemicolon = 1;

            // The count is read from a single character, so at most nine recipients can be given.
            // A missing closing semicolon makes IndexOf return -1, and Substring then throws.
            for (int i = 0; i < iAddrCnt; i++)
            {
                idx = strRecvAddr.IndexOf(";", lastSemicolon + 1);
                strAddr.Add(strRecvAddr.Substring(lastSemicolon + 1, idx - lastSemicolon - 1));
                // The first one is the separator after the count digit, at 1.
                lastSemicolon = idx;
            }

            //建立MailMessage物件  
            MailMessage mms = new MailMessage();

            //指定來源郵件的地址  
            mms.From = new MailAddress(strSendAddr, strSendName, System.Text.Encoding.UTF8);

            //加入收件者郵件地址  
            for (int i = 0; i < strAddr.Count; i++)
            {
                mms.To.Add(strAddr[i]);
            }

            //郵件標題  
            mms.Subject = strSubject;

            //郵件標題編碼UTF8  
            mms.SubjectEncoding = System.Text.Encoding.UTF8;

            //郵件內容  
            mms.Body = strBody;

            //郵件內容編碼  
            mms.BodyEncoding = System.Text.Encoding.UTF8;

            // Each flag records whether its attachment was created, so that after a successful
            // send only the attachments that exist are disposed.
            bool bFile1 = false;
            bool bFile2 = false;
            bool bFile3 = false;
            bool bFile4 = false;
            Attachment att = null;
            Attachment att1 = null;
            Attachment att2 = null;
            Attachment att3 = null;

            // File.Exists returns false for null, empty or missing paths, so an unused slot can be
            // passed as an empty string and is skipped without error.
            if (System.IO.File.Exists(strAttachPath1))
            {
                att = new Attachment(strAttachPath1, System.Net.Mime.MediaTypeNames.Application.Octet);
                mms.Attachments.Add(att);
                bFile1 = true;
            }
            if (System.IO.File.Exists(strAttachPath2))
            {
                att1 = new Attachment(strAttachPath2, System.Net.Mime.MediaTypeNames.Application.Octet);
                mms.Attachments.Add(att1);
                bFile2 = true;
            }
            if (System.IO.File.Exists(strAttachPath3))
            {
                att2 = new Attachment(strAttachPath3, System.Net.Mime.MediaTypeNames.Application.Octet);
                mms.Attachments.Add(att2);
                bFile3 = true;
            }
            if (System.IO.File.Exists(strAttachPath4))
            {
                att3 = new Attachment(strAttachPath4, System.Net.Mime.MediaTypeNames.Application.Octet);
                mms.Attachments.Add(att3);
                bFile4 = true;
            }

            //設定是否為Html格式  
            mms.IsBodyHtml = false;

            //郵件優先權  
            mms.Priority = MailPriority.High;

            // smtp client
            SmtpClient sc = new SmtpClient();

            //設定你的帳號密碼  
            sc.Credentials = new System.Net.NetworkCredential(strUser, strPw);

            //設定smtp Port  
            sc.Port = Convert.ToInt32(strPort);

            //smtp server  
            sc.Host = strHost;

            //開啟ssl加密  
            sc.EnableSsl = bSSL;
            // Only the send and the cleanup after it are guarded; the parsing and message setup
            // above run outside the try.
            try
            {
                //發送郵件  
                sc.Send(mms);
                if (bFile1 == true)
                {
                    att.Dispose();
                }
                if (bFile2 == true)
                {
                    att1.Dispose();
                }
                if (bFile3 == true)
                {
                    att2.Dispose();
                }
                if (bFile4 == true)
                {
                    att3.Dispose();
                }
                mms.Dispose();
                return true;
            }
            catch (SmtpException smtpEx) // SMTP Error
            {
                string strLogMsg = "SMTP(SSL) Fail..  [Mail subject: ";
                strLogMsg += strSubject;
                strLogMsg += "] [Error: ";
                strLogMsg += smtpEx.Message;
                strLogMsg += "]      ";

                // The log name is relative, so the file is created or appended in the process's
                // current directory. Each failure adds the message text, the local time and a
                // newline.
                System.IO.StreamWriter sw = new System.IO.StreamWriter("MailSslLog.log", true);
                sw.Write(strLogMsg);
                sw.Write(System.DateTime.Now);
                sw.WriteLine("");
                sw.Close();
                // The attachments hold their files open until they are disposed, as on success.
                foreach (Attachment a in mms.Attachments)
                {
                    a.Dispose();
                }
                mms.Dispose();
                return false;
            }
        }
    }

}
