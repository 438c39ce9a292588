/*
 * Keeps one shared settings object per process. It is loaded lazily from an XML file beside the
 * executable on the first request and written back whole by Save. Every field is public and
 * serialized as a string.
 */
using System;
using System.IO;
using System.Windows.Forms;
using System.Xml.Serialization;

namespace Catalog
{
    //Настройки приложения, хранятся в settings.xml рядом с программой
    public class Settings
    {
        /// <summary>
        /// Null until the first GetInstance call. After that every caller shares this object, so an
        /// edit made in one window is seen everywhere, even before Save.
        /// </summary>
        private static Settings instance;

        public string width_main = "";
        public string height_main = "";
        public string ind_site_datasheet = "0";     //0 - Google, 1 - alldatasheet, 2 - Yandex
        public string server = "localhost";
        public string database = "catalog";
        public string user = "catalog";
        public string password = "catalog";

        private static string FileName
        {
            // Resolved against the executable's folder, not the current directory.
            get { return Path.Combine(Application.StartupPath, "settings.xml"); }
        }

        public static Settings GetInstance()
        {
            if (instance == null)
            {
                instance = new Settings();
                // With no file the field initializers above stand. XmlSerializer builds the object
                // through the default constructor, so any element missing from the file also keeps
                // its initializer value.
                if (File.Exists(FileName))
                {
                    using (FileStream fs = new FileStream(FileName, FileMode.Open))
                    {
                        instance = (Settings)new XmlSerializer(typeof(Settings)).Deserialize(fs);
                    }
                }
            }
            return instance;
        }

        public void Save()
        {
            // FileMode.Create truncates an existing file, so the whole object replaces what was
            // saved before.
            using (FileStream fs = new FileStream(FileName, FileMode.Create))
            {
                new XmlSerializer(typeof(Settings)).Serialize(fs, this);
            }
        }
    }
}
