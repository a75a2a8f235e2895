/*
 * Keeps a list of recommendations that can be stored as JSON in a file named after a type key,
 * inside the archive folder from clGlobal. Carica, Salva and EsisteArchivio all build the path
 * through nomeFile, so the same key always maps to the same file.
 */
using System.Collections.Generic;
using MotoreCTE;
using System.IO;
using System.Xml.Schema;
using System.Xml.Serialization;
using Newtonsoft.Json;

namespace MotoreGreen
{
    public class clSostenibilita_Raccomandazioni : List<clSostenibilita_Raccomandazione>
    {

        public clSostenibilita_Raccomandazioni()
        {

        }
        /// <summary>
        /// Appends clones of the loaded items to whatever the list already holds, so calling it
        /// twice duplicates entries. A missing file leaves the list unchanged.
        /// </summary>
        public void Carica(string tipo)
        {
            if (!File.Exists(nomeFile(tipo)))
                return;
            clSostenibilita_Raccomandazioni p = Deserialize(File.ReadAllText(nomeFile(tipo)));
            foreach (clSostenibilita_Raccomandazione item in p)
                this.Add((clSostenibilita_Raccomandazione)item.Clone());
        }
        
        public static bool EsisteArchivio(string tipo)
        {
            return File.Exists(nomeFile(tipo));
        }

        /// <summary>
        /// Overwrites the file for tipo with the whole list as JSON.
        /// </summary>
        public void Salva(string tipo)
        {
            File.WriteAllText(nomeFile(tipo), Serialize());
        }

        /// <summary>
        /// Example: tipo "x" gives Folder_Archivi combined with "x.json".
        /// </summary>
        public static string nomeFile(string tipo)
        {
            string s = Path.Combine(clGlobal.Folder_Archivi, tipo);
            s += ".json";
            return s;
        }

        public string Serialize() { return JsonConvert.SerializeObject(this); }
        public static clSostenibilita_Raccomandazioni Deserialize(string text) { return JsonConvert.DeserializeObject<clSostenibilita_Raccomandazioni>(text); }

        public XmlSchema GetSchema()
        {
            return null;
        }
    }
}
