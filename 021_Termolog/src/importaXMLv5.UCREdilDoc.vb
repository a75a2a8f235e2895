' Reads the version of an energy-certificate XML file, maps numeric fuel codes to labels, and
' builds the list of output documents attached to a project. identificaVersione walks the file
' with a forward-only reader, so the elements it looks for must appear in document order.
' clUCR_Edil_Doc describes one document type with its source and destination file names.
' clUCR_Edil_Docs creates one entry per document type from a project, marks which ones are
' required, and Find looks entries up by type. DiCondominio reads the global project on every
' access, not the project passed to InitDoc.
Imports TERMOLOG.Archivi
Imports System.Collections.Generic
Imports System.Xml

Partial Public Class importaXMLv5

#Region "Fine importazione impianto"

#End Region

#Region "Criteri di correzione"
    ''' <summary>
    ''' Codes with no case (4, 10, 13 and any other unlisted value) fall to Case Else and return an
    ''' empty string, just as 8, 9, 11 and 12 do. Codes 6 and 7 return the same label. For example,
    ''' 14 returns "Gasolio".
    ''' </summary>
    Private Shared Function convertiCombustibileDaIntAString(combustibile As Integer) As String
        Select Case combustibile
            Case 0
                Return "Energia elettrica"
            Case 1
                Return "Metano"
            Case 2
                Return "GPL"
            Case 3
                Return "Carbone"
            Case 5
                Return "Biomasse-Pellet"
            Case 6
                Return "Biomassa liquida gassosa"
            Case 7
                Return "Biomassa liquida gassosa"
            Case 8
                Return ""
            Case 9
                Return ""
            Case 11
                Return ""
            Case 12
                Return ""
            Case 14
                Return "Gasolio"
            Case 15
                Return "Olio combustibile"
            Case Else
                Return String.Empty
        End Select
    End Function
#End Region

#Region "Strutture"

    ' Enumerazione delle variabili nella lista finale
    Public Enum E_RIEPILOGO_IMPORTATOREXML
        ''' <summary>
        ''' The explicit values keep each member's number fixed even if members are reordered.
        ''' </summary>
        ZONERISCALDATE = 0
        LOCALI = 1
        ZONENONRISCALDATE = 2
        OPACHE = 3
        FINESTRE = 4
        VETRI = 5
        PONTITERMICI = 6
        CENTRALI = 7
        GENERATORI = 8
        GENERATORIGAS = 9
        GENERATORIBIO = 10
        GENERATORIPDC = 11
        GENERATORIFRIGO = 12
        GENERATORIELET = 13
        GENERATORIALTRO = 14
        SOLARITERMICI = 15
        SOLARIFOTOVOLTAICI = 16
        DISPERSIONI = 17
        ATTENZIONE_FINESTRE = 18
    End Enum

#End Region

#Region "Funzioni accessorie di verifica delle versioni dei file XML"

    ''' <summary>
    ''' The version text is returned through the ByRef versione argument. The Boolean results are
    ''' converted to the String return type, so callers receive "True" or "False".
    ''' </summary>
    Public Shared Function identificaVersione(nomeFileXML As String, ByRef versione As String) As String
        Dim xmlTextReader As XmlTextReader = Nothing
        Dim streamReader As IO.StreamReader = Nothing
        Try
            streamReader = New IO.StreamReader(nomeFileXML)
            xmlTextReader = New XmlTextReader(streamReader)

            ' MoveToContent skips the declaration, whitespace and comments, so Name is the root
            ' element's name.
            xmlTextReader.MoveToContent()

            ' A "documento" root is a wrapper, and the reader moves on to its ape2015 element.
            ' Otherwise the root itself must be ape2015, or the function returns False.
            If xmlTextReader.Name.ToLower = "documento" Then
                xmlTextReader.ReadToFollowing("ape2015")
            End If

            If xmlTextReader.Name.ToLower = "ape2015" Then
                xmlTextReader.ReadToFollowing("info")
                If xmlTextReader.Name.ToLower = "info" Then
                    ' Reads node by node until it reaches an element named versione. The next Read
                    ' moves onto its text node, whose Value is the version string.
                    While xmlTextReader.Read()
                        If xmlTextReader.Name.ToLower = "versione" Then
                            xmlTextReader.Read()
                            versione = xmlTextReader.Value
                            ' After the outer version is found, the reader looks for datiCalcolo
                            ' and its own info/versione. If that inner value exists, it overwrites
                            ' the outer one.
                            xmlTextReader.ReadToFollowing("datiCalcolo")
                            If xmlTextReader.Name.ToLower = "daticalcolo" Then
                                xmlTextReader.ReadToFollowing("info")
                                If xmlTextReader.Name.ToLower = "info" Then
                                    While xmlTextReader.Read()
                                        If xmlTextReader.Name.ToLower = "versione" Then
                                            xmlTextReader.Read()
                                            versione = xmlTextReader.Value
                                            Return True
                                        End If
                                    End While
                                End If
                            End If
                            ' Reached when datiCalcolo or its inner versione is absent. The call
                            ' still counts as success and keeps the outer value.
                            Return True
                        End If
                    End While
                Else
                    Return False
                End If
            Else
                Return False
            End If
            ' Also reached when info contains no versione element, leaving versione unchanged.
            Return True
        Catch ex As Exception
            ' Any exception, such as a missing file or malformed XML, gives False. versione may
            ' already hold a value read before the error.
            Return False
        Finally
            ' The Finally block runs on every exit path, including the early Returns inside the
            ' loops, so both readers are closed.
            If Not IsNothing(xmlTextReader) Then
                xmlTextReader.Close()
            End If
            If Not IsNothing(streamReader) Then
                streamReader.Close()
            End If
        End Try


    End Function

#End Region
End Class

''' <summary>
''' Classe che definisce i documenti allegati finali di Legge10
''' </summary>
Public Class clUCR_Edil_Doc

    ''' <summary>
    ''' Enumerativo di tipo documento richiesto
    ''' </summary>
    ''' <remarks></remarks>
    Enum E_TIPO_DOC
        ''' <summary>
        ''' Numbering starts at 1. InitDoc copies the Description text into NomeDocumento as the
        ''' display name.
        ''' </summary>
        <System.ComponentModel.Description("Relazione tecnica (ex - Legge10)")> Legge10 = 1
        <System.ComponentModel.Description("Riepilogo file di dettaglio di calcolo")> Dettagli = 2
        <System.ComponentModel.Description("Stampa fac simile APE in PDF")> APE = 3
        <System.ComponentModel.Description("Esportazione APE formato XML")> XML = 4
        <System.ComponentModel.Description("Documento di riepilogo dei valori di trasmittanza delle strutture opache")> U_Opache = 5
        <System.ComponentModel.Description("Riepilogo dei valori di permeabilità e trasmittanza dei serramenti")> U_Finestre = 6
        <System.ComponentModel.Description("Relazione analisi dei ponti termici dell'edificio")> Ponti = 7
        <System.ComponentModel.Description("Relazione tecnica di verifica dei requisiti di copertura da fonte rinnovabile")> Rinnovabili = 8
        <System.ComponentModel.Description("Verifiche aggiuntive per regolamento edilizio e PGT Comune di Milano")> Verifiche = 9
    End Enum

    ''' <summary>
    ''' Descrive il tipo di documento se singolo progetto o condominiale (quando CE2 è calcolo con fabbricati multipli) che cambia il nome dei file
    ''' </summary>
    Shared Function FileDiCondominio(tipo As E_TIPO_DOC, cened As Boolean) As Boolean
        ' The listed types change their file name per building in multi-building projects.
        ' Dettagli does so only when cened is False, and APE, XML and Verifiche never do.
        Select Case tipo
            Case E_TIPO_DOC.Legge10, E_TIPO_DOC.Ponti, E_TIPO_DOC.Rinnovabili, E_TIPO_DOC.U_Finestre, E_TIPO_DOC.U_Opache
                Return True
            Case E_TIPO_DOC.Dettagli
                Return Not cened
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Ritorna il nome del file di un documento stampabile
    ''' </summary>
    Shared Function GetFileName(tipo As E_TIPO_DOC)
        ' The function has no As clause, so it returns Object. The Legge10 name comes from
        ' StampaGenerica, and unknown types give an empty string.
        Select Case tipo
            Case E_TIPO_DOC.Legge10 : Return StampaGenerica.NomeDOC_RelazioneTecnica_OUTPUT(False)
            Case E_TIPO_DOC.Dettagli : Return "Dettaglio di calcolo.xls"
            Case E_TIPO_DOC.APE : Return "APE_facsimile.pdf"
            Case E_TIPO_DOC.XML : Return "APE.xml"
            Case E_TIPO_DOC.U_Opache : Return "Scheda_isolamento_opache.doc"
            Case E_TIPO_DOC.U_Finestre : Return "Scheda_isolamento_serramenti.doc"
            Case E_TIPO_DOC.Ponti : Return "Scheda_ponti_termici.doc"
            Case E_TIPO_DOC.Rinnovabili : Return "Scheda_rinnovabili.doc"
            Case E_TIPO_DOC.Verifiche : Return "documenti_ucredil.doc"
            Case Else : Return String.Empty
        End Select
    End Function

    ''' <summary>
    ''' Ritorna il nome del file di destinazione di un documento stampabile allegato
    ''' </summary>
    Shared Function GetDestFileName(tipo As E_TIPO_DOC)
        ' These are the names used for attached copies. Only XML keeps the same name as in
        ' GetFileName.
        Select Case tipo
            Case E_TIPO_DOC.Legge10 : Return "Relazione tecnica (ex - Legge10).doc"
            Case E_TIPO_DOC.Dettagli : Return "Riepilogo dettaglio di calcolo.xls"
            Case E_TIPO_DOC.APE : Return "Fac simile APE.pdf"
            Case E_TIPO_DOC.XML : Return "APE.xml"
            Case E_TIPO_DOC.U_Opache : Return "Valori di trasmittanza strutture opache.doc"
            Case E_TIPO_DOC.U_Finestre : Return "Valori di permeabilità e trasmittanza serramenti.doc"
            Case E_TIPO_DOC.Ponti : Return "Analisi ponti termici.doc"
            Case E_TIPO_DOC.Rinnovabili : Return "Requisiti di copertura da fonte rinnovabile.doc"
            Case E_TIPO_DOC.Verifiche : Return "Verifiche aggiuntive e PGT.doc"
            Case Else : Return String.Empty
        End Select
    End Function

    ''' <summary>
    ''' Tipo di documento
    ''' </summary>
    Public Property Tipo As E_TIPO_DOC

    ''' <summary>
    ''' Nome del file di origine
    ''' </summary>
    Public Property NomeDocumento As String

    ''' <summary>
    ''' File necessario in output
    ''' </summary>
    Public Property Necessario As Boolean

    ''' <summary>
    ''' Documento prodotto per CE2 cond (progetto multi fabbricato)?
    ''' </summary>
    Public ReadOnly Property DiCondominio As Boolean
        Get
            ' Uses the engine flag of the global project, so the result can differ from a list
            ' built with another clProgetto.
            Return FileDiCondominio(Me.Tipo, ClGlobal.prog.IsCalcolatoMotoreCENED2)
        End Get
    End Property

End Class

''' <summary>
''' Lista documenti allegati di output
''' </summary>
Public Class clUCR_Edil_Docs
    Inherits List(Of clUCR_Edil_Doc)


    ''' <summary>
    ''' Inizializza l'elenco indicando i file necessari sulla base del progetto
    ''' </summary>
    Sub New(Optional progetto As clProgetto = Nothing)
        ' Errors from InitDoc are ignored, so a failed initialisation can leave the list empty or
        ' partly filled.
        On Error Resume Next
        If progetto IsNot Nothing Then InitDoc(progetto)
    End Sub

    ''' <summary>
    ''' Inizializza l'elenco indicando i file necessari sulla base del progetto
    ''' </summary>
    Sub InitDoc(progetto As clProgetto)
        On Error Resume Next
        If progetto Is Nothing Then Exit Sub

        ' Clearing first lets repeated calls rebuild the list instead of appending duplicates.
        Me.Clear()

        Dim Tipo As clUCR_Edil_Doc.E_TIPO_DOC
        Dim Doc As clUCR_Edil_Doc

        ' Enum values come back in numeric order, 1 to 9, so the list follows that order minus any
        ' skipped types.
        For Each Tipo In [Enum].GetValues(GetType(clUCR_Edil_Doc.E_TIPO_DOC))
            Doc = New clUCR_Edil_Doc
            Doc.Tipo = Tipo
            Doc.NomeDocumento = Archivi.Globale.GetEnumDescription(Tipo)
            ' Every document starts as required, and the Select below overrides only Ponti and
            ' Rinnovabili.
            Doc.Necessario = True


            Select Case Tipo
                ' APE is always skipped, so Find never returns an APE entry.
                Case clUCR_Edil_Doc.E_TIPO_DOC.APE
                    'Per ora non inserito
                    Continue For
                Case clUCR_Edil_Doc.E_TIPO_DOC.Dettagli
                    ' Dettagli is left out entirely, not just marked optional, when the project
                    ' was computed with the CENED2 engine.
                    If progetto.IsCalcolatoMotoreCENED2 Then Continue For
                Case clUCR_Edil_Doc.E_TIPO_DOC.Ponti
                    ' Ponti is required only for the AltriInterventi intervention type, so any
                    ' other type adds it with Necessario False.
                    Doc.Necessario = progetto.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.AltriInterventi
                Case clUCR_Edil_Doc.E_TIPO_DOC.Rinnovabili
                    ' Rinnovabili is the reverse: it is required for every intervention type
                    ' except the plant-renovation one.
                    Doc.Necessario = Not progetto.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto

            End Select

            ' Because of On Error Resume Next, a failing step above (for example, the description
            ' lookup) still lets the entry be added with whatever values were set.
            Me.Add(Doc)
        Next

        Doc = Nothing
    End Sub

    ''' <summary>
    ''' Cerca un documento specifico
    ''' </summary>
    Public Function Find(tipo As clUCR_Edil_Doc.E_TIPO_DOC) As clUCR_Edil_Doc
        On Error Resume Next
        ' Returns the first entry of the given type, or Nothing when the type was skipped by
        ' InitDoc.
        For Each doc In Me
            If doc.Tipo = tipo Then Return doc
        Next
        Return Nothing
    End Function

End Class
