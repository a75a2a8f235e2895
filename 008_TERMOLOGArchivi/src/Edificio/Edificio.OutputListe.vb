' Declares the building's state in three groups: calculation results and derived lists marked
' XmlIgnore, persisted display settings mapped to short XML attribute names, and element
' collections mapped to named XML arrays. The members here have no initializers and no logic, so
' other code decides when they are filled and in what order. Because the class implements
' IXmlSerializable, XmlSerializer hands this type's reading and writing to its own ReadXml and
' WriteXml. The attribute markings below therefore take effect only where that code or another
' serializer honours them.
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.Archivi.DIAGNOSI
Imports TERMOLOG.Archivi.EDIFICIO
Imports LOGICAL


Namespace Edificio
    Partial Public Class Edificio
        Implements System.Xml.Serialization.IXmlSerializable, ICloneable

#Region "PROPERTIES_CALCOLO2013Nuovo"


        ''' <summary>
        ''' The six per-service outputs differ only by the letter in their names and share one
        ''' output type. XmlIgnore keeps them out of saved files, so they hold run results only and
        ''' must be recomputed after a file is loaded.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()>
        Public Property out_UnitaCalcoloH_2013 As cl_UnitaDiCalcolo_OUTPUT_PerServizio
        <System.Xml.Serialization.XmlIgnore()>
        Public Property out_UnitaCalcoloW_2013 As cl_UnitaDiCalcolo_OUTPUT_PerServizio
        <System.Xml.Serialization.XmlIgnore()>
        Public Property out_UnitaCalcoloC_2013 As cl_UnitaDiCalcolo_OUTPUT_PerServizio
        <System.Xml.Serialization.XmlIgnore()>
        Public Property out_UnitaCalcoloL_2013 As cl_UnitaDiCalcolo_OUTPUT_PerServizio
        <System.Xml.Serialization.XmlIgnore()>
        Public Property out_UnitaCalcoloV_2013 As cl_UnitaDiCalcolo_OUTPUT_PerServizio
        <System.Xml.Serialization.XmlIgnore()>
        Public Property out_UnitaCalcoloT_2013 As cl_UnitaDiCalcolo_OUTPUT_PerServizio
        ''' <summary>
        ''' The certification output is marked XmlIgnore like the outputs above, so it exists only
        ''' after a calculation has run in the current session.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()>
        Public Property out_Certificazione_2013 As clCertificazione_OUTPUT



        ''' <summary>
        ''' The fuels are keyed by String, and Dictionary's default comparer makes lookups
        ''' case-sensitive. Adding a key that is already present throws ArgumentException.
        ''' XmlSerializer cannot serialize a Dictionary, so this map and the one further down could
        ''' not be persisted by reflection anyway.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()>
        Public Property iCombustibiliOrario As Dictionary(Of String, clCombustibile)

        ''' <summary>
        ''' The collection of thermal plants is not persisted, so it has to be rebuilt for each run.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()>
        Public Property CentraliTermicheOrario As cl_CollezioneCentraleTermica

#End Region

        ''' <summary>
        ''' Unlike most neighbouring members, Bollette carries no XML attribute at all, so it is
        ''' left to default handling or to the class's own serialization code.
        ''' </summary>
        Public Property Bollette As List(Of clBollette)
        ''' <summary>
        ''' The property is private, and XmlSerializer reflects only public members, so this Boolean
        ''' is never written by reflection. It starts at False unless other code sets it.
        ''' </summary>
        Private Property pNomiDefaultCaricati As Boolean


#Region "SEME_NOMI_STRUTTURE"
        ''' <summary>
        ''' These three public String properties have no XML attribute. They are the only
        ''' String-typed settings in this file.
        ''' </summary>
        Public Property Seme_Livello As String
        Public Property Seme_Pareti As String
        Public Property Seme_UI As String
#End Region

#Region "COMPCALC"

        ''' <summary>
        ''' The dictionary maps a String key to a list of Integers and is private. Reflection-based
        ''' XML serialization skips it whether or not the XmlIgnore marking is present.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()>
        Private Property DizionarioStruttureUsate As Dictionary(Of String, List(Of Integer))

#End Region

#Region "NUOVO CALCOLO"
        ''' <summary>
        ''' The lists below group Struttura instances by kind for the calculation. Every one of them
        ''' is XmlIgnore, so they are derived state that must be rebuilt from the model before any
        ''' calculation reads them.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()>
        Public Property listaPavimenti As List(Of ElementiGrafici.Struttura)

        <System.Xml.Serialization.XmlIgnore()>
        Public Property listaSoffitti As List(Of ElementiGrafici.Struttura)

        <System.Xml.Serialization.XmlIgnore()>
        Public Property listaCoperture As List(Of ElementiGrafici.Struttura)

        <System.Xml.Serialization.XmlIgnore()>
        Public Property listaPonti As List(Of ElementiGrafici.Struttura)

        <System.Xml.Serialization.XmlIgnore()>
        Public Property listaPannelliTh As List(Of ElementiGrafici.Struttura)

        <System.Xml.Serialization.XmlIgnore()>
        Public Property listaPannelliFv As List(Of ElementiGrafici.Struttura)

        <System.Xml.Serialization.XmlIgnore()>
        Public Property listaFinestre As List(Of ElementiGrafici.Struttura)


        <System.Xml.Serialization.XmlIgnore()>
        Public Property listaPavimentiSuTerreno As List(Of ElementiGrafici.Struttura)

        <System.Xml.Serialization.XmlIgnore()>
        Public Property listaPareti As List(Of ElementiGrafici.Struttura)

        ''' <summary>
        ''' This map holds one Struttura per String key, whereas dizionarioFinestre holds a list per
        ''' key. Adding a duplicate key to either throws, so a key must be checked before it is
        ''' added.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()>
        Public Property dizionarioStrutture As Dictionary(Of String, ElementiGrafici.Struttura)

        <System.Xml.Serialization.XmlIgnore()>
        Public Property dizionarioFinestre As Dictionary(Of String, List(Of ElementiGrafici.Struttura))

        ''' <summary>
        ''' The map gives an Integer per String key. Reading a missing key through the indexer
        ''' throws KeyNotFoundException, so TryGetValue or ContainsKey is needed for keys that may
        ''' be absent.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()>
        Public Property dizionarioLivelloStrutture As Dictionary(Of String, Integer)

        <System.Xml.Serialization.XmlIgnore()>
        Public Property dizionarioParetiPerLocale As Dictionary(Of String, List(Of ElementiGrafici.Struttura))


        <System.Xml.Serialization.XmlIgnore()>
        Public Property listaParetiVetrate As List(Of ElementiGrafici.Struttura)

        <System.Xml.Serialization.XmlIgnore()>
        Public Property listaLocaliNon As List(Of ElementiGrafici.Struttura)

        <System.Xml.Serialization.XmlIgnore()>
        Public Property listaLocali As List(Of ElementiGrafici.Struttura)


        ''' <summary>
        ''' The trailing parentheses make this an array of lists, not a single list. The array
        ''' itself and each of its slots stay Nothing until they are created and sized.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()>
        Private Property segmentiNuvola As List(Of WW.Math.Geometry.Segment2D)()
#End Region


#Region "TreD"
        ''' <summary>
        ''' The 3D view settings are stored under the attribute names op1 to op30 rather than under
        ''' their property names. Renaming an attribute would leave values in files saved under the
        ''' old name unread.
        ''' </summary>
        <Xml.Serialization.XmlAttribute("op1")> _
               Public Property My_Settings_TREDAntiAlias As Boolean
        <Xml.Serialization.XmlAttribute("op2")> _
        Public Property My_Settings_TREDBordi As Boolean
        <Xml.Serialization.XmlAttribute("op3")> _
      Public Property My_Settings_TREDGriglia As Boolean
        <Xml.Serialization.XmlAttribute("op4")> _
       Public Property My_Settings_TREDNomi As Boolean
        <Xml.Serialization.XmlAttribute("op5")> _
       Public Property My_Settings_TREDOmbra As Boolean
        ''' <summary>
        ''' Opacity, separation and view are Integers among the Boolean flags. Their permitted
        ''' ranges are not enforced here.
        ''' </summary>
        <Xml.Serialization.XmlAttribute("op6")> _
        Public Property My_Settings_TREDOpacità As Integer
        <Xml.Serialization.XmlAttribute("op7")> _
      Public Property My_Settings_TREDSepara As Integer
        <Xml.Serialization.XmlAttribute("op8")> _
       Public Property My_Settings_TREDSeparare As Boolean
        <Xml.Serialization.XmlAttribute("op9")> _
       Public Property My_Settings_TREDSfondo As Boolean
        <Xml.Serialization.XmlAttribute("op10")> _
       Public Property My_Settings_TREDSolido As Boolean
        <Xml.Serialization.XmlAttribute("op11")> _
        Public Property My_Settings_TREDVista As Integer
        <Xml.Serialization.XmlAttribute("op12")> _
       Public Property My_Settings_TRED_gEO As Boolean
        <Xml.Serialization.XmlAttribute("op13")> _
      Public Property My_Settings_TREDLineeNascoste As Boolean
        <Xml.Serialization.XmlAttribute("op14")> _
      Public Property My_Settings_TREDEdificioGrigio As Boolean
        <Xml.Serialization.XmlAttribute("op15")> _
       Public Property My_Settings_ColoriStrutture As Integer
        <Xml.Serialization.XmlAttribute("op16")> _
       Public Property My_Settings_Proiezione3D As Integer
        <Xml.Serialization.XmlAttribute("op17")> _
       Public Property My_Settings_AttenuaSfondo As Boolean
        <Xml.Serialization.XmlAttribute("op18")> _
   Public Property My_Settings_AttenuaSfondo_Colore As Integer

        <Xml.Serialization.XmlAttribute("op19")> _
           Public Property My_Settings_SunChart As Boolean
        <Xml.Serialization.XmlAttribute("op20")> _
           Public Property My_Settings_TREDLivelli As Boolean
        <Xml.Serialization.XmlAttribute("op21")> _
       Public Property My_Settings_TREDBase As Boolean
        ''' <summary>
        ''' The sun chart position and radius are Singles, stored as op22 to op24. SunChart_Fatto is
        ''' stored separately, as op25.
        ''' </summary>
        <Xml.Serialization.XmlAttribute("op22")> _
          Public Property SunChart_x As Single
        <Xml.Serialization.XmlAttribute("op23")> _
          Public Property SunChart_y As Single
        <Xml.Serialization.XmlAttribute("op24")> _
        Public Property SunChart_R As Single
        <Xml.Serialization.XmlAttribute("op25")> _
        Public Property SunChart_Fatto As Boolean
        <Xml.Serialization.XmlAttribute("op26")> _
       Public Property My_Settings_TREDNomi_Quali As Integer
        <Xml.Serialization.XmlAttribute("op27")> _
       Public Property My_Settings_Abaco As Boolean
        ''' <summary>
        ''' The light colour is a Color marked XmlIgnore. It is therefore not stored with the op
        ''' attributes, and the numbering goes straight from op27 to op28 around it.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()>
        Public Property My_Settings_TREDColoreLuce As Color
        <Xml.Serialization.XmlAttribute("op28")> _
        Public Property My_Settings_CameraX As Double
        <Xml.Serialization.XmlAttribute("op29")> _
           Public Property My_Settings_CameraY As Double
        <Xml.Serialization.XmlAttribute("op30")> _
       Public Property My_Settings_CameraZ As Double

#End Region

#Region "ELEMENTI"

        ''' <summary>
        ''' XmlArray wraps the collection in an element named d1, and XmlArrayItem names each entry
        ''' d. Viste and Luci repeat this pattern under d17 and d18, sharing the item name d inside
        ''' distinct wrappers.
        ''' </summary>
        <Xml.Serialization.XmlArray(elementName:="d1")> _
              <Xml.Serialization.XmlArrayItem(elementName:="d")> _
        Public Property PianiDiTAglio As PianiDiSezione

        <Xml.Serialization.XmlArray(elementName:="d17")> _
          <Xml.Serialization.XmlArrayItem(elementName:="d")> _
        Public Property Viste As Viste

        <Xml.Serialization.XmlArray(elementName:="d18")> _
            <Xml.Serialization.XmlArrayItem(elementName:="d")> _
        Public Property Luci As Luci

#End Region


#Region "PARTE_GRAFICA"
        ''' <summary>
        ''' Tiene in memoria tutti gli archivi dello standard IFC
        ''' </summary>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlElement("d2")> _
        Public Property IFC As IFC


        ''' <summary>
        ''' Contiene la lista di collegamenti userFriendly per Xml
        ''' </summary>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()>
        Public Property GliSnaps As Snapss

        ''' <summary>
        ''' Imposta il filo fisso delle pareti quindi della posizione ottimale calcolata all'inserimento (facciata esterna).
        ''' </summary>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlAttribute("d3")> _
           Public Property FiloFisso As ElementiGrafici.Struttura.E_TIPO_ALLINEAMENTO

        ''' <summary>
        ''' Contiene la lista di tutti gli elementi grafici (testi_tracce_e_simboli) gestiti col comando misure_rapide e da solo per ora
        ''' </summary>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()>
        Public Property ElementiGraficiPrimitivi As List(Of ElementiGrafici.Primitiva)


        ''' <summary>
        ''' Imposta la visualizzazione delle strutture al netto (ridisegna a seconda se siano o meno INTONACATE)
        ''' </summary>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlAttribute("d4")> _
            Public Property AlNetto As Boolean

        ''' <summary>
        ''' Imposta la tilt del piano per la gestione al tepiade in float in decimali di radianti non gradi
        ''' </summary>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlAttribute("d5")> _
            Public Property AngoloOrientamento As Single

        ''' <summary>
        ''' Imposta se i righelli riga di quota xy sono visibili
        ''' </summary>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlAttribute("d6")> _
         Public Property RighelliON As Boolean

        ''' <summary>
        ''' Imposta se il disegno va col grid
        ''' </summary>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlAttribute("d7")> _
         Public Property GridON As Boolean

        ''' <summary>
        ''' Imposta la visibilita o meno del grid nel disegno (cioe se si vede e anche se si disegna su di esso)
        ''' </summary>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlAttribute("d8")> _
            Public Property GridSHOW As Boolean

        ''' <summary>
        ''' Griglia sull'asse y
        ''' </summary>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlAttribute("d9")> _
         Public Property GridY As Single

        ''' <summary>
        ''' Griglia sull'asse x
        ''' </summary>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlAttribute("d10")> _
        Public Property GridX As Single

        ''' <summary>
        ''' Imposta se la griglia e quadrata
        ''' </summary>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlAttribute("d11")> _
        Public Property GridQuad As Boolean

        ''' <summary>
        ''' Imposta il sistema di riferimento per il disegno grafico Dxy (spostamento orizzontale e verticale)
        ''' </summary>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlAttribute("d12")> _
            Public Property Dx As Single

        ''' <summary>
        ''' Imposta il sistema di riferimento per il disegno grafico Dxy (spostamento orizzontale e verticale)
        ''' </summary>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlAttribute("d13")> _
            Public Property Dy As Single


        ''' <summary>
        ''' OxZ and OyZ continue the d series after Dy's d13, and Scala takes d16. Each name in the
        ''' series must stay unique among this element's attributes so that values do not collide.
        ''' </summary>
        <Xml.Serialization.XmlAttribute("d14")> _
           Public Property OxZ As Single

        ''' <summary>
        ''' OyZ is a Single like OxZ. Neither has a range or default set in this file.
        ''' </summary>
        <Xml.Serialization.XmlAttribute("d15")> _
        Public Property OyZ As Single

        ''' <summary>
        ''' Imposta la scala al valore float 
        ''' </summary>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlAttribute("d16")> _
           Public Property Scala As Single


#Region "SNAP"

        ''' <summary>
        ''' The snap options use a separate s series, s1 to s10. DimCursore (s7) is the one Single
        ''' among these Boolean flags.
        ''' </summary>
        <Xml.Serialization.XmlAttribute("s1")> _
      Public Property SnapGriglia As Boolean
        <Xml.Serialization.XmlAttribute("s2")> _
        Public Property SnapMagnete As Boolean
        <Xml.Serialization.XmlAttribute("s3")> _
          Public Property SnapDXF As Boolean
        <Xml.Serialization.XmlAttribute("s4")> _
          Public Property SnapGUIDE As Boolean
        <Xml.Serialization.XmlAttribute("s5")> _
          Public Property SnapOGGETTI As Boolean
        <Xml.Serialization.XmlAttribute("s6")> _
          Public Property SnapVICINO As Boolean
        <Xml.Serialization.XmlAttribute("s7")> _
           Public Property DimCursore As Single
        ''' <summary>
        ''' SnapORTHO has X and Y counterparts stored as s9 and s10. Any rule about how the three
        ''' combine is not enforced here.
        ''' </summary>
        <Xml.Serialization.XmlAttribute("s8")> _
       Public Property SnapORTHO As Boolean
        <Xml.Serialization.XmlAttribute("s9")> _
       Public Property SnapORTHO_X As Boolean
        <Xml.Serialization.XmlAttribute("s10")> _
       Public Property SnapORTHO_Y As Boolean
#End Region
#End Region


#Region "Trasporto_verticale"

        ''' <summary>
        ''' The stairlifts and elevators each get their own wrapper element, t1 and t2. Both use the
        ''' item name t inside their wrappers.
        ''' </summary>
        <Xml.Serialization.XmlArray(elementName:="t1")> _
        <Xml.Serialization.XmlArrayItem(elementName:="t")> _
        Public Property Trasporto_MontaScale As MontaScale

        <Xml.Serialization.XmlArray(elementName:="t2")> _
        <Xml.Serialization.XmlArrayItem(elementName:="t")> _
        Public Property Trasporto_Ascensori As Ascensori


#End Region

    End Class
End Namespace
