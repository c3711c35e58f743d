/*
 * Holds one table-of-contents entry: its title, an ID that the help loader uses as a relative
 * topic path, its resolved URI, and child entries.
 */
#region Using directives

using System;
using System.Collections.Generic;

#endregion

namespace ObvaLor {
    public class HelpNode {
        public string Title { get; set; }
        public string ID { get; set; }

        private Uri _nodeURI;
        public Uri NodeURI {
            get { return _nodeURI; }
            set { _nodeURI = value; }
        }

        private List<HelpNode> _children = new List<HelpNode>();
        public List<HelpNode> Children {
            get { return _children; }
        }
    }
}
