/*
 * Tests that XmlSettings<T> round-trips a settings object through an XML file at a unique
 * temporary path, which is deleted after each test. Save is expected to write nothing until
 * Settings is used. A missing or broken file is expected to leave the defaults.
 */
using System;
using System.IO;
using Xunit;

namespace ObvaLor.Tests {
    public class SampleSettings {
        /// <summary>
        /// The "default" initialiser lets the load tests tell fresh defaults apart from stored
        /// values.
        /// </summary>
        public string Name { get; set; } = "default";
        public int Count { get; set; }
    }

    public class XmlSettingsTests : IDisposable {
        readonly string _file = Path.Combine(Path.GetTempPath(), "obvalor-" + Guid.NewGuid().ToString("N") + ".xml");

        public void Dispose() {
            // File.Delete raises no error for a missing file, so tests that never write one still
            // clean up.
            File.Delete(_file);
        }

        [Fact]
        public void SaveThenLoadGivesTheSavedValues() {
            XmlSettings<SampleSettings> settings = new XmlSettings<SampleSettings>(_file);
            settings.Settings.Name = "shift two";
            settings.Settings.Count = 7;
            settings.Save();
            XmlSettings<SampleSettings> loaded = new XmlSettings<SampleSettings>(_file);
            loaded.Load();
            Assert.Equal("shift two", loaded.Settings.Name);
            Assert.Equal(7, loaded.Settings.Count);
        }

        [Fact]
        public void SaveBeforeSettingsWasTouchedWritesNoFile() {
            // Settings is never read here, so the test expects Save to write nothing.
            new XmlSettings<SampleSettings>(_file).Save();
            Assert.False(File.Exists(_file));
        }

        [Fact]
        public void LoadOfAMissingOrBrokenFileGivesDefaults() {
            XmlSettings<SampleSettings> missing = new XmlSettings<SampleSettings>(_file);
            missing.Load();
            Assert.Equal("default", missing.Settings.Name);
            // Truncated XML; loading it is expected to fall back to defaults rather than throw.
            File.WriteAllText(_file, "<SampleSettings><Name>");
            XmlSettings<SampleSettings> broken = new XmlSettings<SampleSettings>(_file);
            broken.Load();
            Assert.Equal("default", broken.Settings.Name);
        }
    }
}
