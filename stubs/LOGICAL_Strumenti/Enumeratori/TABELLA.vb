' Stand-in for LOGICAL_Strumenti.Enumeratori.Archivio.TABELLA: the maker's database tables, each Description the table's name.
' Several members name one table (the callers use them side by side for the same LINQ-mapped table).
Imports System.ComponentModel

Namespace Enumeratori.Archivio
    Public Enum TABELLA
        <Description("Versione")> Logical_Versione
        <Description("UltimaModifica")> Logical_UltimaModifica
        <Description("Pratica")> Pratiche
        <Description("Pratica")> RelAnt_Pratica
        <Description("SezioneAntincendio")> DatiSezioneAntincendio
        <Description("SezioneAntincendio")> RelAnt_Sezione
        <Description("Deroga")> Deroga
        <Description("Deroga")> RelAnt_Deroga
        <Description("MaterialiAntincendio")> MaterialiAntincendio
        <Description("MaterialiAntincendio")> MATERIALI_ANTINCENDIO
        <Description("MaterialiAntincendio")> NOMASTRI_Prodotti
        <Description("CaricoIncendio")> CARICOINCENDIO
        <Description("CaricoIncendio")> RelAnt_CaricoIncendio
        <Description("CaricoIncendioAnalisi")> RelAnt_CaricoIncendioAnalisi
        <Description("Allegati")> Antincendio_Allegati
        <Description("Allegati")> Termo_Allegati
        <Description("Foto")> Antincendio_AllegatiFotografici
        <Description("Foto")> Relazione_AllegatoFotografico
    End Enum
End Namespace
