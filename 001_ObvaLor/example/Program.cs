/*
 * Loads the default help contents and prints the topic tree. It then lists index hits for the
 * command-line words and looks up one topic by its id. Finally it saves that topic's title through
 * XmlSettings to a file beside the running assembly, and reads the title back with a fresh
 * instance.
 */
using System;
using System.IO;
using System.Reflection;
using ObvaLor;

namespace ObvaLor.Example {
    public class ExampleSettings {
        public string LastTopic { get; set; }
    }

    class Program {
        static void Main(string[] args) {
            HTMLHelp help = new HTMLHelp();
            help.LoadTOC();
            Console.WriteLine("Contents:");
            foreach (HelpNode node in help.RootNodes) {
                PrintNode(node, 1);
            }

            // Arguments are joined with single spaces, so the two arguments gas and safety become
            // the one search string "gas safety".
            string words = string.Join(" ", args);
            Console.WriteLine("Search for \"{0}\":", words);
            foreach (HTMLHelp.IndexEntry entry in help.SearchIndex(words)) {
                Console.WriteLine("  {0} ({1})", entry.Node.Title, entry.Count);
            }

            HelpNode found = help.FindNode("settings.html");
            Console.WriteLine("FindNode(\"settings.html\"): {0}", found == null ? "not found" : found.Title);

            // The settings file sits in the directory of the executing assembly, not the current
            // working directory.
            string settingsPath = Path.Combine(Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location), "example-settings.xml");
            XmlSettings<ExampleSettings> settings = new XmlSettings<ExampleSettings>(settingsPath);
            settings.Settings.LastTopic = found.Title;
            settings.Save();
            // A second instance reads the file, so the printed value shows what Save actually
            // wrote.
            XmlSettings<ExampleSettings> reloaded = new XmlSettings<ExampleSettings>(settingsPath);
            reloaded.Load();
            Console.WriteLine("Setting read back: LastTopic = {0}", reloaded.Settings.LastTopic);
        }

        static void PrintNode(HelpNode node, int depth) {
            // Indent is two spaces per level: roots print at depth 1 with two spaces, and their
            // children with four.
            Console.WriteLine("{0}{1} -> {2}", new string(' ', depth * 2), node.Title, node.NodeURI);
            foreach (HelpNode child in node.Children) {
                PrintNode(child, depth + 1);
            }
        }
    }
}
