// Replacement for TKMP.Writer (composing a message to send), with only the members that
// SystemMailer calls; the parts are MimeKit's.
using System.Collections.Generic;
using System.IO;
using MimeKit;

namespace TKMP.Writer
{
    public class MailWriter
    {
        internal readonly MimeMessage Message = new MimeMessage();

        public MailWriter()
        {
            // The message's own empty From and Subject give way to those that Headers.Add gives.
            Message.Headers.Remove(HeaderId.From);
            Message.Headers.Remove(HeaderId.Subject);
        }

        /// <summary>The envelope sender.</summary>
        public string FromAddress { get; set; }

        /// <summary>The envelope recipients.</summary>
        public List<string> ToAddressList { get; } = new List<string>();

        public HeaderList Headers
        {
            get { return Message.Headers; }
        }

        public MimeEntity MainPart
        {
            get { return Message.Body; }
            set { Message.Body = value; }
        }
    }

    public class TextPart : MimeKit.TextPart
    {
        public TextPart(string text) : base("plain")
        {
            Text = text;
        }
    }

    /// <summary>A file attached under its own name.</summary>
    public class FilePart : MimePart
    {
        public FilePart(string path) : base(MimeTypes.GetMimeType(path))
        {
            Content = new MimeContent(new MemoryStream(File.ReadAllBytes(path)));
            ContentDisposition = new ContentDisposition(ContentDisposition.Attachment);
            ContentTransferEncoding = ContentEncoding.Base64;
            FileName = Path.GetFileName(path);
        }
    }

    public class MultiPart : Multipart
    {
        public MultiPart(params MimeEntity[] parts) : base("mixed")
        {
            foreach (var objPart in parts) Add(objPart);
        }
    }
}
