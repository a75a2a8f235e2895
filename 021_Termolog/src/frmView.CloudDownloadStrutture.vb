' Imports cloud community elements into a local archive database. Each function parses the
' element's XML into an archive object: an opaque structure, a thermal bridge with its structures,
' or a generator. It then looks up the object's GUID in the database named by nomeDB and writes it
' through the matching collection's IniettaElemento. For an unknown GUID the object's Id is reset
' to 0 and it is inserted directly. For a known GUID, frmCloud_Azione shows both modification
' dates and lets the user duplicate or overwrite. The new record id is passed back through
' idNuovo.
Imports System.IO
Imports System.Text
Imports Syncfusion.Data
Imports System.Runtime.InteropServices
Imports System.Web
Imports System.DirectoryServices
Imports System.Drawing.Imaging
Imports DevComponents.DotNetBar.SuperGrid
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Computi
Imports Vista.Dialogs
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Web.Services
Imports System.Xml
Imports System.Xml.Serialization
Imports Microsoft.Web.WebView2.Core
Imports Microsoft.VisualBasic.FileIO
Imports System.Windows.Forms.LinkLabel
Imports DevComponents.DotNetBar
Partial Public Class frmView
    Inherits DevComponents.DotNetBar.RibbonForm

#Region "VARIABILI"

#Region " COSTRUTTORE "
#End Region

#Region " VARIBILI CORRENTI "
#End Region

#Region " ENUMERAZIONI "
    ''' <summary>
    ''' The members are numbered explicitly, so each name keeps its integer value (0 to 18) whatever
    ''' the member order; nothing in this file reads the enum.
    ''' </summary>
    Public Enum ETIPOSTRUTTURA As Integer
        OPACA_PARETE = 0
        OPACA_COPERTURA = 1
        OPACA_PAVIMENTO = 2
        OPACA_PORTA = 3
        FINESTRA = 4
        PONTE = 5
        PRECALCOLATA = 6
        VETRI = 7
        COMBUSTIBILI = 8
        GENERATORI = 9
        MATERIALI = 10
        ADDUTTANZE = 11
        WEB = 12
        LIMITI = 13
        COMUNE = 14
        PERSONE = 15
        CLOUD = 16
        OPACA_CASSONETTO = 17
        OPACA_SOFFITTO = 18
    End Enum
#End Region

#End Region


#Region " PRIVATE "
#End Region

    ''' <summary>
    ''' Downloads a single opaque structure, passing progettoCorrente and FolderTemp to the Opaca
    ''' constructor. Cancelling the choice dialog returns False, and so does confirming it with
    ''' neither option checked, since Modificato is then never set.
    ''' </summary>
    Public Shared Function Cloud_Download_Opaca(ByVal nomeDB As String, Optional ByVal progettoCorrente As clProgetto = Nothing, Optional ByVal FolderTemp As String = "", _
                                             Optional ByVal Elemento As TERMOLOG.Strumenti.it.logical.www4.ElementoCommunity = Nothing, Optional ByRef idNuovo As Integer = 0) As Boolean

        ' A runtime error moves on to the next statement instead of leaving the function, so the
        ' message and Modificato = True after a call still run even when that call raised an
        ' error.
        On Error Resume Next

        Dim K1 As String = ""
        Dim ret As String = ""
        Dim Modificato As Boolean
        Dim Opaca As Archivi.Elementi.Opaca

        Opaca = New Archivi.Elementi.Opaca(progettoCorrente, FolderTemp)
        Dim reader As XmlTextReader = New XmlTextReader(New StringReader(Elemento.Elemento))
        ' Read positions the reader on the first node, so ReadXml starts on the element's root.
        reader.Read()
        Opaca.ReadXml(reader)

        Dim DataOra As Date
        ' EsisteGUID fills K1 and DataOra for the archived copy; the trimmed K1 and both dates are
        ' what the dialog shows.
        If clCollezioneOpache.EsisteGUID(nomeDB, Opaca.GUID, K1, DataOra) Then
            Dim frmCloudAzione As New frmCloud_Azione(K1.Trim, Opaca.DataModifica, DataOra)
            If frmCloudAzione.ShowDialog = Windows.Forms.DialogResult.OK Then
                If frmCloudAzione.RadioButtonDuplica.Checked Then
                    ' The False flag is used only for duplication; overwrite and fresh insert both
                    ' pass True. ret, as left by the call, is placed between the two message
                    ' resources.
                    clCollezioneOpache.IniettaElemento(Opaca, nomeDB, False, idNuovo, ret)
                    MsgBox(My.Resources.Ho_aggiunto_l_elemento & ret & My.Resources._all_archivio, MsgBoxStyle.Information, My.Resources.Attenzione)
                    Modificato = True
                ElseIf frmCloudAzione.RadioButtonSovra.Checked Then
                    clCollezioneOpache.IniettaElemento(Opaca, nomeDB, True, idNuovo, ret)
                    MsgBox(My.Resources.Ho_sovrascritto_l_elemento & ret & My.Resources._nell_archivio, MsgBoxStyle.Information, My.Resources.Attenzione)
                    Modificato = True
                Else
                End If
            Else
                Exit Function
            End If
        Else
            ' The id read from the XML is cleared before the element is inserted as new.
            Opaca.Id = 0
            clCollezioneOpache.IniettaElemento(Opaca, nomeDB, True, idNuovo, ret)
            MsgBox(My.Resources.Ho_aggiunto_l_elemento & ret & My.Resources._all_archivio, MsgBoxStyle.Information, My.Resources.Attenzione)
            Modificato = True
        End If

        Return Modificato
    End Function

    ''' <summary>
    ''' The XML holds an ElementiCloud list whose items are each a PonteTermico or an Opaca, handled
    ''' in list order; item types not matched by the Select are ignored. Messages for every item are
    ''' gathered in sA and shown once at the end.
    ''' </summary>
    Public Shared Function Cloud_Download_PonteTermico(ByVal nomeDB As String, Optional ByVal progettoCorrente As clProgetto = Nothing, _
                                             Optional ByVal Elemento As TERMOLOG.Strumenti.it.logical.www4.ElementoCommunity = Nothing, Optional ByRef idNuovo As Integer = 0) As Boolean

        On Error Resume Next

        Dim K1 As String = ""
        Dim ret As String = ""
        Dim sA As New Text.StringBuilder
        Dim Modificato As Boolean
        Dim idPonte As Integer

        Dim Elementi As New Cloud.ElementiCloud
        Dim reader As XmlTextReader = New XmlTextReader(New StringReader(Elemento.Elemento))
        reader.Read()
        Elementi.ReadXml(reader)
        For I = 0 To Elementi.Count - 1
            Select Case Elementi(I).Elemento
                Case Cloud.ElementoCloud.E_ELEMENTO.PonteTermico
                    Dim PT As New Archivi.Elementi.PonteTermico
                    reader = New XmlTextReader(New StringReader(Elementi(I).XML))
                    reader.Read()
                    PT.ReadXml(reader)
                    PT.NomeDB = nomeDB
                    Dim DataOra As Date
                    If clCollezionePontiTermici.EsisteGUID(nomeDB, PT.GUID, K1, DataOra) Then
                        Dim frmCloudAzione As New frmCloud_Azione(K1.Trim, PT.dataModifica, DataOra)
                        If frmCloudAzione.ShowDialog = Windows.Forms.DialogResult.OK Then
                            If frmCloudAzione.RadioButtonDuplica.Checked Then
                                clCollezionePontiTermici.IniettaElemento(PT, nomeDB, False, idNuovo, ret)
                                sA.AppendLine(My.Resources.Ho_aggiunto_il_ponte_termico & ret & My.Resources._all_archivio)
                                Modificato = True

                            ElseIf frmCloudAzione.RadioButtonSovra.Checked Then
                                clCollezionePontiTermici.IniettaElemento(PT, nomeDB, True, idNuovo, ret)
                                sA.AppendLine(My.Resources.Ho_sovrascritto_il_ponte_termi & ret & My.Resources._nell_archivio)
                                Modificato = True
                            Else
                            End If
                            ' idPonte takes idNuovo whenever the dialog was confirmed, even if
                            ' neither option was checked.
                            idPonte = idNuovo
                        Else
                            ' Cancelling stops the whole loop: later items, including the bridge's
                            ' structures, are skipped, but the collected messages are still shown
                            ' and Modificato is returned.
                            Exit For
                        End If
                    Else
                        PT.Id = 0
                        clCollezionePontiTermici.IniettaElemento(PT, nomeDB, True, idNuovo, ret)
                        sA.AppendLine(My.Resources.Ho_aggiunto_il_ponte_termico & ret & My.Resources._nell_archivio)
                        Modificato = True
                        ' On the fresh-insert path idPonte is read from PT.Id after the call, not
                        ' from idNuovo.
                        idPonte = PT.Id
                    End If

                ' Structures get no dialog: an existing GUID is overwritten directly, an unknown
                ' one inserted with Id 0.
                Case Cloud.ElementoCloud.E_ELEMENTO.Opaca
                    Dim Struttura As New Archivi.Elementi.Opaca(progettoCorrente, "")
                    reader = New XmlTextReader(New StringReader(Elementi(I).XML))
                    reader.Read()
                    Struttura.ReadXml(reader)
                    Dim DataOra As Date
                    If clCollezioneOpache.EsisteGUID(nomeDB, Struttura.GUID, K1, DataOra) Then
                        clCollezioneOpache.IniettaElemento(Struttura, nomeDB, True, idNuovo, ret)
                        sA.AppendLine(My.Resources.Ho_sovrascritto_la_struttura & ret & My.Resources._nell_archivio)
                        Modificato = True
                    Else
                        Struttura.Id = 0
                        clCollezioneOpache.IniettaElemento(Struttura, nomeDB, True, idNuovo, ret)
                        sA.AppendLine(My.Resources.Ho_aggiunto_la_struttura & ret & My.Resources._nell_archivio)
                        Modificato = True
                    End If
                    ' SetIDAbaco links the structure to idPonte, the id from the most recent
                    ' PonteTermico item, so a bridge must precede its structures in the list;
                    ' before any bridge idPonte is still 0. Example: items [PonteTermico, Opaca]
                    ' with the bridge stored as 12 and the structure as 40 call SetIDAbaco(nomeDB,
                    ' 12, 40). idNuovo is shared by all items, so the caller receives the id from
                    ' the last insert.
                    If idNuovo > 0 Then
                        Archivi.Elementi.PonteTermico.SetIDAbaco(nomeDB, idPonte, idNuovo)
                    End If
            End Select
        Next

        ' sA stays empty when the list has no handled items or the only bridge dialog was
        ' confirmed with neither option, and then no box appears.
        If sA.Length > 0 Then
            MsgBox(sA.ToString, MsgBoxStyle.Information, My.Resources.Attenzione)
        End If
        Return Modificato
    End Function

    ''' <summary>
    ''' Same flow as Cloud_Download_Opaca for a generator, comparing DataUltimaModifica with the
    ''' archived date; here Elemento is a required parameter and the Generatore is built without
    ''' project or folder.
    ''' </summary>
    Public Shared Function Cloud_Download_Generatore(ByVal nomeDB As String, _
                                             ByVal Elemento As TERMOLOG.Strumenti.it.logical.www4.ElementoCommunity, Optional ByRef idNuovo As Integer = 0) As Boolean

        On Error Resume Next

        Dim K1 As String = ""
        Dim ret As String = ""
        Dim Modificato As Boolean
        Dim Gen As Archivi.Elementi.Generatore

        Gen = New Archivi.Elementi.Generatore
        Dim reader As XmlTextReader = New XmlTextReader(New StringReader(Elemento.Elemento))
        reader.Read()
        Gen.ReadXml(reader)

        Dim DataOra As Date
        If clCollezioneGeneratori.EsisteGUID(nomeDB, Gen.GUID, K1, DataOra) Then
            Dim frmCloudAzione As New frmCloud_Azione(K1.Trim, Gen.DataUltimaModifica, DataOra)
            If frmCloudAzione.ShowDialog = Windows.Forms.DialogResult.OK Then
                If frmCloudAzione.RadioButtonDuplica.Checked Then
                    clCollezioneGeneratori.IniettaElemento(Gen, nomeDB, False, idNuovo, ret)
                    MsgBox(My.Resources.Ho_aggiunto_l_elemento & ret & My.Resources._all_archivio, MsgBoxStyle.Information, My.Resources.Attenzione)
                    Modificato = True
                ElseIf frmCloudAzione.RadioButtonSovra.Checked Then
                    clCollezioneGeneratori.IniettaElemento(Gen, nomeDB, True, idNuovo, ret)
                    MsgBox(My.Resources.Ho_sovrascritto_l_elemento & ret & My.Resources._nell_archivio, MsgBoxStyle.Information, My.Resources.Attenzione)
                    Modificato = True
                Else
                End If
            Else
                ' Cancel returns False before anything is written.
                Exit Function
            End If
        Else
            ' The id read from the XML is cleared so the generator is inserted as a new record.
            Gen.Id = 0
            clCollezioneGeneratori.IniettaElemento(Gen, nomeDB, True, idNuovo, ret)
            MsgBox(My.Resources.Ho_aggiunto_l_elemento & ret & My.Resources._all_archivio, MsgBoxStyle.Information, My.Resources.Attenzione)
            Modificato = True
        End If

        Return Modificato
    End Function


End Class
