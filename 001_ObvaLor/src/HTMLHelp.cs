#region Using directives

using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Xml;
using System.Xml.Serialization;

#endregion

namespace ObvaLor {
    public class HTMLHelp {
        List<HelpNode> _rootNodes = new List<HelpNode>();
        public List<HelpNode> RootNodes {
            get { return _rootNodes; }
        }

        string _tocPath;
        string _indexPath;
        Uri _baseURI = new Uri(Assembly.GetExecutingAssembly().Location);

        Dictionary<string, LinkedList<IndexEntry>> _index;

        ///<summary>Load the table of contents from disk</summary>
        ///<remarks>Assume the table of contents is in the Help/toc.xml file
        ///next to the executing assembly</remarks>
        public void LoadTOC() {
            string path = Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location);
            path = Path.Combine(path, @"Help\toc.xml");
            LoadTOC(path);
        }

        ///<summary>Load the table of contents from disk</summary>
        ///<param name="path">Path to the toc.xml file</param>
        public void LoadTOC(string path) {
            try {
                _tocPath = path;
                _indexPath = path + ".index";
                _baseURI = new Uri(path);
                using (FileStream file = new FileStream(path, FileMode.Open, FileAccess.Read)) {
                    XmlDocument doc = new XmlDocument();
                    doc.XmlResolver = null;
                    doc.Load(file);
                    XmlElement contents = doc["contents"];
                    foreach (XmlNode node in contents.ChildNodes) {
                        HelpNode helpNode = LoadNode(node, null);
                        if (helpNode != null) {
                            RootNodes.Add(helpNode);
                        }
                    }
                }
                LoadIndex();
            }
            catch (Exception ex) {
                throw new Exception("Error loading help contents", ex);
            }
        }

        ///<summary>Search the index for noedes that match the search string</summary>
        ///<param name="searchText">Space seperated list of words</param>
        ///<returns>A list of nodes</returns>
        public LinkedList<IndexEntry> SearchIndex(string searchText) {
            LinkedList<IndexEntry> results = new LinkedList<IndexEntry>();

            //Convert the search string to lower case
            searchText = searchText.ToLower();

            //Split the search string into an array of words
            string[] words = searchText.Split(' ', '\r', '\n');

            //Loop through each word in words
            foreach (string word in words) {
                //Find all nodes that match this word
                LinkedList<IndexEntry> match = null;
                _index.TryGetValue(word, out match);
                if (match != null) {
                    foreach (IndexEntry entry in match) {
                        results.AddLast(entry);
                    }
                }
            }

            return results;
        }

        ///<summary>Load the search index</summary>
        private void LoadIndex() {
            try {
                if (!File.Exists(_indexPath)) {
                    throw new Exception();
                }
                //Setup the serializer
                XmlSerializer ser = new XmlSerializer(typeof(List<IndexXml>));
                using (FileStream file = new FileStream(_indexPath, FileMode.Open, FileAccess.Read)) {
                    //Deserialize the data
                    List<IndexXml> indexList = (List<IndexXml>)ser.Deserialize(file);
                    //Construct the proper index structure
                    _index = new Dictionary<string, LinkedList<IndexEntry>>();
                    foreach (IndexXml entryXml in indexList) {
                        //Find the list of nodes that contain this word
                        LinkedList<IndexEntry> nodeList;
                        _index.TryGetValue(entryXml.Word, out nodeList);
                        if (nodeList == null) {
                            //If one was not found (normal), make a new one
                            nodeList = new LinkedList<IndexEntry>();
                            _index[entryXml.Word] = nodeList;
                        }
                        IndexEntry entry = new IndexEntry();
                        entry.Count = entryXml.Count;
                        entry.Node = FindNode(entryXml.HelpID);
                        if (entry.Node != null) {
                            nodeList.AddLast(entry);
                        }
                    }
                }
            }
            catch (Exception) {
                //Delete the broken index file if it exists
                File.Delete(_indexPath);
                BuildIndex();
            }
        }

        private void SaveIndex() {
            //Setup the serializer
            XmlSerializer ser = new XmlSerializer(typeof(List<IndexXml>));
            //Open the file
            StreamWriter file = new StreamWriter(_indexPath);
            //Construct the list of data
            List<IndexXml> list = new List<IndexXml>();
            foreach (KeyValuePair<string, LinkedList<IndexEntry>> node in _index) {
                foreach (IndexEntry entry in node.Value) {
                    IndexXml indexNode = new IndexXml();
                    indexNode.HelpID = entry.Node.ID;
                    indexNode.Count = entry.Count;
                    indexNode.Word = node.Key;
                    list.Add(indexNode);
                }
            }

            //Serialize the data
            ser.Serialize(file, list);
            //Close the file
            file.Close();
        }

        ///<summary>Build the search index</summary>
        private void BuildIndex() {
            _index = new Dictionary<string, LinkedList<IndexEntry>>();
            //Queue for doing breadth first search
            LinkedList<HelpNode> queue = new LinkedList<HelpNode>();
            //Add each root node to the queue
            foreach (HelpNode node in RootNodes) {
                queue.AddLast(node);
            }
            while (queue.Count > 0) {
                //Get the first node and remove it from the collection
                HelpNode node = queue.First();
                queue.RemoveFirst();
                IndexNode(node);
                foreach (HelpNode child in node.Children) {
                    queue.AddLast(child);
                }
            }
            SaveIndex();
        }

        ///<summary>Index the given node</summary>
        private void IndexNode(HelpNode node) {
            try {
                string path = Path.Combine(Path.GetDirectoryName(_tocPath), node.ID);
                using (FileStream file = new FileStream(path, FileMode.Open, FileAccess.Read)) {
                    XmlDocument doc = new XmlDocument();
                    doc.XmlResolver = null;
                    doc.Load(file);
                    //Breadth first search to index all text nodes
                    LinkedList<XmlNode> nodes = new LinkedList<XmlNode>();
                    nodes.AddFirst(doc);
                    while (nodes.Count > 0) {
                        //Get and remove the first node
                        XmlNode xmlNode = nodes.First.Value;
                        nodes.RemoveFirst();
                        if (!xmlNode.HasChildNodes && xmlNode.InnerText != null && xmlNode.InnerText.Length > 0) {
                            IndexText(xmlNode.InnerText, node);
                        }
                        foreach (XmlNode child in xmlNode.ChildNodes) {
                            nodes.AddLast(child);
                        }
                    }
                }
            }
            catch (Exception) { }
        }

        private void IndexText(string text, HelpNode node) {
            //Convert the text to lower case
            text = text.ToLower();
            //Split the text into an array of words
            string[] words = text.Split(' ', '\r', '\n');
            //Loop through the words
            foreach (string word in words) {
                if (word.Length == 0) {
                    continue;
                }
                //Find the list for this word
                LinkedList<IndexEntry> entries;
                _index.TryGetValue(word, out entries);
                if (entries == null) {
                    //Make one if its not there
                    entries = new LinkedList<IndexEntry>();
                    _index[word] = entries;
                }
                //Check if this node is on the list
                IndexEntry indexEntry = null;
                foreach (IndexEntry cEntry in entries) {
                    if (cEntry.Node == node) {
                        indexEntry = cEntry;
                        break;
                    }
                }
                if (indexEntry == null) {
                    //Not yet on the list. Create a new entry on the list
                    indexEntry = new IndexEntry();
                    indexEntry.Node = node;
                    indexEntry.Count = 0;
                    entries.AddLast(indexEntry);
                }
                //Increment the number of times the word appears on the node
                indexEntry.Count++;
            }
        }

        
        ///<summary>Create the HelpNode tree from the table of contents</summary>
        ///<param name="node">The node to convert</param>
        ///<param name="parent">The parent of the node</param>
        ///<returns>The node as a HelpNode</returns>
        private HelpNode LoadNode(XmlNode node, HelpNode parent) {
            //Convert topic nodes only, throw the rest away
            if (node.Name != "topic") {
                return null;
            }
            HelpNode newNode = new HelpNode();
            newNode.Title = node.Attributes["title"].Value;
            if (node.Attributes["uri"] != null) {
                newNode.ID = node.Attributes["uri"].Value;
                newNode.NodeURI = new Uri(_baseURI, newNode.ID);
            }
            if (parent != null) {
                parent.Children.Add(newNode);
            }

            foreach (XmlNode childNode in node.ChildNodes) {
                LoadNode(childNode, newNode);
            }
            return newNode;
        }
        
        ///<summary>Find the node with the given id</summary>
        ///<param name="id">id to search for</param>
        ///<returns>The first node found that has the same id, null if not found</returns>
        public HelpNode FindNode(string id) {
            if (RootNodes == null) {
                return null;
            }
            HelpNode found = null;
            foreach (HelpNode node in RootNodes) {
                found = FindNode(node, id);
                if (found != null) {
                    return found;
                }
            }
            return null;
        }
        
        ///<summary>Recusivly process each node attempting to find the node
        ///with the given id</summary>
        ///<param name="node">Node to search</param>
        ///<param name="id">id to search for</param>
        ///<returns>The node with the goven id, or null if none was found</returns>
        private HelpNode FindNode(HelpNode node, string id) {
            if (node.ID == id) {
                return node;
            }
            HelpNode found = null;
            foreach (HelpNode child in node.Children) {
                found = FindNode(child, id);
                if (found != null) {
                    return found;
                }
            }
            return null;
        }

        //Classes-------------------------------------------------------------
        public class IndexEntry {
            public HelpNode Node { get; set; }
            public int Count { get; set; }
        }

        public class IndexXml {
            public string HelpID { get; set; }
            public int Count { get; set; }
            public string Word { get; set; }
        }
    }
}
