' Holds a project's descriptive texts, plus a few numeric and yes/no values, as one object that
' XmlSerializer writes as a single Testi element. Each property maps to a short attribute code
' from t1 to t38, so the stored XML carries those codes instead of property names. Strings start
' as empty strings, and Doubles and Booleans start at their type defaults. When XML lacks an
' attribute, that value stays as the constructor left it, so older files still load with blanks,
' zeros or False.
#Region "IMPORTS"

Imports System
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Drawing.Drawing2D
Imports Syncfusion.Windows.Forms.Grid.Grouping
Imports Syncfusion.Windows.Forms.Grid
Imports System.Drawing.Imaging
Imports System.Xml.Serialization
Imports TERMOLOG.Computi
#End Region ' IMPORTS

#Region "PROGETTI"
#Region "TESTI PROGETTO"

''' <summary>
''' XmlRoot fixes the root element name to Testi whatever the class is called, so renaming the class
''' does not break reading saved XML. Serializable also lets formatter-based serialization copy the
''' backing fields directly.
''' </summary>
<Serializable(), _
XmlRoot("Testi")> _
Public Class clTestiProgetto

#Region "DICHIARAZIONI MEMBRI"

    ''' <summary>
    ''' GUID is a plain public field with no attribute mapping, so XmlSerializer writes it as a
    ''' child element named GUID rather than as an attribute. Its empty default means a new object
    ''' has no identifier until one is assigned.
    ''' </summary>
    Public GUID As String = ""

    ''' <summary>
    ''' The attribute codes act as keys in saved XML. If t1 or any other code changes, existing
    ''' files lose that value on load: XmlSerializer ignores attributes it does not recognise and
    ''' leaves the property at its initial empty string.
    ''' </summary>
    <XmlAttributeAttribute("t1")> _
        Public Property Testo_TIP As String = ""
    ''' <summary>
    ''' Every String property here keeps the same empty-string default, so a field that was never
    ''' filled reads back as an empty string after a save and reload, not as Nothing.
    ''' </summary>
    <XmlAttributeAttribute("t2")> _
        Public Property Testo_GEN As String = ""
    <XmlAttributeAttribute("t3")> _
    Public Property Testo_TER As String = ""
    <XmlAttributeAttribute("t4")> _
    Public Property Testo_CON As String = ""
    <XmlAttributeAttribute("t5")> _
    Public Property Testo_DIS As String = ""
    <XmlAttributeAttribute("t6")> _
    Public Property Testo_VEN As String = ""
    <XmlAttributeAttribute("t7")> _
    Public Property Testo_ACC As String = ""
    <XmlAttributeAttribute("t8")> _
    Public Property Testo_PROACS As String = ""
    <XmlAttributeAttribute("t9")> _
    Public Property Testo_DISACS As String = ""
    ''' <summary>
    ''' Despite the Testo prefix, this holds a number. XmlSerializer writes Doubles in
    ''' culture-invariant form, so 1.5 is stored as 1.5 whatever the regional settings. An absent
    ''' t10 leaves it at 0.
    ''' </summary>
    <XmlAttributeAttribute("t10")> _
      Public Property Testo_DUR As Double
    ''' <summary>
    ''' XmlSerializer writes this as true or false, and it stays False when t11 is absent from the
    ''' XML.
    ''' </summary>
    <XmlAttributeAttribute("t11")> _
        Public Property Testo_CondPrevista_Continua As Boolean
    '----------------------------------------------------------
    '---- NUOVI CAMPI -----------------------------------------
    <XmlAttributeAttribute("t13")> _
        Public Property Testo_TELEG As String = ""
    '================================================
    '== CENTRALINE TELERISC ITALIA ==================
    '================================================

    '== CAMPI TESTUALI ==============================
    <XmlAttributeAttribute("t14")> _
        Public Property Testo_CENTER As String = ""

    '== CAMPI NUMERICI ==============================
    <XmlAttributeAttribute("t15")> _
        Public Property Testo_24_CENTER As Double

    '================================================
    '== ORGANIZZAZIONE ATTIVITA' ====================
    '================================================

    '== CAMPI TESTUALI ==============================
    <XmlAttributeAttribute("t16")> _
        Public Property Testo_ORGATT As String = ""

    '== CAMPI NUMERICI ==============================
    <XmlAttributeAttribute("t17")> _
        Public Property Testo_AuxORGATT As Double

    '================================================
    '== REGOLAZIONE ZONA ============================
    '================================================

    '== CAMPI TESTUALI ==============================
    <XmlAttributeAttribute("t18")> _
        Public Property Testo_REGZONA As String = ""

    '== CAMPI NUMERICI ==============================
    <XmlAttributeAttribute("t19")> _
        Public Property Testo_NREGZONA As Double

    ''' <summary>
    ''' Testo_24REGZONA sits beside Testo_NREGZONA as another numeric value of the same group. Like
    ''' every Double here, it reads back as 0 when its attribute is missing.
    ''' </summary>
    <XmlAttributeAttribute("t20")> _
        Public Property Testo_24REGZONA As Double
    ''' <summary>
    ''' Testo_AuxREGZONA is stored as a Double like the other Aux values, so a whole count such as 2
    ''' is written as 2 and read back unchanged.
    ''' </summary>
    <XmlAttributeAttribute("t21")> _
        Public Property Testo_AuxREGZONA As Double

    '================================================
    '== REGOLAZIONE LOCALE ZONA =====================
    '================================================

    '== CAMPI NUMERICI ==============================
    <XmlAttributeAttribute("t22")> _
        Public Property Testo_NREGLOCALE As Double

    '== CAMPI TESTUALI ==============================
    <XmlAttributeAttribute("t23")> _
        Public Property Testo_REGLOCALE As String = ""

    ''' <summary>
    ''' Testo_AuxREGLOCALE keeps its Double default of 0 when t24 is missing from the XML.
    ''' </summary>
    <XmlAttributeAttribute("t24")> _
        Public Property Testo_AuxREGLOCALE As Double

    '================================================
    '== APPARECCHIO DI CONTROLLO REMOTO =============
    '================================================

    '== CAMPI NUMERICI ==============================
    <XmlAttributeAttribute("t25")> _
        Public Property Testo_NAPPCONT As Double

    '== CAMPI TESTUALI ==============================
    <XmlAttributeAttribute("t26")> _
        Public Property Testo_APPCONT As String = ""

    ''' <summary>
    ''' Testo_AuxAPPCONT pairs with Testo_NAPPCONT as the group's numeric values. Both default to 0,
    ''' so a file without t25 or t27 yields zero for them, not an error.
    ''' </summary>
    <XmlAttributeAttribute("t27")> _
        Public Property Testo_AuxAPPCONT As Double

    '================================================
    '== CONDIZIONI DI ESERCIZIO DEL SISTEMA =========
    '================================================

    '== CAMPI TESTUALI ==============================
    <XmlAttributeAttribute("t28")> _
        Public Property Testo_CONDEV As String = ""

    '================================================
    '== TUBAZIONI E RETI DI DISTRIBUZIONE ACS =======
    '================================================

    '== CAMPI TESTUALI ==============================
    <XmlAttributeAttribute("t29")> _
        Public Property Testo_TRACS As String = ""

    '================================================
    '== ISOLAMENTO DELLE RETI DI DISTRIBUZIONE ======
    '================================================

    '== CAMPI TESTUALI ==============================
    <XmlAttributeAttribute("t30")> _
        Public Property Testo_ISOLDIS As String = ""

    '================================================
    '== REGOLAZIONE DI VELOCITA' POMPE ==============
    '================================================

    '== CAMPI TESTUALI ==============================
    <XmlAttributeAttribute("t31")> _
        Public Property Testo_SPPOMPA As String = ""

    '================================================
    '== TRATTAMENTO ACQUA ===========================
    '================================================

    '== CAMPI TESTUALI ==============================
    <XmlAttributeAttribute("t32")> _
        Public Property Testo_TRATTAMENTO_H2O As String = ""

    '================================================
    '== FILTRO DI SICUREZZA =========================
    '================================================

    '== CAMPI TESTUALI ==============================
    <XmlAttributeAttribute("t33")> _
        Public Property Testo_FILTROSICUREZZA As String = ""

    '================================================
    '== CONTROLLO VOLUMETRICO =======================
    '================================================

    '== CAMPI TESTUALI ==============================
    <XmlAttributeAttribute("t34")> _
        Public Property Testo_CONTVOL As String = ""

    '================================================
    '== CONTROLLO VOLUMETRICO ACS ===================
    '================================================

    '== CAMPI TESTUALI ==============================
    <XmlAttributeAttribute("t35")> _
        Public Property Testo_CONTVOLACS As String = ""

    '----------------------------------------------------------
    <XmlAttributeAttribute("t36")> _
        Public Property Legge90_chkImpiantiTecnologiciIdricoSanitari_RequisitiMinimi As Boolean = False

    '----------------------------------------------------------
    <XmlAttributeAttribute("t37")> _
        Public Property Legge90_chkImpiantiIlluminazione_RequisitiMinimi As Boolean = False

    '----------------------------------------------------------
    <XmlAttributeAttribute("t38")> _
        Public Property Legge90_chkImpiantiVentilazione_RequisitiMinimi As Boolean = False

    '----------------------------------------------------------
#End Region 'DICHIARAZIONI MEMBRI


End Class

#End Region ' TESTI PROGETTO
#End Region ' PROGETTI
