/*
 * Keeps one settings object of the given type in an XML file through XmlSerializer. Load reads the
 * file if present and falls back to a new default object when it is missing or unreadable. Save
 * writes the object back, and Settings creates a default lazily if Load was never called.
 */
#region Using directives

using System;
using System.IO;
using System.Xml.Serialization;

#endregion

namespace ObvaLor {
    public class XmlSettings<DataClass> where DataClass : class, new() {
        private string m_filename;
        private XmlSerializer m_xmlSer;
        private DataClass m_data;
        public DataClass Settings {
            get {
                if (m_data == null) {
                    m_data = new DataClass();
                }
                return m_data;
            }
        }

        ///<param name="filename"></param>
        public XmlSettings(string filename) {
            m_data = null;
            m_filename = filename;
            m_xmlSer = new XmlSerializer(typeof(DataClass));
        }

        public void Save() {
            // Nothing is written when no settings object was ever created or loaded.
            if (m_data == null) {
                return;
            }
            try {
                using (FileStream fs = new FileStream(m_filename, FileMode.Create)) {
                    m_xmlSer.Serialize(fs, m_data);
                }
            }
            catch (Exception ex) {
                throw new Exception("Error saving settings", ex);
            }
        }

        public void Load() {
            try {
                if (File.Exists(m_filename)) {
                    using (FileStream fs = new FileStream(m_filename, FileMode.Open, FileAccess.Read)) {
                        // A read error is swallowed and keeps the previous value; it is replaced
                        // below by a default only if null.
                        m_data = m_xmlSer.Deserialize(fs) as DataClass;
                    }
                }
            }
            catch (Exception) {
            }
            if (m_data == null) {
                m_data = new DataClass();
            }
        }
    }
}
