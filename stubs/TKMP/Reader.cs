// Replacement for TKMP.Reader (reading a received message), with only the members that
// SystemMailer calls; MimeKit parses the message.
using System.Collections.Specialized;
using System.IO;
using MimeKit;

namespace TKMP.Reader
{
    public class MailReader
    {
        internal readonly MimeMessage Message;

        /// <summary>Reads a message, or only its header, from the stream.</summary>
        public MailReader(Stream stream, bool blnUnused)
        {
            Message = MimeMessage.Load(stream);
            foreach (var objHeader in Message.Headers)
            {
                HeaderCollection[objHeader.Field] = objHeader.Value;
            }
        }

        /// <summary>The decoded header values by name ("Subject", "From" …).</summary>
        public NameValueCollection HeaderCollection { get; } = new NameValueCollection();

        /// <summary>The text body.</summary>
        public string MainText
        {
            get { return Message.TextBody; }
        }
    }
}

namespace TKMP.Reader.Header
{
    /// <summary>The message's Date header.</summary>
    public class DateTime
    {
        public DateTime(MailReader reader)
        {
            Value = reader.Message.Date.LocalDateTime;
        }

        public System.DateTime Value { get; private set; }
    }
}
