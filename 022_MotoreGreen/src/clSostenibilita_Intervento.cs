/*
 * Plain data holder for one proposed work item. It carries cost, size and count figures, a
 * description, and option groups for insulation, ventilated wall, green roof, shading and
 * generator. It has no logic of its own. Several options are stored both as a string and as an int
 * index, and nothing here keeps each pair in step, so code that changes one must update the other
 * itself.
 */
namespace MotoreGreen
{
    public class clSostenibilita_Intervento
    {
        /// <summary>
        /// Numeric values here are float, unlike the double used by most of the other classes in
        /// this namespace.
        /// </summary>
        public float Costo         { get; set; }
        public float CostoSpecifico { get; set; }
        public float Dimensione    { get; set; }
        public float Numero        { get; set; }
        public string Descrizione  { get; set; }
        public int TipoStruttura   { get; set; }

        public int IdDb            { get; set; }
        public string dizionario   { get; set; }
        public string verso        { get; set; }

        public float spessore      { get; set; }

        public bool cappotto       { get; set; }
        public string isolamento   { get; set; }
        public int isolamento_index{ get; set; }
        public string posizione    { get; set; }
        public int posizione_index { get; set; }
        public bool CAM            { get; set; }
        public bool cambiacolore   { get; set; }
        public string colore       { get; set; }
        public int colore_index    { get; set; }

        /// <summary>
        /// Each option group pairs a bool flag with its chosen values; nothing in this class clears
        /// those values when the flag is false.
        /// </summary>
        public bool pareteVentilata   { get; set; }
        public string ancoraggio   { get; set; }
        public string ventilazione { get; set; }
        public string rivestimento { get; set; }
        public int ancoraggio_index { get; set; }
        public int ventilazione_index { get; set; }
        public int rivestimento_index { get; set; }

        public bool              tettoVerde { get; set; }
        public string tettoVerde_Tipo       { get; set; }
        public string tettoVerdeFinitura    { get; set; }
        public int tettoVerde_Tipo_index { get; set; }
        public int tettoVerdeFinitura_index { get; set; }

        public bool schermatura { get; set; }
        public string schermatura_tipo { get; set; }
        public int schermatura_tipo_index { get; set; }

        public float larghezza { get; set; }
        public float altezza { get; set; }

        /// <summary>
        /// The generator option is only a flag and an int code; no generator object is referenced.
        /// </summary>
        public bool generatore { get; set; }
        public int generatore_tipo { get; set; }

        public clSostenibilita_Intervento()
        {
        }
    }
}
