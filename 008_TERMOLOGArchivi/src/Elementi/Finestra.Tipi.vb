' Holds the value types and enumerations nested in Finestra: structures for the spacer, the frame
' and a glazing-type entry, plus enum lists for glazing, coatings, frame material, shapes,
' closures and permeability class. TELAIO works from IDMateriale, which folds the material enum
' and the UNI_10077 flag into a numeric code from 0 to 4. DescrizioneMateriale, DescrizioneTipo,
' CategoriaMateriale and CodiceCasaClima all branch on that code, so changing the mapping changes
' all four. DescrizioneEstesa is built from the material and subtype texts.
Imports TERMOLOG.Archivi
Imports System.ComponentModel

Namespace Global.TERMOLOG.Archivi.Elementi

  Partial Public Class Finestra
    Inherits Base

    ''' <summary>
    ''' Marked serializable along with the frame and solar structures, so renaming or retyping a
    ''' field changes the shape of any serialized copy.
    ''' </summary>
    <Serializable()>
    Public Structure DISTANZIATORE
      ''' <summary>
      ''' Only METALLO reads as metal in DescrizioneEstesa; any other value, including an undefined
      ''' integer, reads as plastic.
      ''' </summary>
      Public indexDistanziatore As E_DISTANZIATORE
      Public psiG As Double

      Public ReadOnly Property DescrizioneEstesa As String
        Get
          Return "Distanziatore in " & IIf(indexDistanziatore = E_DISTANZIATORE.METALLO, "metallo", "plastica")
        End Get
      End Property

      Public ReadOnly Property CodiceCasaClima As String
        Get
          ' Joins the enum member name and psiG with a pipe. For example, PLASTICA and 0.041 give
          ' "PLASTICA|0.04". N2 rounds to two decimals with the current culture's separators, so
          ' the text differs between locales.
          Return String.Format("{0}|{1}", indexDistanziatore, psiG.ToString("N2"))
        End Get
      End Property
    End Structure

    <Serializable()>
    Public Structure TELAIO
      Public indexMateriale As E_TIPO_MATERIALE_TELAIO
      ''' <summary>
      ''' Subtype index whose meaning depends on IDMateriale; DescrizioneTipo shows the range each
      ''' code accepts.
      ''' </summary>
      Public indexTipo As Integer
      Public Spessore As Double
      Public Uf As Double
      ''' <summary>
      ''' Selects which material-to-code table IDMateriale uses.
      ''' </summary>
      Public UNI_10077 As Boolean
      Public LarghezzaVisibile As Double

      Public ReadOnly Property DescrizioneEstesa As String
        Get
          Return String.Format("Telaio in {0} {1}", DescrizioneMateriale, DescrizioneTipo)
        End Get
      End Property

      ''' <summary>
      ''' Converts indexMateriale to the code shared by the other properties. With UNI_10077 set,
      ''' the five base materials keep their own value. Without it, METALLO_LEGNO becomes 4 and
      ''' METALLO is not matched. Members 5 to 7 appear in neither table, so they and any unmatched
      ''' value reach the final Return 0, the same code as POLIURETANO.
      ''' </summary>
      Public ReadOnly Property IDMateriale As Integer
        Get
          If UNI_10077 Then
            Select Case indexMateriale
              Case E_TIPO_MATERIALE_TELAIO.POLIURETANO
                Return 0
              Case E_TIPO_MATERIALE_TELAIO.PVC_PROFILO_VUOTO
                Return 1
              Case E_TIPO_MATERIALE_TELAIO.LEGNO
                Return 2
              Case E_TIPO_MATERIALE_TELAIO.METALLO_LEGNO
                Return 3
              Case E_TIPO_MATERIALE_TELAIO.METALLO
                Return 4
            End Select
          Else
            Select Case indexMateriale
              Case E_TIPO_MATERIALE_TELAIO.POLIURETANO
                Return 0
              Case E_TIPO_MATERIALE_TELAIO.PVC_PROFILO_VUOTO
                Return 1
              Case E_TIPO_MATERIALE_TELAIO.LEGNO
                Return 2
              Case E_TIPO_MATERIALE_TELAIO.METALLO_LEGNO
                Return 4
            End Select
          End If
          Return 0
        End Get
      End Property

      Public ReadOnly Property DescrizioneMateriale As String
        Get
          Select Case IDMateriale
            Case 0
              Return "Poliuretano"
            Case 1
              Return "PVC profilo vuoto"
            Case 2
              Return "Legno"
            Case 3
              Return "Metallo-Legno"
            Case 4
              Return "Metallo"
            Case Else
              Return String.Empty
          End Select
        End Get
      End Property

      ''' <summary>
      ''' Picks the subtype text from IDMateriale and indexTipo: PVC (code 1) with indexTipo 2 gives
      ''' "con cinque camere". Code 0 ignores indexTipo. An indexTipo outside a code's cases leaves
      ''' the inner Select and returns the empty string at the end.
      ''' </summary>
      Public ReadOnly Property DescrizioneTipo As String
        Get
          Select Case IDMateriale
            Case 0
              Return "con anima di metallo"
            Case 1
              Select Case indexTipo
                Case 0
                  Return "con due camere"
                Case 1
                  Return "con tre camere"
                Case 2
                  Return "con cinque camere"
                Case 3
                  Return "con sei camere"
              End Select
            ' Codes 2 and 3 share the hardwood/softwood choice.
            Case 2, 3
              Select Case indexTipo
                Case 0
                  Return "in legno duro"
                Case 1
                  Return "in legno tenero"
              End Select
            Case 4
              Select Case indexTipo
                Case 0
                  Return "con taglio termico"
                Case 1
                  Return "senza taglio termico"
              End Select
            Case Else
              Return String.Empty
          End Select
          Return String.Empty
        End Get
      End Property

      ''' <summary>
      ''' Codes 2 and 3 both give Legno. IDMateriale only returns 0 to 4, so Altro is never reached
      ''' through it.
      ''' </summary>
      Public ReadOnly Property CategoriaMateriale As Materiale.CATEGORIA_CAM
        Get
          Select Case IDMateriale
            Case 0
              Return Materiale.CATEGORIA_CAM.Poliuretano_espanso
            Case 1
              Return Materiale.CATEGORIA_CAM.Plastica
            Case 2
              Return Materiale.CATEGORIA_CAM.Legno
            Case 3
              Return Materiale.CATEGORIA_CAM.Legno
            Case 4
              Return Materiale.CATEGORIA_CAM.Ghisa_ciclo_intergale
            Case Else
              Return Materiale.CATEGORIA_CAM.Altro
          End Select
        End Get
      End Property

      Public ReadOnly Property CodiceCasaClima As String
        Get
          ' Four pipe-separated fields: the code, indexTipo, and the two measures with two
          ' decimals in the current culture. Code 2, indexTipo 1, LarghezzaVisibile 78 and Uf 1.3
          ' give "2|1|78.00|1.30" where the decimal mark is a point.
          Return String.Format("{0}|{1}|{2}|{3}", IDMateriale, indexTipo, LarghezzaVisibile.ToString("N2"), Uf.ToString("N2"))
        End Get
      End Property
    End Structure

    ''' <summary>
    ''' Pairs a glazing type with a number and has no behaviour of its own.
    ''' </summary>
    <Serializable()>
    Public Structure COEFF_TRASM_SOLARE
      Public indexTipoVetro As E_TIPO_VETRO
      Public g_gl_n As Double
    End Structure

    ''' <summary>
    ''' Numeric values match the class number, with 0 for a class not declared.
    ''' </summary>
    Public Enum E_CLASSE_PERMEABILITA
      <Description("Non dichiarato")>
      ND = 0
      <Description("Classe 1")>
      Classe1 = 1
      <Description("Classe 2")>
      Classe2 = 2
      <Description("Classe 3")>
      Classe3 = 3
      <Description("Classe 4")>
      Classe4 = 4
    End Enum

    ''' <summary>
    ''' Two members; DISTANZIATORE compares only against METALLO.
    ''' </summary>
    Public Enum E_DISTANZIATORE
      <Description("Metallo")>
      METALLO = 0
      <Description("Plastica")>
      PLASTICA = 1
    End Enum

    Public Enum E_POSIZIONEF
      SOPRA = 0
      SOTTO = 1
    End Enum

    Public Enum E_TIPO_CHIUSURA
      Alluminio = 0
      PlasticaSenzaSchiuma = 1
      PlasticaConSchiuma = 2
      Legno = 3
      Nessuna = 4
        ' named by the gbXML importer (016)
        TP1_AVVOLG = 5
        TP0_TAPK = 6
    End Enum

    ''' <summary>
    ''' Values are explicit and contiguous from 0 to 15, so stored integers keep pointing at the
    ''' same shape as long as no number is reassigned.
    ''' </summary>
    Public Enum E_TIPO_FINESTRA
      E_RETTANGOLARE = 0
      E_TRAPEZIO_SIMMETRICO = 1
      E_TRAPEZIO = 2
      E_TRIANGOLO = 3
      E_POLIGONALE = 4
      E_CIRCOLARE = 5
      E_ELLITTICA = 6
      E_OVALE = 7
      E_ARCO_TUTTO_SESTO = 8
      E_ARCO_SESTO_ACUTO = 9
      E_ARCO_RIBASSATO = 10
      E_ARCO_TRIANGOLARE = 11
      E_VALORI_UTENTE = 12
      MaggiorRespingenza = 13
      ' named by 021's window dialog: the double and triple sliding window
      SCORREVOLE_DOPPIO = 14
      SCORREVOLE_TRIPLO = 15
    End Enum

    ''' <summary>
    ''' TELAIO.IDMateriale handles only values 0 to 4; values 5 to 7 end up with code 0 there.
    ''' </summary>
    Public Enum E_TIPO_MATERIALE_TELAIO
      <Description("Poliuretano")>
      POLIURETANO = 0
      <Description("PVC profilo vuoto")>
      PVC_PROFILO_VUOTO = 1
      <Description("Legno")>
      LEGNO = 2
      <Description("Metallo-Legno")>
      METALLO_LEGNO = 3
      <Description("Metallo")>
      METALLO = 4
            ' named by part 024 (PDC)
            METALLO_TAGLIO_TERMICO = 5
      ' used by 021 clStampaAsseverazione.PortaleEneaUI.vb
      pvc_rinf_acciaio = 6
      altre = 7
    End Enum

    ''' <summary>
    ''' Each member carries a Description label, readable through DescriptionAttribute, with the
    ''' Italian text for the coating.
    ''' </summary>
    Public Enum E_TIPO_RIVESTIMENTO_VETRO
      <Description("Vetro elettrocromico")>
      ABSORBING_ELECTROCHROMIC = 0
      <Description("Argento singolo strato")>
      DOUBLE_SILVER = 1
      <Description("Assorbente grigio o verde")>
      ABSORBING_GRAY_OR_GREEN = 2
      <Description("Argento doppio strato")>
      SINGLE_SILVER = 3
      <Description("Diossido di stagno SnO2,SnO2/SiO2")>
      SNO2 = 4
      <Description("Antiriflesso SiO")>
      ANTIREFLECTION = 5
      <Description("Vetro chiaro")>
      CLEAR_GLASS = 6
      <Description("a-Si/SiO2")>
      A_SI_SIO2 = 7
      <Description("Ossido di titanio")>
      TITANIUM_OXIDE = 8
      <Description("Nitruro di titanio TiN")>
      TITANIUM_NITRIDE = 9
      <Description("Acciaio inossidabile")>
      STAINLESS_STEEL = 10
      <Description("TiN/SS")>
      TIN_SS = 11
      <Description("a-Si")>
      A_SI = 12
    End Enum

    ''' <summary>
    ''' Distinct from E_TIPO_FINESTRA: E_RETTANGOLARE is 0 in both, but E_TRIANGOLO is 1 here and 3
    ''' there, so values must not be cast between the two enums.
    ''' </summary>
    Public Enum E_TIPO_SOPRALUCE
      E_RETTANGOLARE = 0
      E_TRIANGOLO = 1
      E_ARCO = 2
    End Enum

    ''' <summary>
    ''' Members 0 to 5 carry Description labels and 6 to 13 have none, so code reading the attribute
    ''' finds nothing for the later ones.
    ''' </summary>
    Public Enum E_TIPO_VETRO
      <Description("Vetro singolo")>
      VETRO_SINGOLO = 0
      <Description("Doppio vetro normale")>
      DOPPIO_VETRO_NORMALE = 1
      <Description("Doppio vetro con rivestimento basso-emissivo")>
      DOPPIO_VETRO_CON_RIVESTIMENTO_BASSO_EMISSIVO = 2
      <Description("Triplo vetro normale")>
      TRIPLO_VETRO_NORMALE = 3
      <Description("Triplo vetro con doppio rivestimento basso-emissivo")>
      TRIPLO_VETRO_CON_DOPPIO_RIVESTIMENTO_BASSO_EMISSIVO = 4
      <Description("Doppia finestra")>
      DOPPIA_FINESTRA = 5
      ' named by part 016 (IG)
      SINGOLO_CHIARO = 6
        ' named by the gbXML importer (016)
        VT_SL1_TT0765 = 7
        VT_SL2_TT0675 = 8
        VT_SL3_TT0603 = 9
        VT_SL4_TT063 = 10
        VT_SL5_TT0036 = 11
      ' used by 021 clStampaAsseverazione.PortaleEneaUI.vb (vacuum glazing)
      vuoto_bassoemissivo = 12
      vuoto_normale = 13
    End Enum

  End Class

End Namespace
