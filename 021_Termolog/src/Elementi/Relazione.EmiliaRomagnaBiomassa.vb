' Holds the Emilia-Romagna biomass checks of the report class. The limits function gives a
' one-space string whatever the project data. The U check has two phases. First it walks each
' heating plant's generators, linking the XML, database and calculation entries by their keys, and
' fills the report's biomass fields for each biomass generator. Then it builds the structure lists
' for the given guid and scans six categories in a fixed order, reusing one flag, to return "NO"
' or "SI".
Imports TERMOLOG.Archivi
Imports TERMOLOG.Computi
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Elementi
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports Syncfusion.DocIO.DLS
Imports System.Drawing
Imports System.Math
Imports TERMOLOG_WS_Servizi

Namespace Elementi

    Partial Public Class Relazione

#Region "EMILIA ROMAGNA"



        Private Function EMILIAROMAGNA_VerificaBiomassa_Limiti() As String
            Return " "
        End Function
        Private Function EMILIAROMAGNA_VerificaBiomassa_U(ByVal guid As String, ByVal risultati As clCertificazione_OUTPUT) As String
            ' With On Error Resume Next, a failing statement is skipped and execution goes on. For
            ' example, if g is Nothing, the assignment from g.ID fails and gc stays Nothing.
            On Error Resume Next
            Dim trovato As Boolean
            For Each ct As cl_CentraleTermica In risultati.CentraliTermiche_W
                For i As Integer = 0 To ct.generatori_XML.Count - 1
                    ' The XML generator entry finds its database record through GUID_XML, and that
                    ' record's ID then finds the calculation result.
                    Dim g As clGeneratore_DB = ct.generatori_DB.FindByGUID_XML(ct.generatori_XML(i).GUID_XML)
                    Dim gc As clGeneratore_Calcolo_2013 = Nothing
                    gc = ct.generatori_CALCOLO.FindBy_ID_DB(g.ID)

                    ' Only biomass-category generators go on to field filling, and the cast to
                    ' clGeneratore_Biomassa is made only in that branch.
                    Select Case ct.generatori_XML(i).categoria
                        Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA
                            ' Fields are filled for the heating service (H), with the plant's GUID
                            ' passed along.
                            SostituisciCampi_BIOMASSA(clDati.E_SINGOLO_SERVIZIO.H,
                                                          "", risultati, CType(ct.generatori_XML(i), Archivi.clGeneratore_Biomassa), gc, ct.GUID)
                            trovato = False
                    End Select

                Next
            Next
            If trovato = True Then Return " "

            Dim dati_cs As ElencoStrutturePerVerifica = Nothing
            ' The loops below read the lists in dati_cs, so they rely on this call having filled
            ' them.
            PreparaStrutturePerVerifica(dati_cs, guid)

            ' An element fails only when a legal check is required for it and its result is the
            ' string "NO".
            For i As Integer = 0 To dati_cs.VerificaU_Strutture_Verticali_Opache.Count - 1
                If dati_cs.VerificaU_Strutture_Verticali_Opache(i).VerificaDiLegge_Richiesta AndAlso dati_cs.VerificaU_Strutture_Verticali_Opache(i).Verifica = "NO" Then
                    trovato = True
                    Exit For
                End If
            Next
            ' The first category with a failing element ends the scan with "NO", so later
            ' categories are not read.
            If trovato Then Return "NO"
            For i As Integer = 0 To dati_cs.VerificaU_Strutture_Orizzontali_Opache_Copertura.Count - 1
                If dati_cs.VerificaU_Strutture_Orizzontali_Opache_Copertura(i).VerificaDiLegge_Richiesta AndAlso dati_cs.VerificaU_Strutture_Orizzontali_Opache_Copertura(i).Verifica = "NO" Then
                    trovato = True
                    Exit For
                End If
            Next
            If trovato Then Return "NO"
            For i As Integer = 0 To dati_cs.VerificaU_Strutture_Orizzontali_Opache_Pavimento.Count - 1
                If dati_cs.VerificaU_Strutture_Orizzontali_Opache_Pavimento(i).VerificaDiLegge_Richiesta AndAlso dati_cs.VerificaU_Strutture_Orizzontali_Opache_Pavimento(i).Verifica = "NO" Then
                    trovato = True
                    Exit For
                End If
            Next
            If trovato Then Return "NO"
            For i As Integer = 0 To dati_cs.VerificaU_Serramenti.Count - 1
                If dati_cs.VerificaU_Serramenti(i).VerificaDiLegge_Richiesta AndAlso dati_cs.VerificaU_Serramenti(i).Verifica = "NO" Then
                    trovato = True
                    Exit For
                End If
            Next
            If trovato Then Return "NO"
            For i As Integer = 0 To dati_cs.VerificaU_Partizioni_Interne.Count - 1
                If dati_cs.VerificaU_Partizioni_Interne(i).VerificaDiLegge_Richiesta AndAlso dati_cs.VerificaU_Partizioni_Interne(i).Verifica = "NO" Then
                    trovato = True
                    Exit For
                End If
            Next
            If trovato Then Return "NO"
            For i As Integer = 0 To dati_cs.VerificaU_StruttureVersoTerreno.Count - 1
                If dati_cs.VerificaU_StruttureVersoTerreno(i).VerificaDiLegge_Richiesta AndAlso dati_cs.VerificaU_StruttureVersoTerreno(i).Verifica = "NO" Then
                    trovato = True
                    Exit For
                End If
            Next
            If trovato Then Return "NO"
            ' "SI" also results when every list is empty.
            Return "SI"

        End Function
#End Region

    End Class
End Namespace
