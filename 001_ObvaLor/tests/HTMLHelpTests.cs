/*
 * Tests HTMLHelp against a table of contents and pages written to a fresh temporary directory,
 * which Dispose deletes with everything in it. The constructor's table of contents nests topics
 * and mixes in a non-topic element, an empty element and a topic with no uri. The pages hold known
 * word counts. Each test loads through Load and reduces search results with Found to "id=count"
 * strings in result order.
 */
using System;
using System.IO;
using System.Linq;
using Xunit;

namespace ObvaLor.Tests {
    public class HTMLHelpTests : IDisposable {
        /// <summary>
        /// The Guid without dashes gives each test instance its own directory, so pages and index
        /// files never carry over between tests.
        /// </summary>
        readonly string _dir = Path.Combine(Path.GetTempPath(), "obvalor-" + Guid.NewGuid().ToString("N"));
        readonly string _toc;

        public HTMLHelpTests() {
            Directory.CreateDirectory(_dir);
            _toc = Path.Combine(_dir, "toc.xml");
            // The tests expect the note element and the empty other element to be skipped. The
            // uri-less "No page" topic becomes a root node with a null ID and NodeURI.
            File.WriteAllText(_toc,
                "<contents><topic title='Mining' uri='mining.html'>" +
                "<topic title='Gas' uri='gas.html'><topic title='Broken' uri='broken.html'/></topic>" +
                "<note title='Not a topic' uri='note.html'/></topic>" +
                "<other/><topic title='No page'/></contents>");
            // mining.html holds "Safety" and "safety" plus "Mining" once, and gas.html holds "gas"
            // twice; these give the counts asserted below.
            Page("mining.html", "Mining Safety<br/>safety first");
            Page("gas.html", "gas and more gas");
            Page("note.html", "note");
            // Written without Page so the paragraph stays unclosed; the tests expect this page to
            // add no words, its "gas" included.
            File.WriteAllText(Path.Combine(_dir, "broken.html"), "<html><body>gas <p>not closed</body></html>");
        }

        public void Dispose() {
            Directory.Delete(_dir, true);
        }

        void Page(string name, string body) {
            File.WriteAllText(Path.Combine(_dir, name), "<html><body><p>" + body + "</p></body></html>");
        }

        HTMLHelp Load() {
            HTMLHelp help = new HTMLHelp();
            help.LoadTOC(_toc);
            return help;
        }

        static string Found(HTMLHelp help, string words) {
            // An empty result gives an empty string, and entry order is whatever SearchIndex
            // returns.
            return string.Join(",", help.SearchIndex(words).Select(e => e.Node.ID + "=" + e.Count));
        }

        [Fact]
        public void LoadTOCBuildsTheTopicTreeAndSkipsOtherElements() {
            HTMLHelp help = Load();
            Assert.Equal(new[] { "Mining", "No page" }, help.RootNodes.Select(n => n.Title));
            HelpNode mining = help.RootNodes[0];
            Assert.Equal("mining.html", mining.ID);
            // NodeURI is expected to be an absolute file URI built from the table of contents'
            // directory and the uri attribute.
            Assert.Equal(new Uri(Path.Combine(_dir, "mining.html")), mining.NodeURI);
            Assert.Equal("Gas", mining.Children.Single().Title);
            Assert.Equal("broken.html", mining.Children[0].Children.Single().ID);
            Assert.Null(help.RootNodes[1].ID);
            Assert.Null(help.RootNodes[1].NodeURI);
        }

        [Fact]
        public void LoadTOCOfAMissingOrMalformedFileFails() {
            // Assert.Throws demands the exact type, so both failures must raise plain Exception
            // with the same message.
            Exception missing = Assert.Throws<Exception>(() => new HTMLHelp().LoadTOC(Path.Combine(_dir, "none.xml")));
            Assert.Equal("Error loading help contents", missing.Message);
            File.WriteAllText(_toc, "<contents><topic title='x'>");
            Exception malformed = Assert.Throws<Exception>(() => Load());
            Assert.Equal("Error loading help contents", malformed.Message);
        }

        [Fact]
        public void TheFirstLoadWritesTheIndexAndALaterLoadReadsIt() {
            // The index file sits beside the table of contents, with ".index" appended to its
            // name.
            Assert.False(File.Exists(_toc + ".index"));
            string first = Found(Load(), "gas safety");
            Assert.True(File.Exists(_toc + ".index"));
            // With the pages gone, only the index file can answer.
            File.Delete(Path.Combine(_dir, "gas.html"));
            File.Delete(Path.Combine(_dir, "mining.html"));
            Assert.Equal(first, Found(Load(), "gas safety"));
        }

        [Fact]
        public void ABrokenIndexFileIsReplacedByARebuiltOne() {
            // Truncated index XML; both loads are expected to answer from the pages, and the file
            // is expected to be rewritten with real entries.
            File.WriteAllText(_toc + ".index", "<ArrayOfIndexXml><IndexXml>");
            Assert.Equal("gas.html=2", Found(Load(), "gas"));
            Assert.Equal("gas.html=2", Found(Load(), "gas"));
            Assert.Contains("<Word>gas</Word>", File.ReadAllText(_toc + ".index"));
        }

        [Fact]
        public void SearchIndexCountsEachWordPerTopicInAnyCaseAndLeavesOutBrokenPages() {
            HTMLHelp help = Load();
            Assert.Equal("mining.html=2,gas.html=2", Found(help, "SAFETY Gas"));
            Assert.Equal("mining.html=1", Found(help, "Mining"));
            Assert.Equal("", Found(help, "closed"));
            // note.html hangs off a non-topic element, so its word is expected to be absent from
            // the index.
            Assert.Equal("", Found(help, "note"));
            Assert.Equal("", Found(help, "coal"));
        }

        [Fact]
        public void APageThatCanOnlyBeReadIsIndexed() {
            // Root may write to read-only files, so the page is held open by a reader that
            // shares it for reading only: it can then be opened to read, not to write.
            using (new FileStream(Path.Combine(_dir, "gas.html"), FileMode.Open, FileAccess.Read, FileShare.Read)) {
                Assert.Equal("gas.html=2", Found(Load(), "gas"));
            }
        }

        [Fact]
        public void FindNodeFindsANestedTopicAndNullForAnUnknownId() {
            HTMLHelp help = Load();
            // The lookup must reach a topic two levels below the root.
            Assert.Equal("Broken", help.FindNode("broken.html").Title);
            Assert.Null(help.FindNode("unknown.html"));
        }
    }
}
