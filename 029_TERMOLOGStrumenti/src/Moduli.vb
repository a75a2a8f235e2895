' Maps each program module to a display label, an icon, a licence package and an enablement check,
' and starts the matching launcher. All of these read the shared AbilitazioneCache, which
' RileggiAbilitazioni regenerates and empties. Opzioni holds printing options keyed by E_OPZIONE
' and stores them as XML in opzioni.txt under Folder_INI, creating three defaults when the file is
' absent. Opzione is one key/value/type entry that serialises itself as a child element, and
' Opzioni hands each entry to it when reading and writing. Errors throughout are swallowed with On
' Error Resume Next.
Imports System.Drawing
Public Class Moduli
   ''' <summary>
   ''' Members without an explicit value are numbered from 0 in order, so GreenRistruttura is 21 and
   ''' the explicit Preventivi = 22 follows it; inserting or reordering a member above Preventivi
   ''' shifts these numbers and makes one of them equal an explicit value.
   ''' </summary>
   Enum Modulo
      Certificatore
      SuperBonus
      BonusFiscali
      Progettista
      DinamicoOrario
      PontiFem
      Estivo
      CAM
      SolareTerm
      SolareFoto
      Diagnosi
      DiagnosiDinamica
      Contabilizzazione
      PdcSmart
      Pdc
      Impianti
      Inail
      Gas
      Camini
      Antincendio
      Green
      GreenRistruttura
      ' named by part 012 (the wizard's open-last-file choice)
      Preventivi = 22
      ' used by 006 ctrDomandeMain.vb
      ACS = 23
      ' used by 006 ctrDomandeMain.vb
      SOLARE = 24
      ' used by 006 ctrDomandeMain.vb
      DISSABBIATORE = 25
      ' used by 006 ctrMain.vb
      DOCET = 26
      ' used by 006 ctrMain.vb
      Handicap = 27
      ' used by 006 ctrMain.vb
      CALCOLO_RAPIDO_DEI_PONTI_TERMICI = 28
      ' used by 006 ctrMain.vb
      Termolog21172 = 29
      ' used by 006 ctrMain.vb
      TERMOLOG_old = 30
      ' used by 006 ctrMain.vb
      Diagnosi_Sanitarie = 31
      ' used by 006 ctrMain.vb
      Firme = 32
      ' used by 006 ctrMain.vb
      ProfessionalStandard = 33
      ' used by 006 ctrMain.vb
      GeomDiagnosi = 34
      ' used by 006 ctrMain.vb
      TverificaISO = 35
      ' used by 006 ctrMain.vb
      TVCASA = 36
      ' used by 006 ctrMain.vb
      TEST_INTERFACCE = 37
      ' used by 006 ctrMain.vb
      FieED = 38
      ' used by 006 ctrMain.vb
      CONSUMO_PELLET = 39
      ' used by 006 ctrMain.vb
      Acustica_2018 = 40
      ' used by 006 ctrMain.vb
      Errori = 41
   End Enum

   ''' <summary>
   ''' Private constructor: the class only holds shared members and cannot be instantiated.
   ''' </summary>
   Private Sub New()
   End Sub

   ''' <summary>
   ''' Gives the label shown for a module; every value up to GreenRistruttura has a case, and values
   ''' from Preventivi onward fall through to an empty string.
   ''' </summary>
   Public Shared Function ModuloToString(ByVal m As Modulo) As String
      Select Case m
         Case Modulo.Progettista : Return "Progettista"
         Case Modulo.Certificatore : Return "Certificatore"
         Case Modulo.Estivo : Return "Estivo"
         Case Modulo.SolareTerm : Return "Solare termico"
         Case Modulo.SolareFoto : Return "Solare fotovoltaico"
         ' The FEM suffix is dropped only when plain thermal bridges are enabled and FEM is not,
         ' e.g. True/False gives Ponti termici, while True/True or False/False gives Ponti termici
         ' FEM; IIf evaluates both branches before choosing.
         Case Modulo.PontiFem : Return "Ponti termici" & IIf(AbilitazioneCache.Cache.AbilitatoPontiTermici(True) AndAlso Not AbilitazioneCache.Cache.AbilitatoPontiTermiciFEM(True), String.Empty, " FEM")
         Case Modulo.Impianti : Return "Impianti"
         Case Modulo.Diagnosi : Return "Diagnosi"
         Case Modulo.DiagnosiDinamica : Return "Diagnosi dinamica"
         Case Modulo.Contabilizzazione : Return "Contabilizzazione"
         Case Modulo.Inail : Return "INAIL"
         Case Modulo.Gas : Return "Reti gas"
         Case Modulo.Camini : Return "Camini"
         Case Modulo.BonusFiscali : Return "Bonus fiscali"
         Case Modulo.SuperBonus : Return "Pratiche ENEA"
         Case Modulo.Green : Return "Green"
         ' Green and GreenRistruttura share one label, so the text alone cannot tell them apart;
         ' ModuloAvvia and the icons treat them separately or together as their own cases show.
         Case Modulo.GreenRistruttura : Return "Green"
         Case Modulo.DinamicoOrario : Return "Calcolo dinamico orario"
         Case Modulo.CAM : Return "CAM"
         Case Modulo.PdcSmart : Return "Pompe di calore Smart"
         Case Modulo.Pdc : Return "Pompe di calore"
         Case Modulo.Antincendio : Return "Antincendio"
      End Select
      Return String.Empty
   End Function

   ''' <summary>
   ''' Returns the coloured icon when abilitato is True and the second icon of the pair otherwise;
   ''' the flag comes from the caller and is not checked against the licence here.
   ''' </summary>
   Public Shared Function ImmagineModulo(ByVal m As Modulo, ByVal abilitato As Boolean) As Image
      Select Case m
         Case Modulo.Progettista
            If abilitato Then
               Return My.Resources.ico_progettista
            Else
               Return My.Resources.ico_progettista2
            End If
         Case Modulo.Certificatore
            If abilitato Then
               Return My.Resources.ico_certificatore
            Else
               Return My.Resources.ico_certificatore2
            End If
         Case Modulo.Estivo
            If abilitato Then
               Return My.Resources.ico_estivo
            Else
               Return My.Resources.ico_estivo2
            End If
         Case Modulo.SolareTerm
            If abilitato Then
               Return My.Resources.ico_solaretermico
            Else
               Return My.Resources.ico_solaretermico2
            End If
         Case Modulo.SolareFoto
            If abilitato Then
               Return My.Resources.ico_solarefotovoltaico
            Else
               Return My.Resources.ico_solarefotovoltaico2
            End If
         Case Modulo.PontiFem
            ' Same test as in ModuloToString, so the label and the icon switch between the plain
            ' and FEM variants together.
            If AbilitazioneCache.Cache.AbilitatoPontiTermici(True) AndAlso Not AbilitazioneCache.Cache.AbilitatoPontiTermiciFEM(True) Then
               If abilitato Then
                  Return My.Resources.ico_ponti
               Else
                  Return My.Resources.ico_ponti2
               End If
            Else
               If abilitato Then
                  Return My.Resources.ico_pontiFEM
               Else
                  Return My.Resources.ico_pontiFEM2
               End If
            End If

         Case Modulo.Impianti
            If abilitato Then
               Return My.Resources.ico_impianti
            Else
               Return My.Resources.ico_impianti2
            End If
         Case Modulo.Diagnosi
            If abilitato Then
               Return My.Resources.ico_diagnosi
            Else
               Return My.Resources.ico_diagnosi2
            End If
         Case Modulo.Contabilizzazione
            If abilitato Then
               Return My.Resources.ico_contabilizzazione
            Else
               Return My.Resources.ico_contabilizzazione2
            End If
         Case Modulo.Inail
            If abilitato Then
               Return My.Resources.ico_inail
            Else
               Return My.Resources.ico_inail2
            End If
         Case Modulo.Gas
            If abilitato Then
               Return My.Resources.ico_retigas
            Else
               Return My.Resources.ico_retigas2
            End If
         Case Modulo.Camini
            If abilitato Then
               Return My.Resources.ico_camini
            Else
               Return My.Resources.ico_camini2
            End If
         Case Modulo.BonusFiscali
            If abilitato Then
               Return My.Resources.ico_bonus
            Else
               Return My.Resources.ico_bonus2
            End If
         Case Modulo.SuperBonus
            If abilitato Then
               Return My.Resources.ico_superbonus
            Else
               Return My.Resources.ico_superbonus2
            End If
         Case Modulo.Green, Modulo.GreenRistruttura
            If abilitato Then
               Return My.Resources.ico_green_on
            Else
               Return My.Resources.ico_green_off
            End If
      End Select
      ' DinamicoOrario, CAM, DiagnosiDinamica, PdcSmart, Pdc, Antincendio and every value from
      ' Preventivi onward have no case and get Nothing, so callers must allow for a missing image.
      Return Nothing
   End Function

   ''' <summary>
   ''' Starts the launcher for a module, passing NomeFile (empty by default) through; wizard reaches
   ''' only the launchers that accept it, and enablement is not checked here.
   ''' </summary>
   Public Shared Sub ModuloAvvia(ByVal m As Modulo, Optional ByVal NomeFile As String = "", Optional ByVal wizard As Boolean = False)
      ' Values without a case, including all from Preventivi onward, leave the Select without
      ' starting anything.
      Select Case m

         ' Progettista, DinamicoOrario, CAM and also Pdc below call the same Legge10 launcher; the
         ' module value is not passed on, so nothing here distinguishes them.
         Case Modulo.Progettista, Modulo.DinamicoOrario, Modulo.CAM
            Termolog_AvviaLegge10(NomeFile, wizard)
         Case Modulo.Certificatore
            Termolog_AvviaCertificazione(NomeFile, wizard)
         Case Modulo.Estivo
            Termolog_AvviaEstivo(NomeFile)
         Case Modulo.SolareTerm
            Termolog_AvviaSolareTermico(NomeFile)
         Case Modulo.SolareFoto
            Termolog_AvviaSolareFotovoltaico(NomeFile)
         Case Modulo.PontiFem
            ' Ponti termici receives the file, an empty second argument, the database name from
            ' Nome_db() and False.
            Termolog_AvviaPonti(NomeFile, "", Nome_db(), False)
         Case Modulo.Impianti
            Termolog_AvviaImpianto(NomeFile)
         Case Modulo.Diagnosi
            ' Diagnosi and DiagnosiDinamica share one launcher and differ only in the last
            ' Boolean, False here and True below; Green and GreenRistruttura are split the same
            ' way.
            Termolog_AvviaDiagnosi(NomeFile, wizard, False)
         Case Modulo.DiagnosiDinamica
            Termolog_AvviaDiagnosi(NomeFile, wizard, True)
         Case Modulo.Contabilizzazione
            Termolog_AvviaContabilizzazione(NomeFile, wizard)
         Case Modulo.Green
            Termolog_AvviaGreen(NomeFile, False)
         Case Modulo.GreenRistruttura
            Termolog_AvviaGreen(NomeFile, True)
         Case Modulo.Inail
            Termolog_AvviaINAIL(NomeFile)
         Case Modulo.Gas
            Termolog_AvviaRetiGAS(NomeFile)
         Case Modulo.Camini
            Termolog_AvviaCAMINI(NomeFile)
         Case Modulo.BonusFiscali
            Termolog_AvviaBonusFiscali(NomeFile, wizard)
         Case Modulo.SuperBonus
            Termolog_AvviaSuperbonus110(NomeFile)
         Case Modulo.PdcSmart
            Termolog_AvviaPDC(NomeFile, wizard)
         Case Modulo.Pdc
            Termolog_AvviaLegge10(NomeFile, wizard)
         Case Modulo.Antincendio
            Termolog_AvviaAntincendio(NomeFile)
      End Select
   End Sub

   ''' <summary>
   ''' Maps a module to its licence package; several modules share one: SolareTerm and SolareFoto
   ''' map to Solare, BonusFiscali and SuperBonus to BonusFiscali, Green and GreenRistruttura to
   ''' Green, DiagnosiDinamica and DinamicoOrario to MotoreDinamico.
   ''' </summary>
   Public Shared Function GetModuloPacchetto(ByVal m As Modulo) As Abilitazione.E_MODULI_DALNOTIX
      Select Case m
         Case Modulo.Progettista : Return Abilitazione.E_MODULI_DALNOTIX.Progettista
         Case Modulo.Certificatore : Return Abilitazione.E_MODULI_DALNOTIX.Certificatore
         Case Modulo.Estivo : Return Abilitazione.E_MODULI_DALNOTIX.Estivo
         Case Modulo.SolareTerm : Return Abilitazione.E_MODULI_DALNOTIX.Solare
         Case Modulo.SolareFoto : Return Abilitazione.E_MODULI_DALNOTIX.Solare
         Case Modulo.PontiFem : Return Abilitazione.E_MODULI_DALNOTIX.PontiFEM
         Case Modulo.Impianti : Return Abilitazione.E_MODULI_DALNOTIX.Impianti
         Case Modulo.Diagnosi : Return Abilitazione.E_MODULI_DALNOTIX.Diagnosi
         Case Modulo.DiagnosiDinamica : Return Abilitazione.E_MODULI_DALNOTIX.MotoreDinamico
         Case Modulo.Contabilizzazione : Return Abilitazione.E_MODULI_DALNOTIX.Contabilizzazione
         Case Modulo.Inail : Return Abilitazione.E_MODULI_DALNOTIX.Inail
         Case Modulo.Gas : Return Abilitazione.E_MODULI_DALNOTIX.RetiGas
         Case Modulo.Camini : Return Abilitazione.E_MODULI_DALNOTIX.Camini
         Case Modulo.BonusFiscali : Return Abilitazione.E_MODULI_DALNOTIX.BonusFiscali
         Case Modulo.SuperBonus : Return Abilitazione.E_MODULI_DALNOTIX.BonusFiscali
         Case Modulo.Green : Return Abilitazione.E_MODULI_DALNOTIX.Green
         Case Modulo.GreenRistruttura : Return Abilitazione.E_MODULI_DALNOTIX.Green
         Case Modulo.DinamicoOrario : Return Abilitazione.E_MODULI_DALNOTIX.MotoreDinamico
         Case Modulo.CAM : Return Abilitazione.E_MODULI_DALNOTIX.Cam
         Case Modulo.PdcSmart : Return Abilitazione.E_MODULI_DALNOTIX.PDCSmart
         Case Modulo.Pdc : Return Abilitazione.E_MODULI_DALNOTIX.PDC
         Case Modulo.Antincendio : Return Abilitazione.E_MODULI_DALNOTIX.Antincendio
      End Select
      ' Any value without a case, such as Preventivi, falls back to Academy.
      Return Abilitazione.E_MODULI_DALNOTIX.Academy
   End Function
   ''' <summary>
   ''' Reads enablement from the shared AbilitazioneCache, always passing True; RileggiAbilitazioni
   ''' is what empties that cache.
   ''' </summary>
   Private Shared Function GetModuloAbilitato(ByVal m As Modulo) As Boolean
      Select Case m
         Case Modulo.Progettista : Return AbilitazioneCache.Cache.AbilitatoProgettista(True)
         Case Modulo.Certificatore : Return AbilitazioneCache.Cache.AbilitatoCertificatore(True)
         Case Modulo.Estivo : Return AbilitazioneCache.Cache.AbilitatoEstivo(True)
         Case Modulo.SolareTerm : Return AbilitazioneCache.Cache.AbilitatoSolare(True)
         Case Modulo.SolareFoto : Return AbilitazioneCache.Cache.AbilitatoSolare(True)
         ' Thermal bridges count as enabled if either the FEM or the plain variant is; which
         ' variant is shown is decided by the test in ModuloToString and ImmagineModulo.
         Case Modulo.PontiFem : Return AbilitazioneCache.Cache.AbilitatoPontiTermiciFEM(True) OrElse AbilitazioneCache.Cache.AbilitatoPontiTermici(True)
         Case Modulo.Impianti : Return AbilitazioneCache.Cache.AbilitatoImpianti(True)
         Case Modulo.Diagnosi : Return AbilitazioneCache.Cache.AbilitatoDiagnosi(True)
         ' DiagnosiDinamica needs both flags, e.g. Diagnosi enabled without MotoreDinamico gives
         ' False here while plain Diagnosi gives True.
         Case Modulo.DiagnosiDinamica : Return AbilitazioneCache.Cache.AbilitatoDiagnosi(True) AndAlso AbilitazioneCache.Cache.AbilitatoMotoreDinamico(True)
         Case Modulo.Contabilizzazione : Return AbilitazioneCache.Cache.AbilitatoContabilizzazione(True)
         Case Modulo.Inail : Return AbilitazioneCache.Cache.AbilitatoINAIL(True)
         Case Modulo.Gas : Return AbilitazioneCache.Cache.AbilitatoRetiGas(True)
         Case Modulo.Camini : Return AbilitazioneCache.Cache.AbilitatoCamini(True)
         Case Modulo.BonusFiscali : Return AbilitazioneCache.Cache.AbilitatoBonusFiscali(True)
         ' SuperBonus is checked with its own flag although GetModuloPacchetto puts it in the
         ' BonusFiscali package, so the two answers need not match.
         Case Modulo.SuperBonus : Return AbilitazioneCache.Cache.AbilitatoSuperBonus(True)
         Case Modulo.Green : Return AbilitazioneCache.Cache.AbilitatoGreen(True)
         Case Modulo.GreenRistruttura : Return AbilitazioneCache.Cache.AbilitatoGreen(True)
         Case Modulo.DinamicoOrario : Return AbilitazioneCache.Cache.AbilitatoMotoreDinamico(True)
         Case Modulo.CAM : Return AbilitazioneCache.Cache.AbilitatoCAM(True)
         Case Modulo.PdcSmart : Return AbilitazioneCache.Cache.AbilitatoPDCSmart(True)
         Case Modulo.Pdc : Return AbilitazioneCache.Cache.AbilitatoPDC(True)
         Case Modulo.Antincendio : Return AbilitazioneCache.Cache.AbilitatoAntincendio(True)
      End Select
      ' Values from Preventivi onward are reported as not enabled.
      Return False
   End Function

   ''' <summary>
   ''' The cache is emptied after Rigenera so that no entry computed before regeneration survives;
   ''' with On Error Resume Next a failing Rigenera still lets the cache be cleared.
   ''' </summary>
   Public Shared Sub RileggiAbilitazioni()
      On Error Resume Next
      Abilitazione.pTryAndBuy.Rigenera()
      AbilitazioneCache.Cache.SvuotaCache()
   End Sub
   ''' <summary>
   ''' Public entry point to the private lookup.
   ''' </summary>
   Public Shared Function ModuloAbilitato(ByVal m As Modulo) As Boolean
      Return GetModuloAbilitato(m)
   End Function

End Class

''' <summary>
''' Options keyed by the Int32 value of E_OPZIONE; each Opzione also carries that value in Tipo, and
''' ReadXml uses Tipo as the key.
''' </summary>
Public Class Opzioni
   Inherits Dictionary(Of Int32, Opzione)
   Implements Xml.Serialization.IXmlSerializable

   Enum E_OPZIONE
      ''' <summary>
      ''' INSESISTENTE (0) marks the placeholder GetOpzione returns when an option is absent.
      ''' </summary>
      INSESISTENTE = 0
      STAMPA_PIE_NOMERELAZIONE = 1
      STAMPA_PIE_DESCRIZIONE_RELAZIONE = 2
      STAMPA_PIE_DATI_STUDIO = 3
   End Enum

   ''' <summary>
   ''' Builds a fresh Opzioni and reloads the file on every call, so each call reflects the file at
   ''' that moment; a missing key gives an entry with empty Chiave and Valore and Tipo INSESISTENTE
   ''' rather than Nothing.
   ''' </summary>
   Public Shared Function GetOpzione(ByVal tipo As E_OPZIONE) As Opzione
      On Error Resume Next
      Dim _o As New Opzioni
      _o.carica()
      If _o.ContainsKey(tipo) Then
         Return _o.Item(tipo)
      End If
      Return New Opzione("", "", E_OPZIONE.INSESISTENTE)
   End Function

   ''' <summary>
   ''' When opzioni.txt is missing, creaDefault fills this dictionary and writes the file, which is
   ''' then read back; the reread repeats the same keys, and the duplicate Add errors are skipped
   ''' inside ReadXml, so existing entries keep their values.
   ''' </summary>
   Public Sub carica()
      On Error Resume Next
      Dim path As String = System.IO.Path.Combine(Folder_INI(), "opzioni.txt")
      If Not System.IO.File.Exists(path) Then
         creaDefault()
      End If
      Dim reader As New System.IO.StreamReader(path)
      Dim xmlReader As New Xml.XmlTextReader(reader)
      Me.ReadXml(xmlReader)
      xmlReader.Close()
      reader.Close()
   End Sub

   ''' <summary>
   ''' Overwrites opzioni.txt with every entry currently held, so changing an option means loading,
   ''' editing the Opzione and calling salva.
   ''' </summary>
   Public Sub salva()
      On Error Resume Next
      Dim path As String = System.IO.Path.Combine(Folder_INI(), "opzioni.txt")
      Dim writer As New System.IO.StreamWriter(path)
      Dim xmlWriter As New Xml.XmlTextWriter(writer)
      WriteXml(xmlWriter)
      xmlWriter.Close()
      writer.Close()
   End Sub

   ''' <summary>
   ''' Each default gets Valore 1 and is keyed by its own E_OPZIONE value.
   ''' </summary>
   Private Sub creaDefault()
      On Error Resume Next
      Me.Add(E_OPZIONE.STAMPA_PIE_DATI_STUDIO, New Opzione("STAMPA_PIE_DATI_STUDIO", "1", E_OPZIONE.STAMPA_PIE_DATI_STUDIO))
      Me.Add(E_OPZIONE.STAMPA_PIE_DESCRIZIONE_RELAZIONE, New Opzione("STAMPA_PIE_DESCRIZIONE_RELAZIONE", "1", E_OPZIONE.STAMPA_PIE_DESCRIZIONE_RELAZIONE))
      Me.Add(E_OPZIONE.STAMPA_PIE_NOMERELAZIONE, New Opzione("STAMPA_PIE_NOMERELAZIONE", "1", E_OPZIONE.STAMPA_PIE_NOMERELAZIONE))
      ' Saving here gives carica a file to open right after.
      salva()
   End Sub

#Region " IXmlSerializable Members "

   Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
      Return Nothing
   End Function

   Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
      On Error Resume Next
      ' A fresh reader sits before the first node with an empty Name, so one Read moves it onto
      ' the root; the file must start directly with an Opzioni element, as WriteXml writes it,
      ' otherwise nothing is loaded.
      If reader.Name = "" Then reader.Read()
      If reader.Name = "Opzioni" Then
         reader.ReadStartElement("Opzioni")
         ' Each Opzione.ReadXml consumes its whole element and leaves the reader on the next
         ' sibling; the loop ends at the closing Opzioni tag.
         Do While reader.Name = "Opzione"
            Dim o As New Opzione
            o.ReadXml(reader)
            Me.Add(o.Tipo, o)
         Loop
         reader.ReadEndElement()
      End If
   End Sub

   ''' <summary>
   ''' Writes one Opzione element per entry in dictionary enumeration order and no XML declaration,
   ''' matching what ReadXml expects.
   ''' </summary>
   Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
      On Error Resume Next
      writer.WriteStartElement("Opzioni")
      For Each o As KeyValuePair(Of Integer, Opzione) In Me
         o.Value.WriteXml(writer)
      Next
      writer.WriteEndElement()
   End Sub

#End Region
End Class

''' <summary>
''' One option: Chiave is its name, Valore its text value, Tipo the E_OPZIONE it belongs to.
''' </summary>
Public Class Opzione
   Implements System.Xml.Serialization.IXmlSerializable

   Public Property Valore As String
   Public Property Chiave As String
   Public Property Tipo As Opzioni.E_OPZIONE

   ''' <summary>
   ''' Parameterless constructor used by Opzioni.ReadXml before the entry is filled from XML.
   ''' </summary>
   Public Sub New()

   End Sub
   Public Sub New(ByVal _chiave As String, ByVal _valore As String, ByVal _tipo As Opzioni.E_OPZIONE)
      Me.Chiave = _chiave
      Me.Valore = _valore
      Me.Tipo = _tipo
   End Sub
#Region " IXmlSerializable Members "

   Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
      Return Nothing
   End Function

   Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
      On Error Resume Next
      If reader.Name = "Opzione" Then
         ' Child elements are read strictly in the order chiave, valore, tipo; the tipo text
         ' converts to the enum implicitly, e.g. 3 becomes STAMPA_PIE_DATI_STUDIO.
         reader.ReadStartElement("Opzione")
         Me.Chiave = reader.ReadElementString("chiave")
         Me.Valore = reader.ReadElementString("valore")
         Me.Tipo = reader.ReadElementString("tipo")
         reader.ReadEndElement()
      End If
   End Sub

   Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
      On Error Resume Next
      writer.WriteStartElement("Opzione")
      writer.WriteElementString("chiave", Me.Chiave)
      writer.WriteElementString("valore", Me.Valore)
      ' Tipo is written through implicit conversion to its numeric text, e.g.
      ' STAMPA_PIE_NOMERELAZIONE becomes 1, which ReadXml converts back.
      writer.WriteElementString("tipo", Me.Tipo)
      writer.WriteEndElement()
   End Sub

#End Region
End Class
