// Replacement for TKMP.Net (POP3 and SMTP clients), with only the members that SystemMailer calls;
// MailKit does the protocol work.
using System;
using System.IO;
using System.Linq;
using System.Net;
using MailKit.Net.Pop3;
using MailKit.Security;

namespace TKMP.Net
{
    public class BasicPopLogon
    {
        internal readonly string UserID, Password;

        public BasicPopLogon(string userID, string password)
        {
            UserID = userID;
            Password = password;
        }
    }

    public class PopClient
    {
        private readonly Pop3Client m_objClient = new Pop3Client();
        private readonly BasicPopLogon m_objLogon;
        private readonly string m_strServer;
        private readonly int m_intPort;

        public PopClient(BasicPopLogon logon, string server, int port)
        {
            m_objLogon = logon;
            m_strServer = server;
            m_intPort = port;
        }

        /// <summary>The messages in the mailbox, as it stood when Connect logged on.</summary>
        public MailData[] MailDatas { get; private set; }

        /// <summary>Connects and logs on; False when either fails.</summary>
        public bool Connect()
        {
            try
            {
                m_objClient.Connect(m_strServer, m_intPort, SecureSocketOptions.None);
                m_objClient.Authenticate(m_objLogon.UserID, m_objLogon.Password);
                MailDatas = Enumerable.Range(0, m_objClient.Count).Select(i => new MailData(m_objClient, i)).ToArray();
                return true;
            }
            catch (Exception)
            {
                return false;
            }
        }

        /// <summary>Ends the session, so that the deletions take effect.</summary>
        public void Close()
        {
            m_objClient.Disconnect(true);
        }
    }

    public class MailData
    {
        private readonly Pop3Client m_objClient;
        private readonly int m_intIndex;

        internal MailData(Pop3Client client, int index)
        {
            m_objClient = client;
            m_intIndex = index;
        }

        public Stream HeaderStream { get; private set; }
        public Stream DataStream { get; private set; }

        public bool ReadHeader()
        {
            HeaderStream = m_objClient.GetStream(m_intIndex, true);
            return true;
        }

        public bool ReadBody()
        {
            DataStream = m_objClient.GetStream(m_intIndex);
            return true;
        }

        public void Delete()
        {
            m_objClient.DeleteMessage(m_intIndex);
        }
    }

    public interface ISmtpLogon
    {
        void Logon(MailKit.Net.Smtp.SmtpClient client);
    }

    /// <summary>SMTP AUTH LOGIN.</summary>
    public class AuthLogin : ISmtpLogon
    {
        private readonly NetworkCredential m_objCredential;

        public AuthLogin(string userID, string password)
        {
            m_objCredential = new NetworkCredential(userID, password);
        }

        public void Logon(MailKit.Net.Smtp.SmtpClient client)
        {
            client.Authenticate(new SaslMechanismLogin(m_objCredential));
        }
    }

    public class SmtpClient
    {
        private readonly MailKit.Net.Smtp.SmtpClient m_objClient = new MailKit.Net.Smtp.SmtpClient();
        private readonly string m_strHost;
        private readonly int m_intPort;
        private readonly ISmtpLogon m_objLogon;

        public SmtpClient(IPAddress address, int port, ISmtpLogon logon) : this(address.ToString(), port)
        {
            m_objLogon = logon;
        }

        public SmtpClient(string host, int port)
        {
            m_strHost = host;
            m_intPort = port;
        }

        /// <summary>Connects, and logs on where a logon was given; False when either fails.</summary>
        public bool Connect()
        {
            try
            {
                m_objClient.Connect(m_strHost, m_intPort, SecureSocketOptions.None);
                if (m_objLogon != null) m_objLogon.Logon(m_objClient);
                return true;
            }
            catch (Exception)
            {
                return false;
            }
        }

        public void SendMail(Writer.MailWriter writer)
        {
            m_objClient.Send(writer.Message, MimeKit.MailboxAddress.Parse(writer.FromAddress),
                             writer.ToAddressList.Select(MimeKit.MailboxAddress.Parse));
        }

        public void Close()
        {
            m_objClient.Disconnect(true);
        }
    }
}
