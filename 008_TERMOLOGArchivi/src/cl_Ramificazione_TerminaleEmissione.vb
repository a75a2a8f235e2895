' Holds the design data of one heat-emission terminal, derives its emitted power from a power-law
' curve, and moves that data between three forms: a hand-written XML element, enum/label pairs for
' UI lists, and an argument file for the CENED service. Calcola fills B, Fi_primo_des and Fi_des
' from the nominal data when boolRicavaB is set, and Potenza_nominale_Cened20 and ToXML_Cened20
' then read those results. WriteXml and ReadXml share one element layout and one set of default
' values. WriteXml leaves out each optional element that holds its default, and ReadXml restores
' those defaults before reading, so the two must change together. The constructor and Clone each
' give the instance a fresh GUID.
Imports TERMOLOG.Strumenti.Programma
Imports System.Xml
Imports System.Xml.Serialization
Imports RensaTra.Serializzatore

''' <summary>
''' The XmlRoot name applies only to XmlSerializer; the hand-written ReadXml and WriteXml below use
''' the element name cl_Ramificazione_H_TerminaleEmissione instead.
''' </summary>
<Serializable()> _
<XmlRoot("TerminaleEmis")> _
Public Class cl_Ramificazione_TerminaleEmissione
    Implements ICloneable


#Region "Proprieta"
#Region "Proprieta Riferimento"
    ''' <summary>
    ''' Identificativo oggetto
    ''' </summary>
    ''' <remarks></remarks>
    Public Property GUID As String = ""
    ''' <summary>_Nome del terminale di emissione.</summary>
    Public Property Nome As String = ""
    ''' <summary>Restituisce la proprieta Nome.ToString</summary>
    ReadOnly Property NameProperty() As Object
        Get
            ' Returns the Nome string itself, typed as Object.
            Return Nome
        End Get
    End Property
#End Region
    ''' <summary>_enumerazione della grandezza preferenziale per l'utente</summary>
    Public Property cmbGrandezzaNota As E_GRANDEZZA_NOTA = E_GRANDEZZA_NOTA.T_DI_RITORNO
    ''' <summary>Esponente della curva esponenziale che individua il rendimento in oggetto.</summary>
    Public Property Esponente_curva As Double
    ''' <summary>Potenza termica nominale. Dichiarare 0 se ricavata successivamente.</summary>
    Public Property Potenza_termica_nominale As Double
    ''' <summary>Differenza di temperatura media tra il fluido termovettore e l'ambiente in condizioni nominali di progetto espressa in gradi centigradi.</summary>
    Public Property Differenza_T_media_fluido_ambiente As Double
    ''' <summary>Temperatura di mandata espressa in gradi centigradi.</summary>
    Public Property T_mandata As Double
    ''' <summary>Portata massica del fluido termovettore.</summary>
    Public Property Portata_massica_fluido_termovettore As Double
    ''' <summary>Portata massica di progetto.</summary>
    Public Property Portata_massica_progetto As Double
    ''' <summary>Temperatura di riorno espressa in gradi centigradi.</summary>
    Public Property T_ritorno As Double
    ''' <summary>Bool ricavo B: Vero: Ricava e sostituisce B. Falso: usa B manuale</summary>
    Public Property boolRicavaB As Boolean = True
    ''' <summary>Coefficiente Ricavato attraverso le formule. Da dichiarare 0 se ricavato successivamente </summary>
    Public Property B As Double
    ''' <summary>Potenza nominale ricavata _dalle formule e non modificata</summary>
    Public Property Fi_primo_des As Double
    ''' <summary>Coeff moltiplicativo della Potenza Termica calcolata con le formule</summary>
    Public Property CoeffMolt As Double
    ''' <summary>Potenza termica utile nominale di progetto da dichiarare 0 se, per il tipo di terminale di emissione selezionato, calcolata dalle formule riportate al paragrafo 5.4, $\bf{B=0}$ e $\bf{\Phi^{\prime}_{em,des}}$=0 e sempre da dichiarare in input se la modulazione avviene tramite ventilazione.</summary>
    Public Property Fi_des As Double
    ''' <summary>_TIPO DI TERMINALE DI EMISSIONE, con un sistema di emissione > 4</summary>
    Public Property tipoTerminaleMagg4 As cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4
    ''' <summary>_TIPO DI TERMINALE DI EMISSIONE, con un sistema di emissione <= 4</summary>
    Public Property tipoTerminaleMin4 As cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4
    ''' <summary>Destinazione d'uso</summary>
    Public Property destinazioneUso As Integer
    ''' <summary>Locale del terminale</summary>
    Public Property Locale As String
    ''' <summary>GUID del Locale</summary>
    Public Property LocaleGUID As String
    ''' <summary>True se il grafico del componente e visibile</summary>
    Public Property Grafico As Boolean
    ''' <summary>Tag assegnato al singolo componente</summary>
    Public Property Tag As String
    ''' <summary>Potenza nominale da esportare</summary>
    Public ReadOnly Property Potenza_nominale_Cened20 As Double
        Get
            ' With boolRicavaB set, the power is recomputed as Fi_primo_des times CoeffMolt,
            ' without the three-decimal rounding that Calcola applies to Fi_des. Otherwise the
            ' manually entered Fi_des is used. Example: Fi_primo_des 872.0634 and CoeffMolt 1 give
            ' 872.0634 here, while Fi_des holds 872.063.
            If boolRicavaB Then
                Return Fi_primo_des * CoeffMolt
            Else
                Return Fi_des
            End If
        End Get
    End Property
#Region "Riservati a Terminale di Emiss di Tipo Ventilatore"
  ''' <summary>
  ''' Indica se il terminale di emissione e del tipo Ventilatore e quindi senza metodo di regolazione: Vero: senza regolazione. Falso: Con regolazione
  ''' </summary>
  ''' <remarks></remarks>
    Public Property boolSenzaRegolazione As Boolean = False
    ''' <summary>
    ''' Metodo di controllo e regolazione utilizzato per il terminale di emissione di calore in ambiente nei sistemi ad acqua che modificano la temperatura dell'aria
    ''' </summary>
    ''' <remarks></remarks>
    Public Property cmbRegolazione As E_REGOLAZIONE = E_REGOLAZIONE.MODULANTE
    ''' <summary>
    ''' Modulante Modulazione: Modulazione_di_portata = 0 Oppure Modulazione_temperatura_di_mandata_per_miscela= 1 
    ''' </summary>
    ''' <remarks></remarks>
    Public Property cmbModulante_PotenzaPer As E_MODULANTE_POTENZA_PER = E_MODULANTE_POTENZA_PER.Modulazione_di_portata
    ''' <summary>
    ''' Modulante Caratteristica della valvola: ValvolaDeviatriceMandata=0, ValvolaMiscelatricediRitorno=1, ValvolaModulante=2, ValvolaModulanteConBypass=3
    ''' </summary>
    ''' <remarks></remarks>
    Public Property cmbModulante_CaratteristicaValvola As E_MODULANTE_CARATTERISTICA_VALVOLA = E_MODULANTE_CARATTERISTICA_VALVOLA.Valvola_deviatrice_sulla_mandata
    ''' <summary>
    ''' On Off Caratteristica della valvola: ValvolaIntercettazione=0, ValvolaTreVie=1
    ''' </summary>
    ''' <remarks></remarks>
    Public Property cmbOnOff_CaratteristicaValvola As E_ON_OFF_CARATTERISTICA_VALVOLA = E_ON_OFF_CARATTERISTICA_VALVOLA.Valvola_di_intecettazione
    ''' <summary>
    ''' Caratteristica circuito ByPass: NessunBypass=0, ByPass=1, Deviatrice=2
    ''' </summary>
    ''' <remarks></remarks>
    Public Property cmbOnOff_CircuitoByPass As E_ON_OFF_CIRCUITO_BYPASS = E_ON_OFF_CIRCUITO_BYPASS.Senza_circuito_di_bypass
    ''' <summary>
    ''' Bool con Valvola termostatica prevista in ambiente: Vero: con valvola nell'ambiente. Falso
    ''' </summary>
    ''' <remarks></remarks>
    Public Property boolConValvolaTermostatica As Boolean = False
#End Region
    ''' <summary>Output H : memorizza i risultati principali associati alla Ramificazione H</summary>
    Public Property outEMI_H As New cl_Ramificazione_H_OUTPUT_TerminaleEmissione

#End Region


#Region "Enumerativi"
  ''' <summary>
  ''' Members take the values PORTATA_MASSICA 0, T_DI_RITORNO 1 and POTENZA 2. WriteXml stores the
  ''' integer, so reordering the members changes what saved files mean.
  ''' </summary>
  Public Enum E_GRANDEZZA_NOTA
    PORTATA_MASSICA
        T_DI_RITORNO
        POTENZA
    End Enum
  ''' <summary>
  ''' WriteXml stores these values 0 to 2 as integers and leaves out 0, which ReadXml restores as
  ''' the default.
  ''' </summary>
  Public Enum E_ON_OFF_CIRCUITO_BYPASS
    Senza_circuito_di_bypass
    Circuito_di_bypass_sulla_mandata
    Valvola_deviatrice_on_off_sulla_mandata
  End Enum
  ''' <summary>
  ''' Maps a list label back to the enum by exact text match. Any other text falls through the
  ''' Select, and the function then returns the default value, Senza_circuito_di_bypass.
  ''' </summary>
  Public Shared Function ON_OFF_CIRCUITO_BYPASS_DaStringAEnum(ByVal E As String) As E_ON_OFF_CIRCUITO_BYPASS
        On Error Resume Next
        Select Case E
            Case "Senza circuito di bypass"
                Return E_ON_OFF_CIRCUITO_BYPASS.Senza_circuito_di_bypass
            Case "Circuito di bypass sulla mandata"
                Return E_ON_OFF_CIRCUITO_BYPASS.Circuito_di_bypass_sulla_mandata
            Case "Valvola deviatrice on-off sulla mandata"
                Return E_ON_OFF_CIRCUITO_BYPASS.Valvola_deviatrice_on_off_sulla_mandata
        End Select
    End Function
    ''' <summary>
    ''' Inverse of the function above. The labels must stay identical to the ones it matches, or a
    ''' round trip through the UI list falls back to the default member.
    ''' </summary>
    Public Shared Function ON_OFF_CIRCUITO_BYPASS_DaEnumAString(ByVal E As E_ON_OFF_CIRCUITO_BYPASS) As String
        On Error Resume Next
        Select Case E
            Case E_ON_OFF_CIRCUITO_BYPASS.Senza_circuito_di_bypass
                Return "Senza circuito di bypass"
            Case E_ON_OFF_CIRCUITO_BYPASS.Circuito_di_bypass_sulla_mandata
                Return "Circuito di bypass sulla mandata"
            Case E_ON_OFF_CIRCUITO_BYPASS.Valvola_deviatrice_on_off_sulla_mandata
                Return "Valvola deviatrice on-off sulla mandata"
        End Select
    End Function
  ''' <summary>
  ''' Members 0 to 5 are numbered implicitly up to the explicit SIMMETRICA = 6, so the numbering has
  ''' no gap. Only members 0 to 5 have labels in the converters below.
  ''' </summary>
  Public Enum E_MODULANTE_CARATTERISTICA_VALVOLA
    Valvola_deviatrice_sulla_mandata
    Valvola_miscelatrice_sul_ritorno
    Valvola_modulante
    Valvola_modulante_con_circuito_di_bypass
    Valvola_miscelatrice_sulla_mandata
    Valvola_deviatrice_sul_ritorno
      ' named by 021's UNI/TS 11300 calculation
      SIMMETRICA = 6
      LINEARE = 7
      EQUI_PERCENTUALE = 8
      PROPOREVLARIX = 9
      ' named by 021's emission-terminal dialog (frmTerminaliEmissione_2013)
      COSTANTE = 10
      QUADRATICA = 11
  End Enum
  ''' <summary>
  ''' Unknown labels yield Valvola_deviatrice_sulla_mandata, the zero member. No label maps to the
  ''' members from 6 up.
  ''' </summary>
  Public Shared Function MODULANTE_CARATTERISTICA_VALVOLA_DaStringAEnum(ByVal E As String) As E_MODULANTE_CARATTERISTICA_VALVOLA
        On Error Resume Next
        Select Case E
            Case "Valvola deviatrice sulla mandata"
                Return E_MODULANTE_CARATTERISTICA_VALVOLA.Valvola_deviatrice_sulla_mandata
            Case "Valvola miscelatrice sul ritorno"
                Return E_MODULANTE_CARATTERISTICA_VALVOLA.Valvola_miscelatrice_sul_ritorno
            Case "Valvola modulante"
                Return E_MODULANTE_CARATTERISTICA_VALVOLA.Valvola_modulante
            Case "Valvola modulante con circuito di bypass"
                Return E_MODULANTE_CARATTERISTICA_VALVOLA.Valvola_modulante_con_circuito_di_bypass
            Case "Valvola miscelatrice sulla mandata"
                Return E_MODULANTE_CARATTERISTICA_VALVOLA.Valvola_miscelatrice_sulla_mandata
            Case "Valvola deviatrice sul ritorno"
                Return E_MODULANTE_CARATTERISTICA_VALVOLA.Valvola_deviatrice_sul_ritorno
        End Select
    End Function
    ''' <summary>
    ''' Members from SIMMETRICA up have no case here, so the function returns Nothing for them.
    ''' </summary>
    Public Shared Function MODULANTE_CARATTERISTICA_VALVOLA_DaEnumAString(ByVal E As E_MODULANTE_CARATTERISTICA_VALVOLA) As String
        On Error Resume Next
        Select Case E
            Case E_MODULANTE_CARATTERISTICA_VALVOLA.Valvola_deviatrice_sulla_mandata
                Return "Valvola deviatrice sulla mandata"
            Case E_MODULANTE_CARATTERISTICA_VALVOLA.Valvola_miscelatrice_sul_ritorno
                Return "Valvola miscelatrice sul ritorno"
            Case E_MODULANTE_CARATTERISTICA_VALVOLA.Valvola_modulante
                Return "Valvola modulante"
            Case E_MODULANTE_CARATTERISTICA_VALVOLA.Valvola_modulante_con_circuito_di_bypass
                Return "Valvola modulante con circuito di bypass"
            Case E_MODULANTE_CARATTERISTICA_VALVOLA.Valvola_miscelatrice_sulla_mandata
                Return "Valvola miscelatrice sulla mandata"
            Case E_MODULANTE_CARATTERISTICA_VALVOLA.Valvola_deviatrice_sul_ritorno
                Return "Valvola deviatrice sul ritorno"
        End Select
    End Function
  Public Enum E_ON_OFF_CARATTERISTICA_VALVOLA
    Valvola_di_intecettazione
    Valvola_a_tre_vie
  End Enum
  ''' <summary>
  ''' Unmatched text returns Valvola_di_intecettazione, the zero member. The label text must match
  ''' the one in the function below character for character.
  ''' </summary>
  Public Shared Function ON_OFF_CARATTERISTICA_VALVOLA_DaStringAEnum(ByVal E As String) As E_ON_OFF_CARATTERISTICA_VALVOLA
        On Error Resume Next
        Select Case E
            Case "Valvola a tre vie"
                Return E_ON_OFF_CARATTERISTICA_VALVOLA.Valvola_a_tre_vie
            Case "Valvola di intecettazione"
                Return E_ON_OFF_CARATTERISTICA_VALVOLA.Valvola_di_intecettazione
        End Select
    End Function
    Public Shared Function ON_OFF_CARATTERISTICA_VALVOLA_DaEnumAString(ByVal E As E_ON_OFF_CARATTERISTICA_VALVOLA) As String
        On Error Resume Next
        Select Case E
            Case E_ON_OFF_CARATTERISTICA_VALVOLA.Valvola_a_tre_vie
                Return "Valvola a tre vie"
            Case E_ON_OFF_CARATTERISTICA_VALVOLA.Valvola_di_intecettazione
                Return "Valvola di intecettazione"
        End Select
    End Function
  Public Enum E_MODULANTE_POTENZA_PER
    Modulazione_di_portata
    Modulazione_temperatura_di_mandata_per_miscela
  End Enum
  ''' <summary>
  ''' Unmatched text returns Modulazione_di_portata, the zero member.
  ''' </summary>
  Public Shared Function MODULANTE_POTENZA_PER_DaStringAEnum(ByVal E As String) As E_MODULANTE_POTENZA_PER
        On Error Resume Next
        Select Case E
            Case "Modulazione di portata"
                Return E_MODULANTE_POTENZA_PER.Modulazione_di_portata
            Case "Modulazione temperatura di mandata per miscela"
                Return E_MODULANTE_POTENZA_PER.Modulazione_temperatura_di_mandata_per_miscela
        End Select
    End Function
    Public Shared Function MODULANTE_POTENZA_PER_DaEnumAString(ByVal E As E_MODULANTE_POTENZA_PER) As String
        On Error Resume Next
        Select Case E
            Case E_MODULANTE_POTENZA_PER.Modulazione_di_portata
                Return "Modulazione di portata"
            Case E_MODULANTE_POTENZA_PER.Modulazione_temperatura_di_mandata_per_miscela
                Return "Modulazione temperatura di mandata per miscela"
        End Select
    End Function
  ''' <summary>
  ''' Members 0 to 3 carry labels, and the explicit values from 4 continue the numbering. MODULANTE
  ''' is 0, the value that WriteXml omits and ReadXml restores.
  ''' </summary>
  Public Enum E_REGOLAZIONE
    MODULANTE
    ON_OFF
    MODULANTE_SU_VENTILATORE
    PORTATA_TEMPERATURA_COSTANTI
      ' named by 021's UNI/TS 11300 calculation
      PRESCRITTA = 4
      TERMOSTATO_PWM = 5
      ' named by 021's emission-terminal dialog (frmTerminaliEmissione_2013)
      ON_OFF_TEMPERATURA_INTERNA = 6
      PROPOREVLARIX = 7
  End Enum
  ''' <summary>
  ''' Unmatched text returns MODULANTE. PRESCRITTA and the later members have no label, and
  ''' REGOLAZIONE_DaEnumAString returns Nothing for them.
  ''' </summary>
  Public Shared Function REGOLAZIONE_DaStringAEnum(ByVal E As String) As E_REGOLAZIONE
        On Error Resume Next
        Select Case E
            Case "Modulante"
                Return E_REGOLAZIONE.MODULANTE
            Case "On Off"
                Return E_REGOLAZIONE.ON_OFF
            Case "Modulante su ventilatore"
                Return E_REGOLAZIONE.MODULANTE_SU_VENTILATORE
            Case "Portata e temperatura costanti"
                Return E_REGOLAZIONE.PORTATA_TEMPERATURA_COSTANTI
        End Select
    End Function
    Public Shared Function REGOLAZIONE_DaEnumAString(ByVal E As E_REGOLAZIONE) As String
        On Error Resume Next
        Select Case E
            Case E_REGOLAZIONE.MODULANTE
                Return "Modulante"
            Case E_REGOLAZIONE.ON_OFF
                Return "On Off"
            Case E_REGOLAZIONE.MODULANTE_SU_VENTILATORE
                Return "Modulante su ventilatore"
            Case E_REGOLAZIONE.PORTATA_TEMPERATURA_COSTANTI
                Return "Portata e temperatura costanti"
        End Select
    End Function
  ''' <summary>
  ''' Only two labels exist, so POTENZA cannot be chosen through this pair, and
  ''' GRANDEZZA_NOTA_DaEnumAString returns Nothing for it. Unknown text returns PORTATA_MASSICA, the
  ''' zero member, not the property's default T_DI_RITORNO.
  ''' </summary>
  Public Shared Function GRANDEZZA_NOTA_DaStringAEnum(ByVal E As String) As E_GRANDEZZA_NOTA
        On Error Resume Next
        Select Case E
            Case "Portata massica"
                Return E_GRANDEZZA_NOTA.PORTATA_MASSICA
            Case "Temperatura di ritorno"
                Return E_GRANDEZZA_NOTA.T_DI_RITORNO
        End Select
    End Function
  Public Shared Function GRANDEZZA_NOTA_DaEnumAString(ByVal E As E_GRANDEZZA_NOTA) As String
        On Error Resume Next
        Select Case E
            Case E_GRANDEZZA_NOTA.PORTATA_MASSICA
                Return "Portata massica"
            Case E_GRANDEZZA_NOTA.T_DI_RITORNO
                Return "Temperatura di ritorno"
        End Select
    End Function
  ''' <summary>
  ''' Returns the default curve exponent for a terminal type given as raw integers. For heating, a
  ''' tipoTerminaleMin4 of -1 sends the lookup to tipoTerminaleMagg4; for cooling, only
  ''' tipoTerminaleMin4 is examined. Example: risc True, tipoTerminaleMin4 -1 and tipoTerminaleMagg4
  ''' 8 give 1.3; risc False and tipoTerminaleMin4 2 give 1.
  ''' </summary>
  Public Shared Function Esponente_curva_PerTipo(ByVal risc As Boolean, ByVal tipoTerminaleMin4 As Integer, tipoTerminaleMagg4 As Integer) As Single
        If risc Then
            ' -1 marks a terminal whose type is held in tipoTerminaleMagg4 rather than in
            ' tipoTerminaleMin4.
            If tipoTerminaleMin4 = -1 Then
                Select Case tipoTerminaleMagg4
                    Case 5, 6
                        Return 1.1
                    Case 7, 8
                        Return 1.3
                    Case 9
                        Return 1
                End Select
            Else
                Select Case tipoTerminaleMin4
                    Case 5, 6, 7, 8, 9
                        Return 1.1
                    Case 0, 1
                        Return 1.3
                    Case 3
                        Return 1.4
                    Case 2
                        Return 1
                End Select

            End If
        Else
            Select Case tipoTerminaleMin4
                Case 0
                    Return 1
                Case 4, 5
                    Return 1.1
            End Select
        End If
        ' Reached for unlisted types in both heating branches, and for every cooling type other
        ' than 0, 4 and 5.
        Return 1
  End Function
#End Region

#Region "Metodi Propri"
  ''' <summary>
  ''' Every new instance gets its own GUID; ReadXml overwrites it when the saved element carries
  ''' one.
  ''' </summary>
  Public Sub New()
    GUID = System.Guid.NewGuid.ToString
  End Sub
  ''' <summary>
  ''' Takes the count of existing terminals and numbers from 1, appending the number with no space.
  ''' For example, 2 existing terminals give Terminale di emissione3.
  ''' </summary>
  Public Shared Function CreaNome_Default(ByVal nTerminaliEmissione As Integer) As String
    On Error Resume Next
    Return "Terminale di emissione" & (nTerminaliEmissione + 1).ToString
  End Function
  ''' <summary>
  ''' Shows Fi_des rounded to a whole number with the current culture's group separator, e.g. 1234.6
  ''' becomes 1,235 under an English culture.
  ''' </summary>
  Public Overrides Function ToString() As String
    On Error Resume Next
    Return Fi_des.ToString("N0")
  End Function
  ''' <summary>
  ''' Does anything only when boolRicavaB is set; otherwise B, Fi_primo_des and Fi_des keep their
  ''' manual values. It computes B = Potenza_termica_nominale / Differenza_T_media_fluido_ambiente ^
  ''' Esponente_curva, then Fi_primo_des = B * tmedio ^ Esponente_curva, then Fi_des = Fi_primo_des
  ''' * CoeffMolt. Example: nominal 1000, difference 50, exponent 1.3, supply 70, return 60, zone 20
  ''' for H give B about 6.18, tmedio 45, Fi_primo_des about 872 and, with CoeffMolt 1, Fi_des about
  ''' 872.
  ''' </summary>
  Public Sub Calcola(ByVal servizio As ClGlobal.E_SERVIZIO, ByVal tZona As Double)
    On Error Resume Next
    Dim dDeltaTMedio As Double
    Dim tmedio As Double
    'funzione per ricavare B 
    If boolRicavaB Then
      ' dDeltaTMedio serves as a scratch value through all three steps and is cleared between
      ' them.
      dDeltaTMedio = Potenza_termica_nominale / Math.Pow(Differenza_T_media_fluido_ambiente, Esponente_curva)
      ' Any result that isNumero rejects is replaced by 0 before it is stored in B.
      If isNumero(dDeltaTMedio) = False Then dDeltaTMedio = 0
      B = dDeltaTMedio
      dDeltaTMedio = 0
      'funzione Potenza emessa
      Select Case servizio
      Case ClGlobal.E_SERVIZIO.H
          ' For H the zone temperature is subtracted from the mean fluid temperature, and for C
          ' the order is reversed. Any other service leaves tmedio at 0, which makes Fi_primo_des
          ' 0 for a positive exponent.
          tmedio = (T_mandata + T_ritorno) / 2 - tZona
      Case ClGlobal.E_SERVIZIO.C
          tmedio = tZona - (T_mandata + T_ritorno) / 2
      End Select
      ' A negative tmedio raised to a non-integer exponent gives NaN in .NET; the next line sets
      ' the result to 0 whenever isNumero rejects it.
      dDeltaTMedio = B * (tmedio ^ Esponente_curva)
      If isNumero(dDeltaTMedio) = False Then dDeltaTMedio = 0
      Fi_primo_des = dDeltaTMedio
      'potenza utile nominale di progetto
      '  ACS, scaldasalviette, scaldasciugamani FiDes=Fi_primoDes*CoeffMOlt
      dDeltaTMedio = Fi_primo_des * CoeffMolt
      If isNumero(dDeltaTMedio) = False Then dDeltaTMedio = 0
      ' Formatting to three decimals and the implicit conversion back to Double round Fi_des, e.g.
      ' 872.0634 becomes 872.063.
      Fi_des = Format(dDeltaTMedio, "#,##0.000")
    End If
  End Sub
  ''' <summary>
  ''' Reads the element that WriteXml writes. A field is consumed only when its element is the
  ''' reader's current one, so elements must arrive in the order WriteXml emits them. A missing
  ''' element is skipped, while one out of place stays unread and stops the checks after it from
  ''' matching. If the reader is not on cl_Ramificazione_H_TerminaleEmissione, nothing is read.
  ''' </summary>
  Public Sub ReadXml(reader As XmlReader)
        On Error Resume Next
        If reader.Name = "cl_Ramificazione_H_TerminaleEmissione" Then
            reader.ReadStartElement("cl_Ramificazione_H_TerminaleEmissione")
            If reader.Name = "GUID" Then GUID = reader.ReadElementString("GUID")
            If reader.Name = "Nome" Then Nome = reader.ReadElementString("Nome")
            ' Numbers and enum integers go through Val, which parses a dot decimal separator
            ' whatever the culture, matching what Str writes in WriteXml.
            If reader.Name = "cmbGrandezzaNota" Then cmbGrandezzaNota = Val(reader.ReadElementString("cmbGrandezzaNota"))
            If reader.Name = "Esponente_curva" Then Esponente_curva = Val(reader.ReadElementString("Esponente_curva"))
            If reader.Name = "Potenza_termica_nominale" Then Potenza_termica_nominale = Val(reader.ReadElementString("Potenza_termica_nominale"))
            If reader.Name = "Differenza_T_media_fluido_ambiente" Then Differenza_T_media_fluido_ambiente = Val(reader.ReadElementString("Differenza_T_media_fluido_ambiente"))
            If reader.Name = "T_mandata" Then T_mandata = Val(reader.ReadElementString("T_mandata"))
            If reader.Name = "Portata_massica_fluido_termovettore" Then Portata_massica_fluido_termovettore = Val(reader.ReadElementString("Portata_massica_fluido_termovettore"))
            If reader.Name = "Portata_massica_progetto" Then Portata_massica_progetto = Val(reader.ReadElementString("Portata_massica_progetto"))
            If reader.Name = "T_ritorno" Then T_ritorno = Val(reader.ReadElementString("T_ritorno"))
            ' Boolean fields are converted implicitly from the element text that Str wrote.
            If reader.Name = "boolRicavaB" Then boolRicavaB = reader.ReadElementString("boolRicavaB")
            If reader.Name = "B" Then B = Val(reader.ReadElementString("B"))
            If reader.Name = "Fi_primo_des" Then Fi_primo_des = Val(reader.ReadElementString("Fi_primo_des"))
            If reader.Name = "CoeffMolt" Then CoeffMolt = Val(reader.ReadElementString("CoeffMolt"))
            If reader.Name = "Fi_des" Then Fi_des = Val(reader.ReadElementString("Fi_des"))

            ' These defaults must be set before the optional elements are read. WriteXml omits
            ' each of them when it holds exactly these values, so a missing element means the
            ' default, not a value left over from earlier use of this instance.
            cmbRegolazione = cl_Ramificazione_TerminaleEmissione.E_REGOLAZIONE.MODULANTE
            cmbModulante_PotenzaPer = cl_Ramificazione_TerminaleEmissione.E_MODULANTE_POTENZA_PER.Modulazione_di_portata
            cmbModulante_CaratteristicaValvola = cl_Ramificazione_TerminaleEmissione.E_MODULANTE_CARATTERISTICA_VALVOLA.Valvola_deviatrice_sulla_mandata
            cmbOnOff_CaratteristicaValvola = cl_Ramificazione_TerminaleEmissione.E_ON_OFF_CARATTERISTICA_VALVOLA.Valvola_di_intecettazione
            cmbOnOff_CircuitoByPass = cl_Ramificazione_TerminaleEmissione.E_ON_OFF_CIRCUITO_BYPASS.Senza_circuito_di_bypass
            boolConValvolaTermostatica = False
            Grafico = False
            Tag = ""
            Locale = ""
            LocaleGUID = ""
            'caso ventilatore
            If reader.Name = "boolSenzaRegolazione" Then boolSenzaRegolazione = reader.ReadElementString("boolSenzaRegolazione")
            'caso non ventilatore
            'regolazione
            If reader.Name = "cmbRegolazione" Then cmbRegolazione = Val(reader.ReadElementString("cmbRegolazione"))
            'modulante
            If reader.Name = "cmbModulante_PotenzaPer" Then cmbModulante_PotenzaPer = Val(reader.ReadElementString("cmbModulante_PotenzaPer"))
            If reader.Name = "cmbModulante_CaratteristicaValvola" Then cmbModulante_CaratteristicaValvola = Val(reader.ReadElementString("cmbModulante_CaratteristicaValvola"))
            'on-off
            If reader.Name = "cmbOnOff_CaratteristicaValvola" Then cmbOnOff_CaratteristicaValvola = Val(reader.ReadElementString("cmbOnOff_CaratteristicaValvola"))
            If reader.Name = "cmbOnOff_CircuitoByPass" Then cmbOnOff_CircuitoByPass = Val(reader.ReadElementString("cmbOnOff_CircuitoByPass"))
            If reader.Name = "boolConValvolaTermostatica" Then boolConValvolaTermostatica = reader.ReadElementString("boolConValvolaTermostatica")

      ' The graphic and room fields are optional too; when absent they keep the False or empty
      ' values set above.
      If reader.Name = "Grafico" Then Grafico = reader.ReadElementString("Grafico")
      If reader.Name = "Tag" Then Tag = reader.ReadElementString("Tag")
      If reader.Name = "Locale" Then Locale = reader.ReadElementString("Locale")
      If reader.Name = "LocaleGUID" Then LocaleGUID = reader.ReadElementString("LocaleGUID")

      ' Consumes the closing tag. Under On Error Resume Next a failure here is passed over, and
      ' the reader stays where it is.
      reader.ReadEndElement()

        End If
    End Sub
  ''' <summary>
  ''' Writes one element with the name and element order that ReadXml expects. Str writes numbers
  ''' with a dot decimal and a leading space for non-negative values, and Val accepts both on
  ''' reading.
  ''' </summary>
  Public Sub WriteXml(writer As XmlWriter)
    On Error Resume Next
    writer.WriteStartElement("cl_Ramificazione_H_TerminaleEmissione")

    writer.WriteElementString("GUID", GUID)
    writer.WriteElementString("Nome", Nome)
    writer.WriteElementString("cmbGrandezzaNota", Str(cmbGrandezzaNota))
    writer.WriteElementString("Esponente_curva", Str(Esponente_curva))
    writer.WriteElementString("Potenza_termica_nominale", Str(Potenza_termica_nominale))
    writer.WriteElementString("Differenza_T_media_fluido_ambiente", Str(Differenza_T_media_fluido_ambiente))
    writer.WriteElementString("T_mandata", Str(T_mandata))
    writer.WriteElementString("Portata_massica_fluido_termovettore", Str(Portata_massica_fluido_termovettore))
    writer.WriteElementString("Portata_massica_progetto", Str(Portata_massica_progetto))
    writer.WriteElementString("T_ritorno", Str(T_ritorno))
    writer.WriteElementString("boolRicavaB", Str(boolRicavaB))
    writer.WriteElementString("B", Str(B))
    writer.WriteElementString("Fi_primo_des", Str(Fi_primo_des))
    writer.WriteElementString("CoeffMolt", Str(CoeffMolt))
    writer.WriteElementString("Fi_des", Str(Fi_des))

        ' boolSenzaRegolazione is always written. The fields after it are written only when they
        ' differ from the defaults that ReadXml restores: enum value 0, False, or empty text.
        writer.WriteElementString("boolSenzaRegolazione", Str(boolSenzaRegolazione))
        If cmbRegolazione <> 0 Then writer.WriteElementString("cmbRegolazione", Str(cmbRegolazione))
        If cmbModulante_PotenzaPer <> 0 Then writer.WriteElementString("cmbModulante_PotenzaPer", Str(cmbModulante_PotenzaPer))
        If cmbModulante_CaratteristicaValvola <> 0 Then writer.WriteElementString("cmbModulante_CaratteristicaValvola", Str(cmbModulante_CaratteristicaValvola))
        If cmbOnOff_CaratteristicaValvola <> 0 Then writer.WriteElementString("cmbOnOff_CaratteristicaValvola", Str(cmbOnOff_CaratteristicaValvola))
        If cmbOnOff_CircuitoByPass <> 0 Then writer.WriteElementString("cmbOnOff_CircuitoByPass", Str(cmbOnOff_CircuitoByPass))
        If boolConValvolaTermostatica Then writer.WriteElementString("boolConValvolaTermostatica", Str(boolConValvolaTermostatica))

        If Grafico Then writer.WriteElementString("Grafico", Str(Grafico))
        If Tag <> "" Then writer.WriteElementString("Tag", Tag)
        If Locale <> "" Then writer.WriteElementString("Locale", Locale)
    If LocaleGUID <> "" Then writer.WriteElementString("LocaleGUID", LocaleGUID)

    writer.WriteEndElement()

  End Sub
  ''' <summary>
  ''' Copies through Serializzatore.Clone, then gives the copy a new GUID so it is distinct from the
  ''' source, and sets Grafico to False. If the copy comes back as Nothing, the two assignments
  ''' fail, On Error Resume Next passes over them, and Nothing is returned.
  ''' </summary>
  Public Function Clone() As Object Implements System.ICloneable.Clone
    On Error Resume Next
    Clone = Serializzatore.Clone(Me, GetType(cl_Ramificazione_TerminaleEmissione))
    CType(Clone, cl_Ramificazione_TerminaleEmissione).GUID = System.Guid.NewGuid.ToString
    CType(Clone, cl_Ramificazione_TerminaleEmissione).Grafico = False

  End Function
  ''' <summary>
  ''' Maps the terminal type to the integer code used in the CENED argument file. As in
  ''' Esponente_curva_PerTipo, for heating a -1 in tipoTerminaleMin4 selects the tipoTerminaleMagg4
  ''' table, while cooling examines only tipoTerminaleMin4. Types not listed return 0, the Integer
  ''' default, because no Return runs.
  ''' </summary>
  Public Function TipoTerminaleCENED2(ByVal risc As Boolean) As Integer
    On Error Resume Next
    If risc Then
      If tipoTerminaleMin4 = -1 Then
        Select Case tipoTerminaleMagg4
          Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Aerotermi_ad_acqua
            Return 13
          Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Bocchette_in_sistemi_ad_aria_calda_2013
            Return 5
          Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Generatore_d_aria_calda_singolo_a_basamento_o_pensile
            Return 11
          Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Generatore_d_aria_calda_singolo_pensile_a_condensazione
            Return 12
          Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Pannelli_a_pavimento_annegati
            Return 7
          Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Pannelli_a_pavimento_isolati
            Return 8
          Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Radiatori_su_parete_esterna_isolata_2013
            Return 1
          Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Radiatori_su_parete_interna_2013
            Return 2
          Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Riscaldatori_ad_infrarossi
            Return 6
          Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Striscie_radianti_ad_acqua_a_vapore_a_fuoco_diretto
            Return 14
          Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Ventilconvettori_2013
            Return 3
        End Select
      Else
        Select Case tipoTerminaleMin4
          Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Bocchette_in_sistemi_ad_aria_calda_Aeraulico
            Return 5
          Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Bocchette_in_sistemi_ad_aria_calda_Diretto
            Return 5
          Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Pannelli_a_parete
            Return 10
          Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Pannelli_annegati_a_pavimento_2013
            Return 7
          Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Pannelli_annegati_a_soffitto
            Return 9
          Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Pannelli_isolati_annegati_a_pavimento_2012
            Return 8
          Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Pannelli_non_isolati_annegati_a_pavimento_2012
            Return 7
          Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Radiatori_su_parete_esterna_isolata
            Return 1
          Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Radiatori_su_parete_interna
            Return 2
          Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Riscaldatori_ad_infrarossi_2013
            Return 6
          Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Termoconvettori
            Return 4
          Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Ventilconvettori
            Return 3
        End Select
      End If
    Else
      ' Cooling has its own code for some types: Pannelli_isolati_annegati_a_pavimento_2012 gives
      ' 6 here but 8 for heating.
      Select Case tipoTerminaleMin4
        Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Ventilconvettori
          Return 3
        Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Termoconvettori
          Return 4
        Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Bocchette_in_sistemi_ad_aria_calda_Aeraulico
          Return 5
        Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Pannelli_isolati_annegati_a_pavimento_2012
          Return 6
        Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Radiatori_su_parete_interna
          Return 2
        Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Radiatori_su_parete_esterna_isolata
          Return 1
      End Select
    End If
  End Function
  ''' <summary>
  ''' The codes 1, 2 and 3 also decide which arguments ToXML_Cened20 writes; any other value is
  ''' exported as 3, the same code as POTENZA.
  ''' </summary>
  Public Function TipoGrandezzaNotaCENED2() As Integer
    On Error Resume Next
    Select Case cmbGrandezzaNota
      Case E_GRANDEZZA_NOTA.POTENZA
        Return 3
      Case E_GRANDEZZA_NOTA.PORTATA_MASSICA
        Return 2
      Case E_GRANDEZZA_NOTA.T_DI_RITORNO
        Return 1
      Case Else
        Return 3
    End Select
  End Function
    ''' <summary>
    ''' Appends one self-closing argument element to the file, with nome and valore inserted as
    ''' given.
    ''' </summary>
    Private Sub ToXML_Cened20_Argomento(ByVal nomefilexmlIN As String, ByVal nome As String, ByVal valore As String)
        On Error Resume Next
        My.Computer.FileSystem.WriteAllText(nomefilexmlIN, "<s:argomento nome=""" & nome & """ valore=""" & valore & """/>", True)
    End Sub

  ''' <summary>
  ''' Builds the export file through successive writes. The first write replaces any existing
  ''' content with the XML declaration, and every later write appends, so the calls must keep this
  ''' order to open and close the input and servizio elements properly. Numbers go through Str and
  ''' then Trim to drop the leading space that Str adds.
  ''' </summary>
  Public Sub ToXML_Cened20(ByVal nomefilexmlIN As String, ByVal risc As Boolean)
        On Error Resume Next
        My.Computer.FileSystem.WriteAllText(nomefilexmlIN, "<?xml version=""1.0"" encoding=""UTF-8""?>", False)

        My.Computer.FileSystem.WriteAllText(nomefilexmlIN, "<s:servizio xmlns:s=""http://www.cened.it/cenedplus2/servizi"" nome=""Terminali"">", True)
        My.Computer.FileSystem.WriteAllText(nomefilexmlIN, "<s:input>", True)


        ToXML_Cened20_Argomento(nomefilexmlIN, "tipoTerminale", Str(TipoTerminaleCENED2(risc)).Trim)
        ToXML_Cened20_Argomento(nomefilexmlIN, "tipoGrandezzaNota", Str(TipoGrandezzaNotaCENED2).Trim)

        ' Uses Potenza_nominale_Cened20, so the exported power is the derived one when boolRicavaB
        ' is set and the manual Fi_des otherwise.
        ToXML_Cened20_Argomento(nomefilexmlIN, "phi_em_nom", Str(Potenza_nominale_Cened20).Trim)
        ' terminaleRaf is written as false for heating and true otherwise.
        ToXML_Cened20_Argomento(nomefilexmlIN, "terminaleRaf", IIf(risc, "false", "true"))
        ToXML_Cened20_Argomento(nomefilexmlIN, "delta_theta_em_nom", Str(Differenza_T_media_fluido_ambiente).Trim)
        ToXML_Cened20_Argomento(nomefilexmlIN, "theta_em_f_des", Str(T_mandata).Trim)
        ' Code 1 exports the return temperature and the exponent, code 2 only the mass flow, and
        ' code 3 the user power Potenza_termica_nominale and the exponent. Example:
        ' cmbGrandezzaNota PORTATA_MASSICA gives code 2, so no n argument is written.
        Select Case TipoGrandezzaNotaCENED2()
            Case 1
                ToXML_Cened20_Argomento(nomefilexmlIN, "theta_em_r_des", Str(T_ritorno).Trim)
                ToXML_Cened20_Argomento(nomefilexmlIN, "n", Str(Esponente_curva).Trim)
            Case 2
                ToXML_Cened20_Argomento(nomefilexmlIN, "mem_punto", Str(Portata_massica_fluido_termovettore).Trim)
            Case 3
                ToXML_Cened20_Argomento(nomefilexmlIN, "phi_em_des_utente", Str(Potenza_termica_nominale).Trim)
                ToXML_Cened20_Argomento(nomefilexmlIN, "n", Str(Esponente_curva).Trim)

        End Select

        ' destinazioneUso is exported as its raw integer.
        ToXML_Cened20_Argomento(nomefilexmlIN, "du", Str(destinazioneUso).Trim)

        My.Computer.FileSystem.WriteAllText(nomefilexmlIN, "</s:input>", True)
        My.Computer.FileSystem.WriteAllText(nomefilexmlIN, "</s:servizio>", True)

    End Sub
#End Region

End Class
