/*
 * Holds the settings of one saved command-line run (query text, domain and credentials, attribute
 * choices, container, export target, email delivery, ports and SSL) and moves them to and from XML
 * with XmlSerializer. Public read/write properties are written to XML except the four marked
 * XmlIgnore, which exist only at run time and must be set by the caller after loading.
 * ConvertFromXML reads a file and records its path in FilePath, while ConvertToXML writes to any
 * stream the caller supplies.
 */
using System.Collections.Generic;
using System.IO;
using System.Xml.Serialization;
using Prinovan.ADInfoLibrary;

namespace Prinovan.AdInfo
{
    public class CommandLineFile
    {
        #region class variables

        /// <summary>
        /// Path the instance was loaded from; set by ConvertFromXML and never written to XML.
        /// </summary>
        private string _FilePath;

        /// <summary>
        /// Kept only in memory and excluded from XML, so it is null after loading unless the caller
        /// sets it; EncryptedPassword is the stored field.
        /// </summary>
        private string _Password;

        /// <summary>
        /// Runtime query object excluded from XML; QueryString is the text value that is
        /// serialized.
        /// </summary>
        private Query _Query;

        /// <summary>
        /// Excluded from XML; IncludedAttributeIds and CustomAttributes are the attribute lists
        /// that are stored.
        /// </summary>
        private List<ADAttribute> _IncludedAttributes;

        private string _QueryString;

        private string _Domain;

        private string _Username;
        private string _EncryptedPassword;

        private List<ADAttribute> _CustomAttributes;

        private List<string> _IncludedAttributeIds;

        private string _ContainerPath;

        private bool _IncludeSubContainers;

        private string _ExportPath;

        private string _EmailRecipient;

        private SmtpServerSettings _EmailSettings;

        private string _EmailAttachmentExtension;

        private string _EmailAttachmentName;

        /// <summary>
        /// Ports stay at 0 when their element is absent from the XML, because XmlSerializer leaves
        /// unmatched members at their constructed value.
        /// </summary>
        private int _LdapPort;

        private int _GcPort;

        private bool _UseSsl;

        #endregion

        /// <summary>
        /// Starts all three lists empty rather than null, so code that adds to them after
        /// construction needs no null check; XmlSerializer also requires and calls this
        /// parameterless constructor when loading.
        /// </summary>
        public CommandLineFile()
        {
            IncludedAttributes = new List<ADAttribute>();
            CustomAttributes = new List<ADAttribute>();
            IncludedAttributeIds = new List<string>();
        }

        #region properties

        [XmlIgnore]
        public string FilePath { get { return _FilePath; } set { _FilePath = value; } }

        [XmlIgnore]
        public string Password { get { return _Password; } set { _Password = value; } }

        [XmlIgnore]
        public Query Query { get { return _Query; } set { _Query = value; } }

        [XmlIgnore]
        public List<ADAttribute> IncludedAttributes { get { return _IncludedAttributes; } set { _IncludedAttributes = value; } }

        public string QueryString
        {
            get { return _QueryString; }
            set { _QueryString = value; }
        }
        public string Domain
        {
            get { return _Domain; }
            set { _Domain = value; }
        }
        public string Username
        {
            get { return _Username; }
            set { _Username = value; }
        }

        public string EncryptedPassword
        {
            get { return _EncryptedPassword; }
            set { _EncryptedPassword = value; }
        }

        public List<ADAttribute> CustomAttributes
        {
            get { return _CustomAttributes; }
            set { _CustomAttributes = value; }
        }

        public List<string> IncludedAttributeIds
        {
            get { return _IncludedAttributeIds; }
            set { _IncludedAttributeIds = value; }
        }


        public string ContainerPath
        {
            get { return _ContainerPath; }
            set { _ContainerPath = value; }
        }

        public bool IncludeSubContainers
        {
            get { return _IncludeSubContainers; }
            set { _IncludeSubContainers = value; }
        }

        public string ExportPath
        {
            get { return _ExportPath; }
            set { _ExportPath = value; }
        }

        public string EmailRecipient
        {
            get { return _EmailRecipient; }
            set { _EmailRecipient = value; }
        }

        public SmtpServerSettings EmailSettings
        {
            get { return _EmailSettings; }
            set { _EmailSettings = value; }
        }


        public string EmailAttachmentExtension
        {
            get { return _EmailAttachmentExtension; }
            set { _EmailAttachmentExtension = value; }
        }

        public string EmailAttachmentName
        {
            get { return _EmailAttachmentName; }
            set { _EmailAttachmentName = value; }
        }

        public int LdapPort
        {
            get { return _LdapPort; }
            set { _LdapPort = value; }
        }

        public int GcPort
        {
            get { return _GcPort; }
            set { _GcPort = value; }
        }

        public bool UseSsl
        {
            get { return _UseSsl; }
            set { _UseSsl = value; }
        }

        #endregion

        #region methods

        /// <summary>
        /// Serializes every public read/write property not marked XmlIgnore onto the given stream;
        /// the stream is not closed here, so the caller owns it.
        /// </summary>
        public static void ConvertToXML(CommandLineFile Cmd, Stream StreamToWriteTo)
        {
            XmlSerializer SerializeCommandLine = new XmlSerializer(typeof(CommandLineFile));

            SerializeCommandLine.Serialize(StreamToWriteTo, Cmd);
        }

        public static CommandLineFile ConvertFromXML(string XmlFilePath)
        {
            XmlSerializer DeserializeCommandLineFile = new XmlSerializer(typeof(CommandLineFile));
            // FileMode.Open throws if the file does not exist; the using block closes the file
            // even when deserialization throws, and those exceptions reach the caller.
            using (FileStream CommandLineFileStream = new FileStream(XmlFilePath, FileMode.Open))
            {
                CommandLineFile f = (CommandLineFile)DeserializeCommandLineFile.Deserialize(CommandLineFileStream);

                if (f !=null)
                {
                    // FilePath is XmlIgnore, so it is restored from the argument rather than from
                    // the XML.
                    f.FilePath = XmlFilePath;
                }
                return f;
            }
        }
        #endregion
    }
}
