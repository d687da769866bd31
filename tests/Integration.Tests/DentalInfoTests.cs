/*
 * Test the DentalInfo wire formats and the controller that admits messages. DentalInfoSerializer
 * writes a semicolon-separated header of numbers ahead of the fields, so text may itself contain
 * semicolons; LegacyPacketSerializer handles text messages only. The controller parses each
 * packet, checks its password against the selected patient and passes accepted content to an
 * IDentalInfoInformationHandler, answering with a MessageReply code.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Text;
using Rallavik.DentalInfoIntegration;
using Rallavik.DentalInfoIntegration.Server;
using Xunit;

namespace Integration.Tests
{
    public class DentalInfoSerializerTests
    {
        private readonly DentalInfoSerializer _serializer = new DentalInfoSerializer();

        [Fact]
        public void TextMessage_IsWrittenLengthPrefixed_AndReadBack()
        {
            var bytes = _serializer.Serialize(new DentalInfoTextMessage("caries 16; filled", "pw"));

            // 17 is the character count of the text, which holds a semicolon of its own; the round
            // trip shows the reader takes the text by this count rather than splitting at every
            // delimiter.
            Assert.Equal("0;2;2;17;pw;caries 16; filled;", Encoding.UTF8.GetString(bytes));
            var back = Assert.IsType<DentalInfoTextMessage>(_serializer.Deserialize(bytes));
            Assert.Equal("caries 16; filled", back.Text);
            Assert.Equal("pw", back.Password);
        }

        [Fact]
        public void FileAndTextAndFileMessages_RoundTrip()
        {
            // The path contains a letter outside ASCII, so the round trip also covers non-ASCII
            // text.
            var file = (DentalInfoFileMessage)_serializer.Deserialize(_serializer.Serialize(new DentalInfoFileMessage(@"C:\x\røntgen.png", "pw")));
            Assert.Equal(DentalInfoMessage.MessageTypeEnum.File, file.MessageType);
            Assert.Equal(@"C:\x\røntgen.png", file.File);

            var both = (DentalInfoTextAndFileMessage)_serializer.Deserialize(_serializer.Serialize(new DentalInfoTextAndFileMessage("note", "a.pdf", "pw")));
            Assert.Equal(DentalInfoMessage.MessageTypeEnum.FileAndText, both.MessageType);
            Assert.Equal("note", both.Text);
            Assert.Equal("a.pdf", both.Filename);
            Assert.Equal("pw", both.Password);
        }

        [Fact]
        public void BadHeaders_AreRefused()
        {
            // Refused in turn: a first field of 7, a non-numeric first field, and a header that
            // stops after three fields.
            Assert.Throws<ArgumentException>(() => _serializer.Deserialize(Encoding.UTF8.GetBytes("7;2;2;5;pw;hello;")));
            Assert.Throws<ArgumentException>(() => _serializer.Deserialize(Encoding.UTF8.GetBytes("x;2;2;5;pw;hello;")));
            Assert.Throws<ArgumentException>(() => _serializer.Deserialize(Encoding.UTF8.GetBytes("0;2;2")));
            // A zero-filled 9000-byte buffer fails with a range error rather than the
            // ArgumentException of a bad header.
            Assert.Throws<ArgumentOutOfRangeException>(() => _serializer.Deserialize(new byte[9000]));
        }

        [Fact]
        public void Legacy_SplitsAtFirstDelimiter_AndOnlyWritesText()
        {
            var legacy = new LegacyPacketSerializer();
            // The text keeps its own semicolon because only the first delimiter separates the
            // password from the text.
            var message = (DentalInfoTextMessage)legacy.Deserialize(legacy.Serialize(new DentalInfoTextMessage("a;b", "pw")));
            Assert.Equal("pw", message.Password);
            Assert.Equal("a;b", message.Text);
            Assert.Throws<NotSupportedException>(() => legacy.Serialize(new DentalInfoFileMessage("f", "pw")));
        }
    }

    public class DentalInfoControllerTests
    {
        private sealed class Recorder : IDentalInfoInformationHandler
        {
            public readonly List<string> Calls = new List<string>();
            public void TextRecieved(string infoString) { Calls.Add("text:" + infoString); }
            public void FileUploadRequested(string fileName) { Calls.Add("file:" + fileName); }
            public void FileUploadRequested(string journalText, string filename) { Calls.Add("file:" + journalText + "|" + filename); }
        }

        [Fact]
        public void Messages_ReachTheHandler_OnlyForTheSelectedPatient()
        {
            var handler = new Recorder();
            var controller = new DentalInfoController(handler);
            var serializer = new DentalInfoSerializer();
            var text = serializer.Serialize(new DentalInfoTextMessage("hello", "Ola Nordmann"));

            // The message's password is the patient's name; with no patient selected it is
            // rejected.
            Assert.Equal(MessageReply.E_InvalidPassword, controller.MessageRecieved(text, text.Length));
            controller.SelectPatient("Ola Nordmann");
            Assert.Equal(MessageReply.S_Ok, controller.MessageRecieved(text, text.Length));

            var file = Path.GetTempFileName();
            var both = serializer.Serialize(new DentalInfoTextAndFileMessage("x-ray", file, "Ola Nordmann"));
            Assert.Equal(MessageReply.S_Ok, controller.MessageRecieved(both, both.Length));
            // A file message naming a path that does not exist is refused without reaching the
            // handler, as the final call list shows.
            var missing = serializer.Serialize(new DentalInfoFileMessage(file + ".none", "Ola Nordmann"));
            Assert.Equal(MessageReply.E_FileNotFound, controller.MessageRecieved(missing, missing.Length));

            controller.DeselectPatient();
            Assert.Equal(MessageReply.E_InvalidPassword, controller.MessageRecieved(text, text.Length));
            // Unparsable bytes give a format error, not a password error, even while no patient is
            // selected.
            Assert.Equal(MessageReply.E_InvalidFormat, controller.MessageRecieved(Encoding.UTF8.GetBytes("garbage"), 7));
            Assert.Equal(new[] { "text:hello", "file:x-ray|" + file }, handler.Calls);
            File.Delete(file);
        }
    }
}
