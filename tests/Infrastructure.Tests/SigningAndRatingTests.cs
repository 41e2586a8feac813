/*
 * Tests for signed star-rating files and the rater that reads them. Sign writes a CSV with the
 * server's private key and the client's public key. Rater reads the folder back with the matching
 * server public key and client private key. Each rating CSV starts with a start,end date header,
 * followed by family,model,rating lines. The keys are static, so every test in a run shares one
 * pair; each test gets its own temp folder.
 */
using System;
using System.IO;
using System.Text;
using Infrastructure.Cpus;
using Infrastructure.Cpus.CoreI5.Models;
using Infrastructure.Cpus.CoreI7.Models;
using Infrastructure.Cpus.Pentium.Models;
using Infrastructure.Cpus.Signing;
using Infrastructure.Cpus.Stars;
using Infrastructure.Signing;
using Xunit;

namespace Infrastructure.Tests
{
    public class SigningAndRatingTests : IDisposable
    {
        private readonly string _folder = Path.Combine(Path.GetTempPath(), "signing-" + Guid.NewGuid().ToString("N"));
        private static readonly Key Server = KeyManager.GenerateKey();
        private static readonly Key Client = KeyManager.GenerateKey();

        public SigningAndRatingTests() { Directory.CreateDirectory(_folder); }

        public void Dispose() { Directory.Delete(_folder, true); }

        private string Sign(string name, string csv)
        {
            var file = Path.Combine(_folder, name);
            new SignedDataWriter(Server.PrivateKey, Client.PublicKey).WriteData(file, Encoding.UTF8.GetBytes(csv));
            return file;
        }

        private StarRater Rater()
        {
            return new StarRater(new SecureStarRatingFileReader(_folder, Server.PublicKey, Client.PrivateKey), new CsvStarRatingParser());
        }

        [Fact]
        public void ShippedRatingsRateThroughTheEmbeddedKeys()
        {
            // The shipped Ratings folder is read with the reader's built-in keys. A model with no
            // entry, such as E2140, rates 0.
            var rater = new StarRater(new SecureStarRatingFileReader("Ratings"), new CsvStarRatingParser());
            Assert.Equal(5, rater.RateCpu(new CoreI7_2600K()));
            Assert.Equal(4, rater.RateCpu(new CoreI5_520M()));
            Assert.Equal(0, rater.RateCpu(new Pentium_E2140()));
        }

        [Fact]
        public void NewestActiveListWinsAndInactiveListIsIgnored()
        {
            // expired.dat ended in 2001, so its 520M rating is ignored and gives 0. new.dat starts
            // after old.dat and wins for the 2600K with 4. E2140 appears only in old.dat and still
            // rates 1 from it. blank.dat holds only empty lines and must not break the run.
            Sign("old.dat", "2000-1-1,2099-12-31\nCoreI7,2600K,2\nPentium,E2140,1\n");
            Sign("new.dat", "2010-1-1,2099-12-31\nCoreI7,2600K,4\n");
            Sign("expired.dat", "2000-1-1,2001-1-1\nCoreI5,520M,5\n");
            Sign("blank.dat", "\n\n");
            var rater = Rater();
            Assert.Equal(4, rater.RateCpu(new CoreI7_2600K()));
            Assert.Equal(1, rater.RateCpu(new Pentium_E2140()));
            Assert.Equal(0, rater.RateCpu(new CoreI5_520M()));
        }

        [Fact]
        public void SignedFileReadsBackAndTamperingIsDetected()
        {
            var file = Sign("data.dat", "hello");
            var reader = new SignedFolderReader(_folder, Server.PublicKey, Client.PrivateKey);
            // ListNames returns full paths, while Read takes the bare file name.
            Assert.Equal(new[] { file }, reader.ListNames());
            Assert.Equal("hello", new StreamReader(reader.Read("data.dat")).ReadToEnd());

            var text = File.ReadAllText(file);
            var start = text.IndexOf("<content>") + "<content>".Length;
            // Replaces the first character after <content> with a different letter, so the content
            // no longer matches its signature. Building the rater reads the files, so the
            // exception is raised there.
            var flipped = text[start] == 'A' ? 'B' : 'A';
            File.WriteAllText(file, text.Substring(0, start) + flipped + text.Substring(start + 1));
            Assert.Throws<InvalidSignatureException>(() => Rater());
        }

        [Fact]
        public void MissingFolderGivesNoRatings()
        {
            // A folder that does not exist gives an empty list rather than an error.
            var reader = new SecureStarRatingFileReader(Path.Combine(_folder, "absent"), Server.PublicKey, Client.PrivateKey);
            Assert.Empty(reader.ListNames());
        }

        [Theory]
        [InlineData("2010-1-1\nCoreI7,2600K,4\n")]
        [InlineData("2010-1-1,2010-13-40\n")]
        [InlineData("2010/1/1,2011-1-1\n")]
        public void BadHeaderIsRejected(string csv)
        {
            var stream = new MemoryStream(Encoding.UTF8.GetBytes(csv));
            // Each case is rejected: a header with only one date, a month and day out of range,
            // and slashes instead of dashes.
            Assert.Throws<StarRatingFileInvalidException>(() => new CsvStarRatingParser().Parse(stream));
        }
    }
}
