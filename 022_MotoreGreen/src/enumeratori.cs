namespace MotoreGreen
{
    /// <summary>
    /// The enumerations of the project (TERMOLOG.Archivi's clProgetto and Struttura) that the
    /// engine reads, with the same integer values, so an input file written by the program fits.
    /// </summary>
    public class enumeratori
    {
        public enum E_CLASSIFICAZIONE
        {
            E_1_1 = 0, E_1_2 = 1, E_1_3 = 2, E_2 = 3, E_3 = 4, E_5 = 8, E_6_1 = 9, E_7 = 12
        }

        public enum E_SUBCLASSIFICAZIONE
        {
            E_1_1_Edifici_residenziali = 0, E_1_1_Collegi_caserme_case_di_pena_conventi = 1
        }

        public enum E_ALBEDO
        {
            Neve, Superfici_acquose, Suolo, Strade_sterrate, Bosco_di_conifere_inverno, Bosco_autunno,
            Asfalto_invecchiato, Calcestruzzo_invecchiato, Foglie_morte, Erba_secca, Erba_verde,
            Tetti_o_terrazze, Pietrisco, Superfici_scure, Superfici_chiare, Ambiente_circostante_generico
        }

        public enum eDECRETO
        {
            Legge90_NORMATIVA_NAEVLARIX = 21, Legge90_LOMBARDIA = 22, Legge90_EMILIA_ROMAGNA = 23,
            legge90_VALLE_AOSTA = 24, legge90_PROVINCIA_TRENTO = 25
        }

        public enum E_TIPO_OGGETTO_DISPERSIONI
        {
            E_PAVIMENTO = 0, E_SOFFITTO = 1, E_PARETE = 2, E_PORTA = 3, E_OPACA_LINEARE_APERTURA_NON_USATA = 4,
            E_FINESTRA = 5, E_VELUX = 6, E_APERTURA_OPACA_NON_USATA = 7, E_PONTE_TERMICO_VERTICALE = 8,
            E_PONTE_TERMICO_ORIZZONTALE = 9, E_COPERTURA = 15
        }
    }
}
