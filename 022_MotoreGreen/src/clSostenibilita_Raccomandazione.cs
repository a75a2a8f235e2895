/*
 * Represents one recommendation text with an icon and the area it belongs to, taken from E_AMBITO.
 * Both constructors assign a new GUID, and AmbitoString turns the area into its display label.
 */
using System;
using System.Xml.Schema;
using System.Xml.Serialization;

namespace MotoreGreen
{
    public class clSostenibilita_Raccomandazione : ICloneable
    {
        public enum E_AMBITO {generale, edificio, cappotto, fotovoltaico, solaretermico, generatore, geotermia, colonnine, tettoverde, facciataventilata, relamping };
        public string GUID { get; set; }
        public string Text { get; set; }
        public string Icona { get; set; }
        public E_AMBITO Ambito { get; set; }

        /// <summary>
        /// Every E_AMBITO member has a label; the final empty string is reached only by an integer
        /// cast that lies outside the enum.
        /// </summary>
        public string AmbitoString
        {
            get
            {
                switch(Ambito)
                {
                    case E_AMBITO.generale :			return "Generale";
                    case E_AMBITO.edificio  :			return "Edificio";
                    case E_AMBITO.cappotto  :			return "Cappotto";
                    case E_AMBITO.fotovoltaico :			return "Fotovoltaico";
                    case E_AMBITO.solaretermico :			return "Solare termico";
                    case E_AMBITO.generatore    :			return "Generatore";
                    case E_AMBITO.geotermia   :			return "Geotermia";
                    case E_AMBITO.colonnine   :			return "Colonnine";
                    case E_AMBITO.tettoverde :			return "Tetto giardino";
                    case E_AMBITO.facciataventilata : 			return "Facciata ventilata";
                    case E_AMBITO.relamping   :			return "Relamping";
                }
                return "";
            }
        }

        public clSostenibilita_Raccomandazione()
        {
            this.GUID = Guid.NewGuid().ToString();
            Ambito = E_AMBITO.generale;
        }

        public clSostenibilita_Raccomandazione(E_AMBITO _ambito)
        {
            this.GUID = Guid.NewGuid().ToString();
            Ambito = _ambito;
        }

        /// <summary>
        /// The constructor first gives the new instance its own GUID, which is then overwritten
        /// with this one's, so a clone keeps the original identity.
        /// </summary>
        public object Clone()
        {
            clSostenibilita_Raccomandazione u = new clSostenibilita_Raccomandazione();
            u.Text = this.Text;
            u.Icona = this.Icona;
            u.Ambito = this.Ambito;
            u.GUID = this.GUID;
            return u;
        }
    }
}
