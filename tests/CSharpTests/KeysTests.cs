/*
 * Tests the key library in three areas: the rules that make a key valid, encryption round trips
 * for keys and for arbitrary strings, and writing a command line file to XML and reading it back.
 * The validation cases are ordered so that each string fails on a single rule. The round-trip
 * tests only require that encryption changes the text and that decryption restores it exactly. The
 * file test fills many properties, saves them to a temporary file and compares a selection after
 * loading.
 */
using System.Collections.Generic;
using System.IO;
using Prinovan.ADInfoLibrary;
using Prinovan.AdInfo;
using Xunit;

namespace CSharpTests
{
    public class KeysTests
    {
        // Each string breaks one rule of IsValidKey, in the order the rules are checked, and keeps the earlier ones.
        [Theory]
        [InlineData(null)]
        [InlineData("")]
        [InlineData("0147002K3XABXR")]         // length is not 15
        [InlineData("6147002K3XABXRZ")]        // first digit 6 or more
        [InlineData("0148002K3XABXRZ")]        // digits 2-4 not a multiple of 7
        [InlineData("014700293XABXRZ")]        // eighth character not a letter
        [InlineData("0147005K3XABXRZ")]        // seventh character not a digit under 3
        [InlineData("0147002K3XABYRZ")]        // tenth and thirteenth characters differ
        [InlineData("0147002K3XABXSZ")]        // fourteenth character not R, Q or P
        public void RefusesAKeyThatBreaksARule(string Key)
        {
            Assert.False(Keys.IsValidKey(Key));
        }

        [Fact]
        public void EncryptedKeyDecryptsToTheOriginal()
        {
            string Original = "9876543X1ABCDQ5";
            string Encrypted = Keys.EncryptKey(Original);
            // The encrypted form only has to differ from the input, and decryption must restore it
            // character for character.
            Assert.NotEqual(Original, Encrypted);
            Assert.Equal(Original, Keys.DecryptKey(Encrypted));
        }

        [Fact]
        public void EncryptedStringDecryptsToTheOriginal()
        {
            string Encrypted = Keys.EncryptString("P@ssw0rd with spaces");
            Assert.NotEqual("P@ssw0rd with spaces", Encrypted);
            Assert.Equal("P@ssw0rd with spaces", Keys.DecryptString(Encrypted));
            // The umlauts and ß check that characters outside ASCII survive the round trip.
            Assert.Equal("Grüße1", Keys.DecryptString(Keys.EncryptString("Grüße1")));
            // Null input gives an empty string rather than an exception.
            Assert.Equal(string.Empty, Keys.EncryptString(null));
        }

        [Fact]
        public void CommandLineFileSavesAndLoadsBack()
        {
            var Cmd = new CommandLineFile
            {
                QueryString = "<Query/>",
                Domain = "adinfo.test",
                Username = "Administrator",
                EncryptedPassword = Keys.EncryptString("secret"),
                IncludedAttributeIds = new List<string> { "Cn", "Surname" },
                ContainerPath = "OU=Staff,DC=adinfo,DC=test",
                IncludeSubContainers = true,
                ExportPath = "/tmp/out_%DATE%.csv",
                EmailRecipient = "boss@adinfo.test",
                EmailSettings = new SmtpServerSettings { Server = "127.0.0.1", Port = 8025 },
                LdapPort = 389,
                GcPort = 3268,
                UseSsl = true
            };
            // GetTempFileName creates an empty file. File.Create then truncates and reuses it.
            string Path = System.IO.Path.GetTempFileName();
            using (var Stream = File.Create(Path))
                CommandLineFile.ConvertToXML(Cmd, Stream);

            // Loading takes a path rather than a stream, and the loaded object keeps that path in
            // FilePath.
            CommandLineFile Loaded = CommandLineFile.ConvertFromXML(Path);

            Assert.Equal(Path, Loaded.FilePath);
            Assert.Equal(new[] { "Cn", "Surname" }, Loaded.IncludedAttributeIds);
            Assert.Equal("OU=Staff,DC=adinfo,DC=test", Loaded.ContainerPath);
            // The password is stored encrypted, so it is decrypted after loading to prove the
            // value came through unchanged.
            Assert.Equal("secret", Keys.DecryptString(Loaded.EncryptedPassword));
            Assert.Equal("127.0.0.1", Loaded.EmailSettings.Server);
            Assert.Equal(8025, Loaded.EmailSettings.Port);
            Assert.True(Loaded.IncludeSubContainers && Loaded.UseSsl);
            Assert.Equal(3268, Loaded.GcPort);
            File.Delete(Path);
        }
    }
}
