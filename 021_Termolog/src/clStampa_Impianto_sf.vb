' Builds a Word report with Syncfusion DocIO of monthly energy figures for one building service
' (H, W or C, chosen by SingoloServizio) and saves it as a .doc file. CreazioneTabelle walks the
' zones, branches, plant systems, pipes, ducts, tanks and solar collectors in DettagliImpianto and
' Edificio, writing for each block a title, a header row and data rows into one shared table. A
' data row is made by setting qualeRigaTabella and then calling a Riga_* method, which fills
' Valore, Testo_Riga and Testo_legenda and hands off to Tabella_Riga. Tabella_Riga collects legend
' pairs in dictLegenda, which each section resets and stampaLegenda prints.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Solare
Imports WW
Imports TERMOLOG.PontiTermiciFEM
Imports DevComponents.DotNetBar
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Impianto
Imports System.Windows.Forms
Imports TERMOLOG.Archivi.ClGlobal.clSingoloCombustibile
Imports Syncfusion.DocIO.DLS
Imports Syncfusion.DocIO

Imports Syncfusion.Drawing
Imports Syncfusion.DocIO.Rendering
Imports Syncfusion.DocToPDFConverter
Imports Syncfusion.Pdf



''' <summary>
''' Members such as DettagliImpianto, Edificio, Valore, ValoreStagionale, Testo_Riga, Testo_Um and
''' Testo_legenda are reached through Me but not declared here, so they come from clGriglia_Base;
''' this class only turns them into document rows.
''' </summary>
Public Class clStampa_Impianto_sf
    Inherits clGriglia_Base

    ''' <summary>
    ''' Service the whole report is about. It is set once in the constructor, picks the sections in
    ''' CreazioneTabelle, and in the Riga_* methods picks which per-service outputs and labels are
    ''' used.
    ''' </summary>
    Dim SingoloServizio As TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO
    ''' <summary>
    ''' Row selector shared by the caller and the row writers. The caller sets it just before each
    ''' Riga_* call, the Riga_* method picks the quantity from it, and Tabella_Riga reads it again
    ''' to choose the unit and totals cells. It must not change between those steps.
    ''' </summary>
    Dim qualeRigaTabella As E_RIGA_TABELLA
    ''' <summary>
    ''' The one document that collects every section; it is created in the constructor and closed by
    ''' salva.
    ''' </summary>
    Dim document As WordDocument
    Dim section As IWSection
    ''' <summary>
    ''' Every title, header, data and legend row goes into this one table. The GestoreSyncfusion
    ''' helpers receive it, so their rows land in it too.
    ''' </summary>
    Dim table As IWTable
    ''' <summary>
    ''' Row being filled. Each AddRow call replaces it, so it only ever refers to the most recently
    ''' added row.
    ''' </summary>
    Dim row As WTableRow
    ''' <summary>
    ''' Symbol-to-description pairs for the current section, keyed by Testo_Riga; a repeated symbol
    ''' keeps its first description. Each section creates a fresh instance, so its legend lists only
    ''' the symbols of its own rows.
    ''' </summary>
    Dim dictLegenda As Dictionary(Of String, String)
    Const dimensioneFont As Single = 5.0!

    ''' <summary>
    ''' Only _SingoloServizio is kept here; everything else goes to clGriglia_Base. The empty
    ''' argument slots in the base call leave those optional base parameters at their defaults.
    ''' </summary>
    Public Sub New(_SingoloServizio As TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO, _Edificio As TERMOLOG.Archivi.Edificio.Edificio, _progettoCorrente As clProgetto, _folderTemp As String, _Grid As Syncfusion.Windows.Forms.Grid.GridControl, Optional progress As DevComponents.DotNetBar.Controls.ProgressBarX = Nothing, Optional _orario As Boolean = False, Optional _TimeStep As String = "", Optional Diagnosi As Boolean = False, Optional _StoCalcolandoScenarioMigliorato As Boolean = False, Optional _GUID_SCENARIO_ As String = "", Optional _tailored2 As Boolean = False)
        MyBase.New(_Edificio, _progettoCorrente, _folderTemp, _Grid, progress, _orario, _TimeStep, , Diagnosi, , _StoCalcolandoScenarioMigliorato, _GUID_SCENARIO_, _tailored2)
        SingoloServizio = _SingoloServizio

        ' Twenty matches E_COLONNA, which numbers the columns from Spazio_inizio = 1 to Legenda =
        ' 20.
        nColonne = 20

        ' Creazione di un nuovo documento Word vuoto
        document = New WordDocument
        ' One section and one table are created up front. Every later method appends rows to this
        ' table, so the whole report is a single long table, not one table per block.
        section = document.AddSection
        table = section.AddTable

        ' Padding of 2 points on the left and right applies to the whole report, since it has only
        ' this one table.
        table.TableFormat.Paddings.Left = 2.0!
        table.TableFormat.Paddings.Right = 2.0!
    End Sub

    ''' <summary>
    ''' Left empty because column widths in this class are passed cell by cell to scriviCella and
    ''' scriviCellaVuota.
    ''' </summary>
    Public Overrides Sub LarghezzaColonne()
    End Sub


    ''' <summary>
    ''' Produces the whole report and writes it to nomeFile. Sections come in a fixed order:
    ''' emission and regulation, tertiary distribution, secondary or detailed distribution, tabular
    ''' distribution, primary distribution, water pipes, air ducts, storage, solar thermal. Each
    ''' section is written only when its presence check passes, starts with a new dictLegenda and
    ''' ends with stampaLegenda. A heating report with one zone, one branch and no tank fills only
    ''' some sections, and each legend lists only the symbols its own section used.
    ''' </summary>
    Public Overloads Sub CreazioneTabelle(ByVal nomeFile As String)

        ' Until On Error GoTo 0, any runtime error is skipped and execution goes on with the next
        ' statement. A block whose data cannot be read may therefore lose its title or a row while
        ' the rest of the report is still written.
        On Error Resume Next

        Dim Dettagli = DettagliImpianto

        ' With no heated zones the method returns before any row is written and before salva runs,
        ' so no file is produced.
        If Dettagli.ZoneRiscaldate Is Nothing Then
            Exit Sub
        End If

        ' Legend of the first section; every later section replaces this dictionary before adding
        ' its own rows.
        dictLegenda = New Dictionary(Of String, String)


        aggiungiTitoloCommento(My.Resources.EMISSIONE_REGOLAZIONE)

        ' Each zone gets a blank separator row, even when it has no branch for the current
        ' service.
        For Each ZR In DettagliImpianto.ZoneRiscaldate


            rigaVuota()

            Select Case SingoloServizio

                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H


                    For Each Ram_H In ZR.Ramificazioni_H

                        ' The title joins the zone description, the branch name and the name of
                        ' the plant system that the branch references through GUID_SI, looked up
                        ' in Edificio.
                        TitoloTabella(ZR.Descrizione & " - " & Ram_H.Nome & " - " & Edificio.SistemiImpiantistici_H.Find(Ram_H.GUID_SI).Nome)
                        rigaVuotaPiccola()
                        ' The month header is repeated for every branch, so each block reads on
                        ' its own.
                        Tabella_Intestazione()
                        Me.qualeRigaTabella = E_RIGA_TABELLA.Emissione_Regolazione_Qprimo_Qhw
                        Riga_Ramificazione_H(Ram_H)

                        ' Read just after the Q'H row is written. When it is zero or negative the
                        ' η,e and η,rg rows are left out, while the energy rows below are still
                        ' written.
                        Dim StagionaleMaggioreZero As Boolean = Me.ValoreStagionale > 0

                        If StagionaleMaggioreZero Then
                            Me.qualeRigaTabella = E_RIGA_TABELLA.Emissione_Regolazione_Eta_e
                            Riga_Ramificazione_H(Ram_H)
                        End If

                        Me.qualeRigaTabella = E_RIGA_TABELLA.Emissione_Regolazione_Ql_e
                        Riga_Ramificazione_H(Ram_H)
                        Me.qualeRigaTabella = E_RIGA_TABELLA.Emissione_Regolazione_Qlrh_aux_e
                        Riga_Ramificazione_H(Ram_H)

                        'Inserimento righe locali in base a LOOP
                        If Not legge90_lombardia Then
                            ' Ql,rg is left out under legge90_lombardia.
                            Me.qualeRigaTabella = E_RIGA_TABELLA.Emissione_Regolazione_Ql_rg
                            Riga_Ramificazione_H(Ram_H)
                        End If

                        'Inserimento righe locali in base a LOOP
                        If Not legge90_lombardia Then
                            ' η,rg needs both conditions: legge90_lombardia off and a positive
                            ' seasonal value. Under legge90_lombardia a heating block therefore
                            ' has at most seven rows: Q'H, η,e, Ql,e, Qlrh,aux,e, Qrg,in, FC and
                            ' Qaux,e.
                            If StagionaleMaggioreZero Then
                                Me.qualeRigaTabella = E_RIGA_TABELLA.Emissione_Regolazione_Eta_rg
                                Riga_Ramificazione_H(Ram_H)
                            End If
                        End If


                        ' Qrg,in, FC and Qaux,e end every heating block, whatever the flags.
                        Me.qualeRigaTabella = E_RIGA_TABELLA.Emissione_Regolazione_Qrg_in_Qw_er_in
                        Riga_Ramificazione_H(Ram_H)
                        Me.qualeRigaTabella = E_RIGA_TABELLA.Emissione_Regolazione_FC
                        Riga_Ramificazione_H(Ram_H)
                        Me.qualeRigaTabella = E_RIGA_TABELLA.Emissione_Regolazione_Qaux_e
                        Riga_Ramificazione_H(Ram_H)

                        rigaVuota()
                    Next

                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W
                    ' Hot-water blocks always have four rows (Qw, η,er, Qw,l,er and Qw,er,in); no
                    ' seasonal check applies.
                    For Each Ram_W As cl_Ramificazione_W In ZR.Ramificazioni_W

                        TitoloTabella(ZR.Descrizione & " - " & Ram_W.Nome & " - " & Edificio.SistemiImpiantistici_W.Find(Ram_W.GUID_SI).Nome)
                        rigaVuotaPiccola()
                        Tabella_Intestazione()

                        Me.qualeRigaTabella = E_RIGA_TABELLA.Emissione_Regolazione_Qprimo_Qhw
                        Riga_Ramificazione_W(Ram_W)
                        Me.qualeRigaTabella = E_RIGA_TABELLA.Emissione_Regolazione_Eta_e
                        Riga_Ramificazione_W(Ram_W)
                        Me.qualeRigaTabella = E_RIGA_TABELLA.Emissione_Regolazione_Ql_e
                        Riga_Ramificazione_W(Ram_W)
                        Me.qualeRigaTabella = E_RIGA_TABELLA.Emissione_Regolazione_Qrg_in_Qw_er_in
                        Riga_Ramificazione_W(Ram_W)

                        rigaVuota()
                    Next

                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C

                    For Each Ram_C In ZR.Ramificazioni_C

                        ' Cooling matches the heating block row for row and reads the cooling
                        ' outputs of the branch through Riga_Ramificazione_C.
                        TitoloTabella(ZR.Descrizione & " - " & Ram_C.Nome & " - " & Edificio.SistemiImpiantistici_C.Find(Ram_C.GUID_SI).Nome)
                        rigaVuotaPiccola()
                        Tabella_Intestazione()
                        Me.qualeRigaTabella = E_RIGA_TABELLA.Emissione_Regolazione_Qprimo_Qhw
                        Riga_Ramificazione_C(Ram_C)

                        ' Same rule as heating: the efficiency rows appear only when the seasonal
                        ' value after the Q'C row is above zero.
                        Dim StagionaleMaggioreZero As Boolean = Me.ValoreStagionale > 0

                        If StagionaleMaggioreZero Then
                            Me.qualeRigaTabella = E_RIGA_TABELLA.Emissione_Regolazione_Eta_e
                            Riga_Ramificazione_C(Ram_C)
                        End If

                        Me.qualeRigaTabella = E_RIGA_TABELLA.Emissione_Regolazione_Ql_e
                        Riga_Ramificazione_C(Ram_C)
                        Me.qualeRigaTabella = E_RIGA_TABELLA.Emissione_Regolazione_Qlrh_aux_e
                        Riga_Ramificazione_C(Ram_C)

                        'Inserimento righe locali in base a LOOP
                        If Not legge90_lombardia Then
                            Me.qualeRigaTabella = E_RIGA_TABELLA.Emissione_Regolazione_Ql_rg
                            Riga_Ramificazione_C(Ram_C)
                        End If

                        'Inserimento righe locali in base a LOOP
                        If Not legge90_lombardia Then
                            If StagionaleMaggioreZero Then
                                Me.qualeRigaTabella = E_RIGA_TABELLA.Emissione_Regolazione_Eta_rg
                                Riga_Ramificazione_C(Ram_C)
                            End If
                        End If


                        Me.qualeRigaTabella = E_RIGA_TABELLA.Emissione_Regolazione_Qrg_in_Qw_er_in
                        Riga_Ramificazione_C(Ram_C)
                        Me.qualeRigaTabella = E_RIGA_TABELLA.Emissione_Regolazione_FC
                        Riga_Ramificazione_C(Ram_C)
                        Me.qualeRigaTabella = E_RIGA_TABELLA.Emissione_Regolazione_Qaux_e
                        Riga_Ramificazione_C(Ram_C)

                        rigaVuota()

                    Next

            End Select

        Next

        ' The emission legend is printed only when there is at least one zone; with zero zones no
        ' row could have added an entry anyway.
        If DettagliImpianto.ZoneRiscaldate.Count > 0 Then
            stampaLegenda()
        End If


        ' Tertiary distribution exists only for heating and cooling, so hot-water reports skip
        ' this whole section.
        If SingoloServizio = clDati.E_SINGOLO_SERVIZIO.H Or SingoloServizio = clDati.E_SINGOLO_SERVIZIO.C Then

            dictLegenda = New Dictionary(Of String, String)

            ' Title and tables appear only when at least one hydronic system for this service has
            ' analytic distribution. Otherwise stampaLegenda below finds the empty dictionary just
            ' created and prints nothing.
            If Dettagli.PresentiSI_Analitici_perServizio(TERMOLOG.Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico, SingoloServizio) Then

                rigaVuota()
                aggiungiTitoloCommento(My.Resources.DISTRIBUZIONE_TERZIARIA)


                Select Case SingoloServizio
                    Case clDati.E_SINGOLO_SERVIZIO.H

                        ' The loops run system, then zone, then branch, so tables are grouped by
                        ' plant system. For system S1 with branches in zones Z1 and Z2, both S1
                        ' tables come before any table of the next system.
                        For Each SI_H In Me.DettagliImpianto.SistemiImpiantistici_H

                            If SI_H.IsIdronico Then

                                ' Hydronic systems without analytic distribution are handled by
                                ' the tabular section further down.
                                If Me.Edificio.SistemiImpiantistici_H.Find(SI_H.GUID).Distribuzione_E_Analitica Then

                                    For Each ZR In Me.DettagliImpianto.ZoneRiscaldate

                                        For Each Ram_H In ZR.Ramificazioni_H

                                            ' Branches are matched by GUID_SI, so each branch
                                            ' appears only under the system it references.
                                            If Ram_H.GUID_SI = SI_H.GUID Then
                                                TitoloTabella(ZR.Descrizione & " - " & Ram_H.Nome & " - " & Edificio.SistemiImpiantistici_H.Find(Ram_H.GUID_SI).Nome)
                                                rigaVuotaPiccola()
                                                Tabella_Intestazione()

                                                ' Six rows per branch, all from the branch's
                                                ' detailed hydronic output: input coming from
                                                ' emission, losses, recovered losses, recovered
                                                ' auxiliary energy, input to this subsystem and
                                                ' auxiliary electricity.
                                                Me.qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_TR_Qrg_in
                                                Riga_Ramificazione_H(Ram_H)

                                                Me.qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_TR_Ql_d
                                                Riga_Ramificazione_H(Ram_H)

                                                Me.qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_TR_Qlrh_d
                                                Riga_Ramificazione_H(Ram_H)
                                                Me.qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_TR_Qaux_lrh_d
                                                Riga_Ramificazione_H(Ram_H)

                                                Me.qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_TR_Qd_in
                                                Riga_Ramificazione_H(Ram_H)
                                                Me.qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_TR_Qaux_d
                                                Riga_Ramificazione_H(Ram_H)
                                                rigaVuota()
                                            End If

                                        Next
                                    Next

                                End If



                            End If

                        Next

                    Case clDati.E_SINGOLO_SERVIZIO.C

                        ' Cooling repeats the heating logic over SistemiImpiantistici_C, with the
                        ' same analytic-hydronic filter and the same six rows.
                        For Each SI_C In Me.DettagliImpianto.SistemiImpiantistici_C
                            If SI_C.IsIdronico Then

                                If Me.Edificio.SistemiImpiantistici_C.Find(SI_C.GUID).Distribuzione_E_Analitica Then
                                    For Each ZR In Me.DettagliImpianto.ZoneRiscaldate
                                        For Each Ram_C In ZR.Ramificazioni_C

                                            If Ram_C.GUID_SI = SI_C.GUID Then

                                                TitoloTabella(ZR.Descrizione & " - " & Ram_C.Nome & " - " & Edificio.SistemiImpiantistici_C.Find(Ram_C.GUID_SI).Nome)
                                                rigaVuotaPiccola()
                                                Tabella_Intestazione()

                                                Me.qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_TR_Qrg_in
                                                Riga_Ramificazione_C(Ram_C)

                                                Me.qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_TR_Ql_d
                                                Riga_Ramificazione_C(Ram_C)

                                                Me.qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_TR_Qlrh_d
                                                Riga_Ramificazione_C(Ram_C)

                                                Me.qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_TR_Qaux_lrh_d
                                                Riga_Ramificazione_C(Ram_C)

                                                Me.qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_TR_Qd_in
                                                Riga_Ramificazione_C(Ram_C)

                                                Me.qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_TR_Qaux_d
                                                Riga_Ramificazione_C(Ram_C)
                                                rigaVuota()
                                            End If
                                        Next
                                    Next
                                End If



                            End If

                        Next

                End Select
            End If

            ' Runs for every heating or cooling report because it sits outside the presence check;
            ' an empty legend prints nothing.
            stampaLegenda()
        End If


        ' Entered when there is an analytic hydronic system or any aeraulic system for the
        ' service. For hot water the same test leads to the detailed distribution tables.
        If DettagliImpianto.PresentiSI_Analitici_perServizio(TERMOLOG.Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico, SingoloServizio) OrElse DettagliImpianto.PresentiSI_perServizio(TERMOLOG.Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico, SingoloServizio) Then

            dictLegenda = New Dictionary(Of String, String)

            ' Under legge90_lombardia with no analytic hydronic system, the jump skips the title
            ' and the tables and lands on stampaLegenda. That returns at once because the
            ' dictionary was just emptied.
            If legge90_lombardia AndAlso Not DettagliImpianto.PresentiSI_Analitici_perServizio(TERMOLOG.Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico, SingoloServizio) Then
                GoTo durNonInserisceTesIntem
            End If

            rigaVuota()
            ' Heating and cooling use the secondary-distribution title; hot water has its own
            ' detailed-distribution title.
            Select Case SingoloServizio
                Case clDati.E_SINGOLO_SERVIZIO.H, clDati.E_SINGOLO_SERVIZIO.C
                    aggiungiTitoloCommento(My.Resources.DISTRIBUZIONE_SECONDARIA)
                Case clDati.E_SINGOLO_SERVIZIO.W
                    aggiungiTitoloCommento(My.Resources.DISTRIBUZIONE_DETTAGLIATA_rici)

            End Select

            Select Case SingoloServizio
                Case clDati.E_SINGOLO_SERVIZIO.H

                    For Each SI_H In Me.DettagliImpianto.SistemiImpiantistici_H

                        ' Filtering takes two steps. A hydronic system without analytic
                        ' distribution is skipped by Continue For, and the test below drops
                        ' anything that is neither hydronic nor aeraulic. Aeraulic systems
                        ' therefore always pass, and hydronic ones pass only when analytic.
                        If SI_H.IsIdronico Then
                            If Me.Edificio.SistemiImpiantistici_H.Find(SI_H.GUID).Distribuzione_E_Analitica = False Then
                                Continue For
                            End If
                        End If

                        If SI_H.IsIdronico OrElse SI_H.IsAeraulico Then
                            For Each ZR In Me.DettagliImpianto.ZoneRiscaldate
                                For Each Ram_H In ZR.Ramificazioni_H

                                    If Ram_H.GUID_SI = SI_H.GUID Then

                                        TitoloTabella(ZR.Descrizione & " - " & Ram_H.Nome & " - " & Edificio.SistemiImpiantistici_H.Find(Ram_H.GUID_SI).Nome)
                                        rigaVuotaPiccola()
                                        Tabella_Intestazione()

                                        Me.qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Qd_out
                                        ' The system type is passed so that the row writer reads
                                        ' either the branch's detailed hydronic outputs or its
                                        ' aeraulic ones.
                                        Riga_Ramificazione_H_TipologiaDistribuzione(SI_H.Tipologia, Ram_H)

                                        Me.qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Ql_d
                                        Riga_Ramificazione_H_TipologiaDistribuzione(SI_H.Tipologia, Ram_H)

                                        ' Recovered-loss rows exist only for hydronic systems. An
                                        ' aeraulic block has four rows: Qd,out, Ql,d, Qd,in and
                                        ' Qaux,d.
                                        If SI_H.IsIdronico Then
                                            Me.qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Qlrh_d
                                            Riga_Ramificazione_H_TipologiaDistribuzione(SI_H.Tipologia, Ram_H)
                                        End If

                                        If SI_H.IsIdronico Then
                                            Me.qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Qaux_lrh_d
                                            Riga_Ramificazione_H_TipologiaDistribuzione(SI_H.Tipologia, Ram_H)
                                        End If

                                        Me.qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Qd_in
                                        Riga_Ramificazione_H_TipologiaDistribuzione(SI_H.Tipologia, Ram_H)

                                        Me.qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Qaux_d
                                        Riga_Ramificazione_H_TipologiaDistribuzione(SI_H.Tipologia, Ram_H)
                                        rigaVuota()

                                    End If

                                Next
                            Next
                        End If

                    Next

                Case clDati.E_SINGOLO_SERVIZIO.W

                    For Each SI_W As cl_SistemaImpiantistico_W In Me.DettagliImpianto.SistemiImpiantistici_W

                        ' Hot-water tables are per system, not per zone and branch, and only for
                        ' systems whose Edificio entry has analytic distribution.
                        If Me.Edificio.SistemiImpiantistici_W.Find(SI_W.GUID).Distribuzione_E_Analitica = True Then

                            TitoloTabella(SI_W.Nome)
                            rigaVuotaPiccola()
                            Tabella_Intestazione()

                            ' Row kinds from the user and primary groups are mixed here. Riga_SI_W
                            ' maps each kind to a hot-water output; for instance,
                            ' Distribuzione_PR_Ql_d prints the recirculation losses.
                            Me.qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Qd_out
                            Riga_SI_W(SI_W)
                            Me.qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Ql_d
                            Riga_SI_W(SI_W)

                            Me.qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_PR_Ql_d
                            Riga_SI_W(SI_W)
                            Me.qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Qd_in
                            Riga_SI_W(SI_W)
                            Me.qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_PR_Qaux_d
                            Riga_SI_W(SI_W)

                            ' The recirculation's recovered-loss row is added only under
                            ' legge90_lombardia.
                            If legge90_lombardia Then
                                Me.qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_PR_Qlrh_d
                                Riga_SI_W(SI_W)
                            End If

                            rigaVuota()

                        End If
                    Next

                Case clDati.E_SINGOLO_SERVIZIO.C

                    ' Cooling uses the same two-step filter and the same row list as the heating
                    ' case above.
                    For Each SI_C In Me.DettagliImpianto.SistemiImpiantistici_C

                        If SI_C.IsIdronico Then
                            If Me.Edificio.SistemiImpiantistici_C.Find(SI_C.GUID).Distribuzione_E_Analitica = False Then
                                Continue For
                            End If
                        End If

                        If SI_C.IsIdronico OrElse SI_C.IsAeraulico Then
                            For Each ZR In Me.DettagliImpianto.ZoneRiscaldate
                                For Each Ram_C In ZR.Ramificazioni_C

                                    If Ram_C.GUID_SI = SI_C.GUID Then

                                        TitoloTabella(ZR.Descrizione & " - " & Ram_C.Nome & " - " & Edificio.SistemiImpiantistici_C.Find(Ram_C.GUID_SI).Nome)
                                        rigaVuotaPiccola()
                                        Tabella_Intestazione()

                                        Me.qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Qd_out
                                        Riga_Ramificazione_C_TipologiaDistribuzione(SI_C.Tipologia, Ram_C)

                                        Me.qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Ql_d
                                        Riga_Ramificazione_C_TipologiaDistribuzione(SI_C.Tipologia, Ram_C)
                                        If SI_C.IsIdronico Then
                                            Me.qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Qlrh_d
                                            Riga_Ramificazione_C_TipologiaDistribuzione(SI_C.Tipologia, Ram_C)
                                        End If
                                        If SI_C.IsIdronico Then
                                            Me.qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Qaux_lrh_d
                                            Riga_Ramificazione_C_TipologiaDistribuzione(SI_C.Tipologia, Ram_C)
                                        End If

                                        Me.qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Qd_in
                                        Riga_Ramificazione_C_TipologiaDistribuzione(SI_C.Tipologia, Ram_C)

                                        Me.qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Qaux_d
                                        Riga_Ramificazione_C_TipologiaDistribuzione(SI_C.Tipologia, Ram_C)

                                        rigaVuota()

                                    End If
                                Next
                            Next
                        End If

                    Next

            End Select

' Target of the jump above; the normal path and the skipped path share this legend print.
durNonInserisceTesIntem:

            stampaLegenda()

        End If

        ' Tabular distribution covers hydronic systems that are not described analytically; the
        ' presence check looks for tabular hydronic systems for the service.
        If Dettagli.PresentiSI_Tabellari_perServizio(TERMOLOG.Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico, SingoloServizio) Then

            dictLegenda = New Dictionary(Of String, String)

            rigaVuota()
            aggiungiTitoloCommento(My.Resources.DISTRIBUZIONE_TABELLARE)
            rigaVuota()

            Select Case SingoloServizio
                Case clDati.E_SINGOLO_SERVIZIO.H

                    For Each SI_H In Me.DettagliImpianto.SistemiImpiantistici_H

                        If SI_H.IsIdronico Then
                            ' Only hydronic systems without analytic distribution get here. These
                            ' are exactly the hydronic systems left out of the tertiary and
                            ' secondary sections.
                            If Me.Edificio.SistemiImpiantistici_H.Find(SI_H.GUID).Distribuzione_E_Analitica = False Then

                                TitoloTabella(Me.Edificio.SistemiImpiantistici_H.Find(SI_H.GUID).Nome)
                                rigaVuotaPiccola()
                                Tabella_Intestazione()

                                ' Systems with the combined tabular-plus-detailed setting get the
                                ' TAB_AN rows. Riga_SI_H reads the same outputs for both kinds,
                                ' except Ql,d, which comes from Ql_d instead of Ql_d_Tab.
                                If SI_H.DistribuzioneIdronica.boolTabellare_piu_Dettagliata_2013 Then

                                    Me.qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_TAB_AN_Qd_out
                                    Riga_SI_H(SI_H)
                                    Me.qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_TAB_AN_Ql_d
                                    Riga_SI_H(SI_H)
                                    Me.qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_TAB_AN_Qd_in
                                    Riga_SI_H(SI_H)
                                    Me.qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_TAB_AN_Qaux_d
                                    Riga_SI_H(SI_H)

                                Else

                                    Me.qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_TAB_Qd_out
                                    Riga_SI_H(SI_H)
                                    Me.qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_TAB_Ql_d
                                    Riga_SI_H(SI_H)
                                    Me.qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_TAB_Qd_in
                                    Riga_SI_H(SI_H)
                                    Me.qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_TAB_Qaux_d
                                    Riga_SI_H(SI_H)

                                End If
                                rigaVuota()
                            End If
                        End If

                    Next

                Case clDati.E_SINGOLO_SERVIZIO.W
                    ' For hot water, every system with non-analytic distribution is listed without
                    ' a hydronic test. Each gets a recovered-loss row in place of an
                    ' auxiliary-energy row.
                    For Each SI_W In Me.DettagliImpianto.SistemiImpiantistici_W

                        If Me.Edificio.SistemiImpiantistici_W.Find(SI_W.GUID).Distribuzione_E_Analitica = False Then

                            TitoloTabella(Me.Edificio.SistemiImpiantistici_W.Find(SI_W.GUID).Nome)
                            rigaVuotaPiccola()
                            Tabella_Intestazione()

                            Me.qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_TAB_Qd_out
                            Riga_SI_W(SI_W)
                            Me.qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_TAB_Ql_d
                            Riga_SI_W(SI_W)
                            Me.qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_TAB_Qlrh_d
                            Riga_SI_W(SI_W)
                            Me.qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_TAB_Qd_in
                            Riga_SI_W(SI_W)

                            rigaVuota()
                        End If

                    Next

                Case clDati.E_SINGOLO_SERVIZIO.C

                    For Each SI_C In Me.DettagliImpianto.SistemiImpiantistici_C

                        ' Cooling lists hydronic non-analytic systems with the plain TAB rows
                        ' only; it has no TAB_AN variant.
                        If SI_C.IsIdronico Then
                            If Me.Edificio.SistemiImpiantistici_C.Find(SI_C.GUID).Distribuzione_E_Analitica = False Then

                                TitoloTabella(Me.Edificio.SistemiImpiantistici_C.Find(SI_C.GUID).Nome)
                                rigaVuotaPiccola()
                                Tabella_Intestazione()

                                Me.qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_TAB_Qd_out
                                Riga_SI_C(SI_C)
                                Me.qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_TAB_Ql_d
                                Riga_SI_C(SI_C)
                                Me.qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_TAB_Qd_in
                                Riga_SI_C(SI_C)
                                Me.qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_TAB_Qaux_d
                                Riga_SI_C(SI_C)

                                rigaVuota()
                            End If
                        End If

                    Next

            End Select

            stampaLegenda()
        End If


        If SingoloServizio = clDati.E_SINGOLO_SERVIZIO.H Or SingoloServizio = clDati.E_SINGOLO_SERVIZIO.C Then

            dictLegenda = New Dictionary(Of String, String)
            ' Same presence test as the secondary section. It sits inside the heating-or-cooling
            ' check, so hot water never gets a primary table.
            If Dettagli.PresentiSI_Analitici_perServizio(TERMOLOG.Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico, SingoloServizio) OrElse Dettagli.PresentiSI_perServizio(TERMOLOG.Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico, SingoloServizio) Then


                ' Mirrors the secondary section: with legge90_lombardia on and no analytic
                ' hydronic system, the jump goes straight to the legend.
                If legge90_lombardia AndAlso Not DettagliImpianto.PresentiSI_Analitici_perServizio(TERMOLOG.Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico, SingoloServizio) Then
                    GoTo durNonInserisceTesPrimario
                End If

                rigaVuota()
                ' Both services use the same title resource; the two cases differ only in form.
                Select Case SingoloServizio
                    Case clDati.E_SINGOLO_SERVIZIO.H
                        aggiungiTitoloCommento(My.Resources.DISTRIBUZIONE_PRIMARIA)
                    Case clDati.E_SINGOLO_SERVIZIO.C
                        aggiungiTitoloCommento(My.Resources.DISTRIBUZIONE_PRIMARIA)

                End Select


                Select Case SingoloServizio
                    Case clDati.E_SINGOLO_SERVIZIO.H

                        For Each SI_H In Me.DettagliImpianto.SistemiImpiantistici_H

                            If SI_H.IsIdronico Then
                                If Me.Edificio.SistemiImpiantistici_H.Find(SI_H.GUID).Distribuzione_E_Analitica = False Then
                                    Continue For
                                End If
                            End If

                            ' One table per system, with the primary rows. Qlrh,d is added only
                            ' for hydronic systems, so an aeraulic block has four rows.
                            If SI_H.IsIdronico OrElse SI_H.IsAeraulico Then

                                TitoloTabella(Me.Edificio.SistemiImpiantistici_H.Find(SI_H.GUID).Nome)
                                rigaVuotaPiccola()
                                Tabella_Intestazione()

                                Me.qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_PR_Qd_out
                                Riga_SI_H_TipologiaDistribuzione(SI_H)
                                Me.qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_PR_Ql_d
                                Riga_SI_H_TipologiaDistribuzione(SI_H)
                                If SI_H.IsIdronico Then
                                    Me.qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_PR_Qlrh_d
                                    Riga_SI_H_TipologiaDistribuzione(SI_H)
                                End If
                                Me.qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_PR_Qd_in
                                Riga_SI_H_TipologiaDistribuzione(SI_H)
                                Me.qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_PR_Qaux_d
                                Riga_SI_H_TipologiaDistribuzione(SI_H)

                                rigaVuota()
                            End If
                        Next

                    Case clDati.E_SINGOLO_SERVIZIO.C

                        For Each SI_C In Me.DettagliImpianto.SistemiImpiantistici_C

                            If SI_C.IsIdronico Then
                                If Me.Edificio.SistemiImpiantistici_C.Find(SI_C.GUID).Distribuzione_E_Analitica = False Then
                                    Continue For
                                End If
                            End If

                            If SI_C.IsIdronico OrElse SI_C.IsAeraulico Then

                                TitoloTabella(Me.Edificio.SistemiImpiantistici_C.Find(SI_C.GUID).Nome)
                                rigaVuotaPiccola()
                                Tabella_Intestazione()

                                Me.qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_PR_Qd_out
                                Riga_SI_C_TipologiaDistribuzione(SI_C)
                                Me.qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_PR_Ql_d
                                Riga_SI_C_TipologiaDistribuzione(SI_C)
                                If SI_C.IsIdronico Then
                                    Me.qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_PR_Qlrh_d
                                    Riga_SI_C_TipologiaDistribuzione(SI_C)
                                End If
                                Me.qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_PR_Qd_in
                                Riga_SI_C_TipologiaDistribuzione(SI_C)
                                Me.qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_PR_Qaux_d
                                Riga_SI_C_TipologiaDistribuzione(SI_C)

                                rigaVuota()
                            End If
                        Next
                End Select

            End If

' Reached after the tables, after the jump, and also when the inner presence test fails; in the
' last two cases the empty legend prints nothing.
durNonInserisceTesPrimario:

            stampaLegenda()

        End If


        If Dettagli.PresentiSI_Analitici_perServizio(TERMOLOG.Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico, SingoloServizio) Then
            dictLegenda = New Dictionary(Of String, String)

            ' With legge90_lombardia on, pipe tables are written only for hot water; with it off,
            ' for every service. For example, a heating report with the flag on gets no pipe
            ' tables, only the empty legend below.
            If Not legge90_lombardia OrElse (legge90_lombardia AndAlso SingoloServizio = clDati.E_SINGOLO_SERVIZIO.W) Then

                aggiungiTitoloVerde(My.Resources.TUBI_ACQUA_PERDITE_E_RECUPERI)

                Select Case SingoloServizio
                    Case clDati.E_SINGOLO_SERVIZIO.H

                        For Each SI_H In Me.DettagliImpianto.SistemiImpiantistici_H

                            If SI_H.IsIdronico Then
                                If Me.Edificio.SistemiImpiantistici_H.Find(SI_H.GUID).Distribuzione_E_Analitica = True Then

                                    'Inserisco qui tubazioni Primario se c'è
                                    If SI_H.DistribuzioneIdronica.Tubazioni.Count > 0 Then
                                        ' Primary pipes belong to the system itself and are passed
                                        ' with primario = True, which changes the rows
                                        ' Tabelle_Tubo_ACQUA writes.
                                        For Each Tubo_Primario As clTubazione In SI_H.DistribuzioneIdronica.Tubazioni
                                            TitoloTabella(SI_H.Codice & " - " & Tubo_Primario.Descrizione & My.Resources._Primario)
                                            rigaVuotaPiccola()
                                            Tabelle_Tubo_ACQUA(Tubo_Primario, True)
                                        Next
                                    End If

                                    For Each ZR In Me.DettagliImpianto.ZoneRiscaldate
                                        For Each Ram_H In ZR.Ramificazioni_H

                                            If Ram_H.GUID_SI = SI_H.GUID Then

                                                ' The pipe list comes from Edificio for this
                                                ' service, zone and branch. For each pipe, the
                                                ' matching object in DettagliImpianto is found by
                                                ' GUID and printed, while the title uses the
                                                ' description of the Edificio pipe.
                                                Dim ColTubazioneZR = Me.Edificio.Get_Tubazioni_ACQUA_Utenza_Secondario_di_ZR_di_Ram(E_SERVIZIO.H, ZR.Id, Ram_H.GUID)

                                                If ColTubazioneZR.Count > 0 Then
                                                    For Each Tubo In ColTubazioneZR

                                                        Dim TuboDett = DettagliImpianto.Tubazioni_ACQUA_Utenza_Secondario_H.FindByGUID(Tubo.GUID)
                                                        TitoloTabella(ZR.Descrizione & " - " & Ram_H.Nome & " - " & Edificio.SistemiImpiantistici_H.Find(Ram_H.GUID_SI).Nome & " - " & Tubo.Descrizione & My.Resources._Utenza)
                                                        rigaVuotaPiccola()

                                                        Tabelle_Tubo_ACQUA(TuboDett, False)

                                                    Next

                                                End If


                                                ' Tertiary pipes follow the user pipes of the same
                                                ' branch, each under its own title with the tertiary
                                                ' suffix.
                                                Dim ColTubazioneZRTerziario = Me.Edificio.Get_Tubazioni_ACQUA_Terziario_di_ZR_di_Ram(E_SERVIZIO.H, ZR.Id, Ram_H.GUID)

                                                If ColTubazioneZRTerziario.Count > 0 Then
                                                    For Each Tubo In ColTubazioneZRTerziario

                                                        Dim TuboDett = DettagliImpianto.Tubazioni_ACQUA_Terziario_H.FindByGUID(Tubo.GUID)
                                                        TitoloTabella(ZR.Descrizione & " - " & Ram_H.Nome & " - " & Edificio.SistemiImpiantistici_H.Find(Ram_H.GUID_SI).Nome & " - " & Tubo.Descrizione & My.Resources._Terziario)
                                                        rigaVuotaPiccola()

                                                        Tabelle_Tubo_ACQUA(TuboDett, False)

                                                    Next

                                                End If

                                            End If

                                        Next
                                    Next

                                End If
                            End If
                        Next
                    Case clDati.E_SINGOLO_SERVIZIO.W

                        ' Hot water has primary and user pipes but no tertiary list.
                        For Each SI_W As cl_SistemaImpiantistico_W In Me.DettagliImpianto.SistemiImpiantistici_W

                            If Me.Edificio.SistemiImpiantistici_W.Find(SI_W.GUID).Distribuzione_E_Analitica = True Then

                                'Inserisco qui tubazioni Primario se c'è
                                If SI_W.Distribuzione.Tubazioni.Count > 0 Then
                                    For Each Tubo_Primario As clTubazione In SI_W.Distribuzione.Tubazioni
                                        TitoloTabella(SI_W.Codice & " - " & Tubo_Primario.Descrizione & My.Resources._Primario)
                                        rigaVuotaPiccola()
                                        Tabelle_Tubo_ACQUA(Tubo_Primario, True)
                                    Next
                                End If

                                For Each ZR In Me.DettagliImpianto.ZoneRiscaldate
                                    For Each Ram_W In ZR.Ramificazioni_W

                                        If Ram_W.GUID_SI = SI_W.GUID Then

                                            Dim ColTubazioneZR = Me.Edificio.Get_Tubazioni_ACQUA_Utenza_Secondario_di_ZR_di_Ram(E_SERVIZIO.W, ZR.Id, Ram_W.GUID)


                                            If ColTubazioneZR.Count > 0 Then

                                                For Each Tubo In ColTubazioneZR

                                                    Dim TuboDett = DettagliImpianto.Tubazioni_ACQUA_Utenza_Secondario_W.FindByGUID(Tubo.GUID)
                                                    TitoloTabella(ZR.Descrizione & " - " & Ram_W.Nome & " - " & Edificio.SistemiImpiantistici_W.Find(Ram_W.GUID_SI).Nome & " - " & Tubo.Descrizione & My.Resources._Utenza)
                                                    rigaVuotaPiccola()
                                                    Tabelle_Tubo_ACQUA(TuboDett, False)

                                                Next

                                            End If

                                        End If

                                    Next
                                Next

                            End If
                        Next

                    Case clDati.E_SINGOLO_SERVIZIO.C

                        For Each SI_C In Me.DettagliImpianto.SistemiImpiantistici_C

                            If SI_C.IsIdronico Then
                                If Me.Edificio.SistemiImpiantistici_C.Find(SI_C.GUID).Distribuzione_E_Analitica = True Then

                                    'Inserisco qui tubazioni Primario se c'è
                                    If SI_C.DistribuzioneIdronica.Tubazioni.Count > 0 Then
                                        For Each Tubo_Primario As clTubazione In SI_C.DistribuzioneIdronica.Tubazioni
                                            TitoloTabella(SI_C.Codice & " - " & Tubo_Primario.Descrizione & My.Resources._Primario)
                                            rigaVuotaPiccola()
                                            Tabelle_Tubo_ACQUA(Tubo_Primario, True)
                                        Next
                                    End If

                                    For Each ZR In Me.DettagliImpianto.ZoneRiscaldate
                                        For Each Ram_C In ZR.Ramificazioni_C

                                            If Ram_C.GUID_SI = SI_C.GUID Then

                                                ' Cooling follows the heating pattern: for each
                                                ' matching branch, user pipes first and then
                                                ' tertiary pipes.
                                                Dim ColTubazioneZR_C = Me.Edificio.Get_Tubazioni_ACQUA_Utenza_Secondario_di_ZR_di_Ram(E_SERVIZIO.C, ZR.Id, Ram_C.GUID)

                                                If ColTubazioneZR_C.Count > 0 Then
                                                    For Each Tubo As clTubazione In ColTubazioneZR_C

                                                        Dim TuboDett = DettagliImpianto.Tubazioni_ACQUA_Utenza_Secondario_C.FindByGUID(Tubo.GUID)
                                                        TitoloTabella(ZR.Descrizione & " - " & Ram_C.Nome & " - " & Edificio.SistemiImpiantistici_C.Find(Ram_C.GUID_SI).Nome & " - " & Tubo.Descrizione & My.Resources._Utenza)
                                                        rigaVuotaPiccola()
                                                        Tabelle_Tubo_ACQUA(TuboDett, False)

                                                    Next
                                                End If


                                                Dim ColTubazioneZRTerz = Me.Edificio.Get_Tubazioni_ACQUA_Terziario_di_ZR_di_Ram(E_SERVIZIO.C, ZR.Id, Ram_C.GUID)

                                                If ColTubazioneZRTerz.Count > 0 Then
                                                    For Each Tubo As clTubazione In ColTubazioneZRTerz

                                                        Dim TuboDett = DettagliImpianto.Tubazioni_ACQUA_Terziario_C.FindByGUID(Tubo.GUID)
                                                        TitoloTabella(ZR.Descrizione & " - " & Ram_C.Nome & " - " & Edificio.SistemiImpiantistici_C.Find(Ram_C.GUID_SI).Nome & " - " & Tubo.Descrizione & My.Resources._Terziario)
                                                        rigaVuotaPiccola()
                                                        Tabelle_Tubo_ACQUA(TuboDett, False)

                                                    Next
                                                End If

                                            End If

                                        Next
                                    Next

                                End If
                            End If
                        Next

                End Select
            End If

            ' Printed whenever there is an analytic hydronic system, including heating and cooling
            ' under legge90_lombardia, where no pipe table was written.
            stampaLegenda()
        End If

        ' Air-duct tables are written only with legge90_lombardia off, and never for hot water.
        If Not legge90_lombardia Then

            dictLegenda = New Dictionary(Of String, String)


            If SingoloServizio <> clDati.E_SINGOLO_SERVIZIO.W Then

                ' Needs an aeraulic system with analytic distribution for this service; the
                ' per-system test below checks the Edificio entry again.
                If Dettagli.PresentiSI_Analitici_perServizio(TERMOLOG.Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico, SingoloServizio) Then

                    aggiungiTitoloVerde(My.Resources.CANALI_D_ARIA_PERDITE_E_TEMPER)

                    Select Case SingoloServizio
                        Case clDati.E_SINGOLO_SERVIZIO.H

                            For Each SI_H In Me.DettagliImpianto.SistemiImpiantistici_H

                                If SI_H.IsAeraulico Then

                                    If Me.Edificio.SistemiImpiantistici_H.Find(SI_H.GUID).Distribuzione_E_Analitica = True Then

                                        If SI_H.DistribuzioneAeraulica.Tubazioni.Count > 0 Then
                                            ' For each system, its primary ducts come first, then
                                            ' the user ducts of each branch in each zone. Each
                                            ' title ends with the duct type text from
                                            ' E_Tipologia_DaEnum_aString.
                                            For Each TuboArria As clTubazione_Aria In SI_H.DistribuzioneAeraulica.Tubazioni
                                                TitoloTabella(SI_H.Codice & " - " & TuboArria.Descrizione & My.Resources._Primario0 & ClTubazione_Aria.E_Tipologia_DaEnum_aString(TuboArria.Tipologia) & "]")
                                                rigaVuotaPiccola()
                                                Tabelle_Tubo_ARIA(TuboArria)
                                            Next
                                        End If

                                        For Each ZR In Me.DettagliImpianto.ZoneRiscaldate
                                            For Each Ram_H In ZR.Ramificazioni_H

                                                If Ram_H.GUID_SI = SI_H.GUID Then

                                                    ' The final False goes to the Edificio getter
                                                    ' unchanged. The returned ducts are then matched by
                                                    ' GUID to their DettagliImpianto entries, and those
                                                    ' entries are printed.
                                                    Dim ColTubazioneZR_Aria = Me.Edificio.Get_Tubazioni_ARIA_Utenza_Secondario_di_ZR_di_Ram(E_SERVIZIO.H, ZR.Id, Ram_H.GUID, False)

                                                    If ColTubazioneZR_Aria.Count > 0 Then
                                                        For Each clTubo As clTubazione_Aria In ColTubazioneZR_Aria

                                                            Dim TuboDett = DettagliImpianto.Tubazioni_ARIA_Utenza_Secondario_H.FindByGUID(clTubo.GUID)
                                                            TitoloTabella(ZR.Descrizione & " - " & Ram_H.Nome & " - " & Edificio.SistemiImpiantistici_H.Find(Ram_H.GUID_SI).Nome & " - " & clTubo.Descrizione & My.Resources._Utenza0 & ClTubazione_Aria.E_Tipologia_DaEnum_aString(clTubo.Tipologia) & "]")
                                                            rigaVuotaPiccola()
                                                            Tabelle_Tubo_ARIA(TuboDett)

                                                        Next
                                                    End If

                                                End If

                                            Next
                                        Next

                                    End If

                                End If

                            Next

                        Case clDati.E_SINGOLO_SERVIZIO.C

                            For Each SI_C In Me.DettagliImpianto.SistemiImpiantistici_C

                                If SI_C.IsAeraulico Then

                                    If Me.Edificio.SistemiImpiantistici_C.Find(SI_C.GUID).Distribuzione_E_Analitica = True Then

                                        If SI_C.DistribuzioneAeraulica.Tubazioni.Count > 0 Then
                                            For Each TuboArria As clTubazione_Aria In SI_C.DistribuzioneAeraulica.Tubazioni
                                                TitoloTabella(SI_C.Codice & " - " & TuboArria.Descrizione & My.Resources._Primario0 & ClTubazione_Aria.E_Tipologia_DaEnum_aString(TuboArria.Tipologia) & "]")
                                                rigaVuotaPiccola()
                                                Tabelle_Tubo_ARIA(TuboArria)
                                            Next
                                        End If

                                        For Each ZR In Me.DettagliImpianto.ZoneRiscaldate
                                            For Each Ram_C In ZR.Ramificazioni_C

                                                If Ram_C.GUID_SI = SI_C.GUID Then

                                                    Dim ColTubazioneZR_Aria = Me.Edificio.Get_Tubazioni_ARIA_Utenza_Secondario_di_ZR_di_Ram(E_SERVIZIO.C, ZR.Id, Ram_C.GUID, False)

                                                    If ColTubazioneZR_Aria.Count > 0 Then
                                                        For Each clTubo As clTubazione_Aria In ColTubazioneZR_Aria

                                                            Dim TuboDett = DettagliImpianto.Tubazioni_ARIA_Utenza_Secondario_C.FindByGUID(clTubo.GUID)
                                                            TitoloTabella(ZR.Descrizione & " - " & Ram_C.Nome & " - " & Edificio.SistemiImpiantistici_C.Find(Ram_C.GUID_SI).Nome & " - " & clTubo.Descrizione & My.Resources._Utenza0 & ClTubazione_Aria.E_Tipologia_DaEnum_aString(clTubo.Tipologia) & "]")
                                                            rigaVuotaPiccola()
                                                            Tabelle_Tubo_ARIA(TuboDett)

                                                        Next
                                                    End If
                                                End If

                                            Next
                                        Next

                                    End If

                                End If

                            Next

                    End Select

                End If
            End If

            stampaLegenda()
        End If

        If DettagliImpianto.PresentiAccumuli_perServizio(SingoloServizio) Then

            dictLegenda = New Dictionary(Of String, String)

            ' Two layouts: with legge90_lombardia the tables are grouped by plant system,
            ' otherwise by storage tank.
            If legge90_lombardia Then

                aggiungiTitoloVerde(My.Resources.ACCUMULO0)

                Select Case SingoloServizio
                    Case clDati.E_SINGOLO_SERVIZIO.H

                        For Each SI_H In Me.DettagliImpianto.SistemiImpiantistici_H
                            ' For each system, only the first tank that serves heating and has
                            ' GUID_SI_H equal to the system GUID is printed. Exit For ends the
                            ' search, so two tanks on one system still give one table.
                            For Each Acc As cl_Accumulo In Me.DettagliImpianto.Accumuli
                                If Acc.Serve_H Then
                                    If Acc.GUID_SI_H = SI_H.GUID Then
                                        TitoloTabella(SI_H.Nome)
                                        rigaVuotaPiccola()
                                        Tabella_Intestazione()
                                        Me.qualeRigaTabella = E_RIGA_TABELLA.Accumulo_Qd_in
                                        Riga_Accumulo(Acc)
                                        Me.qualeRigaTabella = E_RIGA_TABELLA.Accumulo_Ql_s
                                        Riga_Accumulo(Acc)
                                        Me.qualeRigaTabella = E_RIGA_TABELLA.Accumulo_Qlrh_s
                                        Riga_Accumulo(Acc)
                                        Me.qualeRigaTabella = E_RIGA_TABELLA.Accumulo_Qs_in
                                        Riga_Accumulo(Acc)
                                        rigaVuota()

                                        Exit For
                                    End If
                                End If
                            Next
                        Next

                    Case clDati.E_SINGOLO_SERVIZIO.W

                        For Each SI_W As cl_SistemaImpiantistico_W In Me.DettagliImpianto.SistemiImpiantistici_W
                            For Each Acc As cl_Accumulo In Me.DettagliImpianto.Accumuli
                                If Acc.Serve_W Then
                                    If Acc.GUID_SI_W = SI_W.GUID Then
                                        ' Titled with the system name; three rows, because
                                        ' hot-water storage has no Qlrh_s row.
                                        TitoloTabella(SI_W.Nome)
                                        rigaVuotaPiccola()
                                        Tabella_Intestazione()
                                        Me.qualeRigaTabella = E_RIGA_TABELLA.Accumulo_Qd_in
                                        Riga_Accumulo(Acc)
                                        Me.qualeRigaTabella = E_RIGA_TABELLA.Accumulo_Ql_s
                                        Riga_Accumulo(Acc)
                                        Me.qualeRigaTabella = E_RIGA_TABELLA.Accumulo_Qs_in
                                        Riga_Accumulo(Acc)
                                        rigaVuota()

                                        Exit For
                                    End If
                                End If
                            Next
                        Next

                    Case clDati.E_SINGOLO_SERVIZIO.C

                        For Each SI_C In Me.DettagliImpianto.SistemiImpiantistici_C
                            For Each Acc As cl_Accumulo In Me.DettagliImpianto.Accumuli
                                If Acc.Serve_C Then
                                    If Acc.GUID_SI_C = SI_C.GUID Then
                                        TitoloTabella(SI_C.Nome)
                                        rigaVuotaPiccola()
                                        Tabella_Intestazione()
                                        Me.qualeRigaTabella = E_RIGA_TABELLA.Accumulo_Qd_in
                                        Riga_Accumulo(Acc)
                                        Me.qualeRigaTabella = E_RIGA_TABELLA.Accumulo_Ql_s
                                        Riga_Accumulo(Acc)
                                        Me.qualeRigaTabella = E_RIGA_TABELLA.Accumulo_Qlrh_s
                                        Riga_Accumulo(Acc)
                                        Me.qualeRigaTabella = E_RIGA_TABELLA.Accumulo_Qs_in
                                        Riga_Accumulo(Acc)
                                        rigaVuota()

                                        Exit For
                                    End If
                                End If
                            Next
                        Next
                End Select

            Else

                ' The title gets an extra explanatory sentence from resources appended to it.
                aggiungiTitoloVerde(My.Resources.ACCUMULO0 & " " & My.Resources.Se_l_accumulo_è_utilizzato_dai)

                For Each Acc As cl_Accumulo In Me.DettagliImpianto.Accumuli

                    ' Serve_ takes the tank's flag for the report's service, so a tank serving
                    ' both heating and hot water appears in both reports.
                    Dim Serve_ = False

                    Select Case SingoloServizio
                        Case clDati.E_SINGOLO_SERVIZIO.H
                            Serve_ = Acc.Serve_H
                        Case clDati.E_SINGOLO_SERVIZIO.W
                            Serve_ = Acc.Serve_W
                        Case clDati.E_SINGOLO_SERVIZIO.C
                            Serve_ = Acc.Serve_C
                    End Select

                    If Serve_ Then

                        ' Titled with the tank name, so each tank appears once whatever systems it
                        ' feeds.
                        TitoloTabella(Acc.Nome)
                        rigaVuotaPiccola()
                        Tabella_Intestazione()

                        Me.qualeRigaTabella = E_RIGA_TABELLA.Accumulo_Qd_in
                        Riga_Accumulo(Acc)
                        Me.qualeRigaTabella = E_RIGA_TABELLA.Accumulo_Ql_s
                        Riga_Accumulo(Acc)

                        'Inserimento righe locali in base a LOOP
                        If SingoloServizio <> clDati.E_SINGOLO_SERVIZIO.W Then
                            ' Recovered storage losses are shown for heating and cooling only;
                            ' Riga_Accumulo has no hot-water case for this row.
                            Me.qualeRigaTabella = E_RIGA_TABELLA.Accumulo_Qlrh_s
                            Riga_Accumulo(Acc)
                        End If


                        Me.qualeRigaTabella = E_RIGA_TABELLA.Accumulo_Qs_in
                        Riga_Accumulo(Acc)


                        rigaVuota()

                    End If

                Next

            End If

            stampaLegenda()

        End If

        ' Solar thermal tables are written only with legge90_lombardia off and only for heating or
        ' hot water, so Riga_SolareTermico is never reached for cooling.
        If Not legge90_lombardia Then

            dictLegenda = New Dictionary(Of String, String)


            If SingoloServizio = clDati.E_SINGOLO_SERVIZIO.H Or SingoloServizio = clDati.E_SINGOLO_SERVIZIO.W Then

                If DettagliImpianto.PresentiSolariTermici_perServizio(SingoloServizio) Then

                    aggiungiTitoloVerde(My.Resources.SOLARE_TERMICO)

                    For Each SolTerm In DettagliImpianto.SolariTermici

                        ' Consideralo is true only when the collector serves the report's service,
                        ' through boolServoH or boolServoW.
                        Dim Consideralo = False

                        Select Case SingoloServizio
                            Case clDati.E_SINGOLO_SERVIZIO.H
                                If SolTerm.boolServoH Then Consideralo = True
                            Case clDati.E_SINGOLO_SERVIZIO.W
                                If SolTerm.boolServoW Then Consideralo = True
                        End Select

                        If Consideralo Then

                            'titolo
                            TitoloTabella(SolTerm.Nome)
                            rigaVuotaPiccola()
                            'intestazione
                            Tabella_Intestazione()
                            ' Four rows per collector: Qgn,out, Qsol,out, Qsol,st,out and
                            ' Qsol,aux.
                            Me.qualeRigaTabella = E_RIGA_TABELLA.SolareTermico_Qgn_out
                            Riga_SolareTermico(SolTerm)
                            Me.qualeRigaTabella = E_RIGA_TABELLA.SolareTermico_Qsol_out
                            Riga_SolareTermico(SolTerm)
                            Me.qualeRigaTabella = E_RIGA_TABELLA.SolareTermico_Qsol_st_out
                            Riga_SolareTermico(SolTerm)
                            Me.qualeRigaTabella = E_RIGA_TABELLA.SolareTermico_Qsol_aux
                            Riga_SolareTermico(SolTerm)

                            rigaVuota()

                        End If
                    Next

                End If
            End If


            stampaLegenda()

        End If


        ' Error trapping is switched off before saving, so a failure in salva reaches the caller
        ' instead of being skipped.
        On Error GoTo 0
        ' salva saves and then closes the document, so it is the last step taken on it.
        salva(nomeFile)

    End Sub


    ''' <summary>
    ''' Numbers the 20 logical columns from 1 to 20, matching nColonne. With Gen = 5, month index m
    ''' of Valore belongs to column m + 5: January (m = 0) is 5 and December (m = 11) is 16.
    ''' </summary>
    Private Enum E_COLONNA As Integer

        Spazio_inizio = 1
        Cosa = 2
        Spazio_1
        Um
        Gen
        Feb
        Mar
        Apr
        Mag
        Giu
        Lug
        Ago
        Sett
        Ott
        Nov
        Dic
        Spazio_2
        Totale
        Spazio_3
        Legenda

    End Enum

    ''' <summary>
    ''' One member per printable quantity, grouped by subsystem. Stored in qualeRigaTabella, it
    ''' decides which output a Riga_* method reads and how Tabella_Riga fills the unit and totals
    ''' cells. Some members are shared by several writers; the Distribuzione_SC_UTENZA group, for
    ''' example, is used by the branch writers and by Riga_SI_W.
    ''' </summary>
    Private Enum E_RIGA_TABELLA As Integer

        'EMISSIONE E REGOLAZIONE

        Emissione_Regolazione_Qprimo_Qhw
        Emissione_Regolazione_Eta_e
        Emissione_Regolazione_Ql_e
        Emissione_Regolazione_Qlrh_aux_e
        Emissione_Regolazione_Ql_rg
        Emissione_Regolazione_Eta_rg
        Emissione_Regolazione_Qrg_in_Qw_er_in
        Emissione_Regolazione_FC
        Emissione_Regolazione_Qaux_e

        'DISTRIBUZIONE'A-ARIA: TUBAZIONI

        Distribuzione_Tubo_ARIA_Sezione_Interna
        Distribuzione_Tubo_ARIA_Portata_Massima
        Distribuzione_Tubo_ARIA_Portata_Effettiva
        Distribuzione_Tubo_ARIA_Portata_Minima
        ''' <summary>
        ''' From T_Surduct on, the air-pipe members are monthly rows handled by Riga_Tubo_ARIA; the
        ''' four before it are single values for Riga_Tubo_ARIA_1Colonna.
        ''' </summary>
        Distribuzione_Tubo_ARIA_T_Surduct
        Distribuzione_Tubo_ARIA_T_Out
        Distribuzione_Tubo_ARIA_T_In
        ''' <summary>
        ''' Ql_d_trasmissione is the only air-pipe row scaled by coeff_Um and the only one given a
        ''' seasonal total.
        ''' </summary>
        Distribuzione_Tubo_ARIA_Ql_d_trasmissione

        'DISTRIBUZIONE'A-ACQUA: TUBAZIONI

        Distribuzione_Tubo_ACQUA_Lunghezza
        Distribuzione_Tubo_ACQUA_Lunghezza_Calcolo
        Distribuzione_Tubo_ACQUA_Diametro_Esterno
        Distribuzione_Tubo_ACQUA_Krh
        ''' <summary>
        ''' From Tw_avg on, the water-pipe members are monthly rows handled by Riga_Tubo_ACQUA; the
        ''' members before it are single values for Riga_Tubo_ACQUA_1Colonna.
        ''' </summary>
        Distribuzione_Tubo_ACQUA_Tw_avg
        Distribuzione_Tubo_ACQUA_T_ambiente_esterno
        Distribuzione_Tubo_ACQUA_U
        Distribuzione_Tubo_ACQUA_Ql_d
        Distribuzione_Tubo_ACQUA_Qlrh_d


        'DISTRIBUZIONE'C: TRONCO PRINCIPALE
        Distribuzione_TR_Qrg_in
        Distribuzione_TR_Ql_d
        Distribuzione_TR_Qlrh_d
        Distribuzione_TR_Qaux_lrh_d
        Distribuzione_TR_Qd_in
        Distribuzione_TR_Qaux_d

        'DISTRIBUZIONE'C: SOTTOSISTEMA D'UTENZA
        Distribuzione_SC_UTENZA_Qd_out
        Distribuzione_SC_UTENZA_Ql_d
        Distribuzione_SC_UTENZA_Qlrh_d
        Distribuzione_SC_UTENZA_Qaux_lrh_d
        Distribuzione_SC_UTENZA_Qd_in
        Distribuzione_SC_UTENZA_Qaux_d

        'DISTRIBUZIONE'C: tabellare
        Distribuzione_TAB_Qd_out
        Distribuzione_TAB_Ql_d
        Distribuzione_TAB_Qlrh_d
        Distribuzione_TAB_Qd_in
        Distribuzione_TAB_Qaux_d

        'DISTRIBUZIONE'C: tabellare analitica
        Distribuzione_TAB_AN_Qd_out
        Distribuzione_TAB_AN_Ql_d
        Distribuzione_TAB_AN_Qlrh_d
        Distribuzione_TAB_AN_Qd_in
        Distribuzione_TAB_AN_Qaux_d

        'DISTRIBUZIONE'C: PRIMARIO
        Distribuzione_PR_Qd_out
        Distribuzione_PR_Ql_d
        Distribuzione_PR_Qlrh_d
        Distribuzione_PR_Qd_in
        Distribuzione_PR_Qaux_d

        'ACCUMULO
        Accumulo_Qd_in
        Accumulo_Ql_s
        Accumulo_Qlrh_s
        Accumulo_Qs_in

        'SOLARE TERMICO
        SolareTermico_Qgn_out
        SolareTermico_Qsol_out
        SolareTermico_Qsol_st_out
        SolareTermico_Qsol_aux

    End Enum

    ''' <summary>
    ''' Fills Valore with twelve monthly values of the selected solar output for the report's
    ''' service and writes the row. Only heating and hot water have an output object. For any other
    ''' service SolTermOUTPUT stays Nothing, each read fails and is skipped, and the row keeps the
    ''' zeros set by Array.Clear.
    ''' </summary>
    Private Sub Riga_SolareTermico(ByVal SOL As cl_SolareTermico)

        On Error Resume Next

        ' Zeroes the twelve month slots first, so an unmatched case or a failed read leaves zeros
        ' instead of the previous row's numbers.
        Array.Clear(Me.Valore, 0, 12)

        Dim SolTermOUTPUT As cl_SolareTermico_OUTPUT_PerServizio = Nothing

        Select Case SingoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
                SolTermOUTPUT = SOL.outH
            Case clDati.E_SINGOLO_SERVIZIO.W
                SolTermOUTPUT = SOL.outW
        End Select

        Select Case Me.qualeRigaTabella
            Case E_RIGA_TABELLA.SolareTermico_Qgn_out
                Me.Testo_Riga = "Qgn,out"
                For m As Integer = 0 To 11
                    ' Only this row gets the extra factor 3.6 on top of coeff_Um; the other solar
                    ' rows use coeff_Um alone. For example, with coeff_Um = 1 a monthly Qgn_out of
                    ' 10 prints as 36.00.
                    Me.Valore(m) = SolTermOUTPUT.Qgn_out(m) * coeff_Um * 3.6
                Next
                Me.Testo_legenda = My.Resources.fabbisogno_di_energia_termica_0
            Case E_RIGA_TABELLA.SolareTermico_Qsol_out
                Me.Testo_Riga = "Qsol,out"
                For m As Integer = 0 To 11
                    Me.Valore(m) = SolTermOUTPUT.Q_sol_out(m) * coeff_Um
                Next
                Me.Testo_legenda = My.Resources.energia_termica_prodotta_dal_p
            Case E_RIGA_TABELLA.SolareTermico_Qsol_st_out
                Me.Testo_Riga = "Qsol,st,out"
                For m As Integer = 0 To 11
                    Me.Valore(m) = SolTermOUTPUT.Q_sol_st_out(m) * coeff_Um
                Next
                Me.Testo_legenda = My.Resources.perdite_di_energia_termica_del
            Case E_RIGA_TABELLA.SolareTermico_Qsol_aux
                Me.Testo_Riga = "Qsol,aux"
                For m As Integer = 0 To 11
                    Me.Valore(m) = SolTermOUTPUT.Q_sol_aux(m) * coeff_Um
                Next
                Me.Testo_legenda = My.Resources.fabbisogno_di_energia_elettric5

        End Select

        Me.Tabella_Riga()

    End Sub


    ''' <summary>
    ''' Writes one storage row for the report's service. Qd,in and Qs,in come from the plant system
    ''' the tank is tied to, found by GUID in DettagliImpianto. Ql,s and Qlrh,s come from the tank's
    ''' own per-service output (outH, outW or outC).
    ''' </summary>
    Private Sub Riga_Accumulo(ByVal ACC As cl_Accumulo)

        On Error Resume Next

        Array.Clear(Me.Valore, 0, 12)

        Select Case SingoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H

                Select Case Me.qualeRigaTabella
                    Case E_RIGA_TABELLA.Accumulo_Qd_in
                        Me.Testo_Riga = "Qd,in"
                        ' Each Case block has its own scope, so the SI_H declared here and the one
                        ' under Accumulo_Qs_in are separate variables.
                        Dim SI_H = DettagliImpianto.SistemiImpiantistici_H.Find(ACC.GUID_SI_H)
                        For m As Integer = 0 To 11
                            Me.Valore(m) = SI_H.out_Qd_in(m) * coeff_Um
                        Next
                        Me.Testo_legenda = My.Resources.fabbisogno_in_ingresso_al_sott0
                        SI_H = Nothing
                    Case E_RIGA_TABELLA.Accumulo_Ql_s
                        ' Under legge90_lombardia only the label changes, to QH,s,ls; the value is
                        ' the same.
                        Me.Testo_Riga = IIf(legge90_lombardia, "QH,s,ls", "Ql,s")
                        For m As Integer = 0 To 11
                            Me.Valore(m) = ACC.outH.Ql_s(m) * coeff_Um
                        Next
                        Me.Testo_legenda = My.Resources.perdita_di_energia_termica_del
                    Case E_RIGA_TABELLA.Accumulo_Qlrh_s
                        Me.Testo_Riga = IIf(legge90_lombardia, "QH,rl,s", "Qlrh,s")
                        For m As Integer = 0 To 11
                            Me.Valore(m) = ACC.outH.Qlrh_s(m) * coeff_Um
                        Next
                        Me.Testo_legenda = My.Resources.recupero_di_energia_termica_da
                    Case E_RIGA_TABELLA.Accumulo_Qs_in
                        Me.Testo_Riga = IIf(legge90_lombardia, "QH,s,in", "Qs,in")
                        Dim SI_H = DettagliImpianto.SistemiImpiantistici_H.Find(ACC.GUID_SI_H)
                        For m As Integer = 0 To 11
                            Me.Valore(m) = SI_H.out_Qs_in(m) * coeff_Um
                        Next
                        Me.Testo_legenda = My.Resources.fabbisogno_di_energia_termica_1
                        SI_H = Nothing
                End Select

            ' Hot-water storage has three row kinds. The callers never request Accumulo_Qlrh_s for
            ' hot water, and there is no case for it here.
            Case clDati.E_SINGOLO_SERVIZIO.W

                Select Case Me.qualeRigaTabella
                    Case E_RIGA_TABELLA.Accumulo_Qd_in
                        Me.Testo_Riga = IIf(legge90_lombardia, "Qw,d,in", "Qd,in")
                        Dim SI_W = DettagliImpianto.SistemiImpiantistici_W.Find(ACC.GUID_SI_W)
                        For m As Integer = 0 To 11
                            ' Hot-water system results sit under outDIS with W-specific names
                            ' (Qd_W_in, Qs_W_in), unlike the out_Qd_in and out_Qs_in fields of
                            ' heating and cooling systems.
                            Me.Valore(m) = SI_W.outDIS.Qd_W_in(m) * coeff_Um
                        Next
                        Me.Testo_legenda = My.Resources.fabbisogno_in_ingresso_al_sott0
                        SI_W = Nothing
                    Case E_RIGA_TABELLA.Accumulo_Ql_s
                        Me.Testo_Riga = IIf(legge90_lombardia, "Qw,s,ls", "Ql,s")
                        For m As Integer = 0 To 11
                            Me.Valore(m) = ACC.outW.Ql_W_s(m) * coeff_Um
                        Next
                        Me.Testo_legenda = My.Resources.perdita_di_energia_termica_del
                    Case E_RIGA_TABELLA.Accumulo_Qs_in
                        Me.Testo_Riga = IIf(legge90_lombardia, "Qw,s,in", "Qs,in")
                        Dim SI_W = DettagliImpianto.SistemiImpiantistici_W.Find(ACC.GUID_SI_W)
                        For m As Integer = 0 To 11
                            Me.Valore(m) = SI_W.outDIS.Qs_W_in(m) * coeff_Um
                        Next
                        Me.Testo_legenda = My.Resources.fabbisogno_di_energia_termica_1
                        SI_W = Nothing
                End Select

            Case clDati.E_SINGOLO_SERVIZIO.C

                Select Case Me.qualeRigaTabella
                    Case E_RIGA_TABELLA.Accumulo_Qd_in
                        Me.Testo_Riga = "Qd,in"
                        Dim SI_C = DettagliImpianto.SistemiImpiantistici_C.Find(ACC.GUID_SI_C)
                        For m As Integer = 0 To 11
                            Me.Valore(m) = SI_C.out_Qd_in(m) * coeff_Um
                        Next
                        Me.Testo_legenda = My.Resources.fabbisogno_in_ingresso_al_sott0
                        SI_C = Nothing
                    Case E_RIGA_TABELLA.Accumulo_Ql_s
                        Me.Testo_Riga = IIf(legge90_lombardia, "QC,s,ls", "Ql,s")
                        For m As Integer = 0 To 11
                            Me.Valore(m) = ACC.outC.Ql_s(m) * coeff_Um
                        Next
                        Me.Testo_legenda = My.Resources.perdita_di_energia_termica_del
                    Case E_RIGA_TABELLA.Accumulo_Qlrh_s
                        Me.Testo_Riga = IIf(legge90_lombardia, "QC,rl,s", "Qlrh,s")
                        For m As Integer = 0 To 11
                            Me.Valore(m) = ACC.outC.Qlrh_s(m) * coeff_Um
                        Next
                        Me.Testo_legenda = My.Resources.recupero_di_energia_termica_da
                    Case E_RIGA_TABELLA.Accumulo_Qs_in
                        Me.Testo_Riga = IIf(legge90_lombardia, "QC,s,in", "Qs,in")
                        Dim SI_C = DettagliImpianto.SistemiImpiantistici_C.Find(ACC.GUID_SI_C)
                        For m As Integer = 0 To 11
                            Me.Valore(m) = SI_C.out_Qs_in(m) * coeff_Um
                        Next
                        Me.Testo_legenda = My.Resources.fabbisogno_di_energia_termica_1
                        SI_C = Nothing
                End Select
        End Select

        Me.Tabella_Riga()

    End Sub

    ''' <summary>
    ''' Writes one user-subsystem (secondary) distribution row for a cooling branch. The data source
    ''' depends on the system type passed in: hydronic types read outDISIdro_DETT_2013, aeraulic
    ''' types read outDISAria_2013 and outFABB_EFF_C_2013. Any other type matches no case, and
    ''' Valore stays at zero.
    ''' </summary>
    Private Sub Riga_Ramificazione_C_TipologiaDistribuzione(ByVal TipologiaSI As TERMOLOG.Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico, ByVal Ram_C As cl_Ramificazione_C)

        On Error Resume Next

        Array.Clear(Me.Valore, 0, 12)

        Select Case TipologiaSI
            Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico

                Select Case Me.qualeRigaTabella
                    Case E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Qd_out
                        Me.Testo_Riga = IIf(legge90_lombardia, "QC,d2,out", "Qd,out")                          'QC,d2,sc,out
                        For m As Integer = 0 To 11
                            ' Qd,out of the user subsystem is read from Qd_in_tr, the
                            ' terminal-section input, so it equals the Qd,in printed in the
                            ' tertiary table for the same branch.
                            Me.Valore(m) = Ram_C.outDISIdro_DETT_2013.Qd_in_tr(m) * coeff_Um
                        Next
                        Me.Testo_legenda = My.Resources.fabbisogno_in_uscita_al_sottos0
                    Case E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Ql_d
                        Me.Testo_Riga = IIf(legge90_lombardia, "Qd2,ls,c", "Ql,d")
                        For m As Integer = 0 To 11
                            Me.Valore(m) = Ram_C.outDISIdro_DETT_2013.Ql_d_sc(m) * coeff_Um
                        Next
                        Me.Testo_legenda = My.Resources.perdite_del_sottosistema_di_di
                    Case E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Qlrh_d
                        Me.Testo_Riga = IIf(legge90_lombardia, "Qc,rl,d2", "Qlrh,d")                             'Qc,rl,d2,sc
                        For m As Integer = 0 To 11
                            Me.Valore(m) = Ram_C.outDISIdro_DETT_2013.Qlrh_d_sc(m) * coeff_Um
                        Next
                        Me.Testo_legenda = My.Resources.perdite_di_distribuzione_recup
                    Case E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Qaux_lrh_d
                        Me.Testo_Riga = "Qaux,lrh,d"
                        For m As Integer = 0 To 11
                            Me.Valore(m) = Ram_C.outDISIdro_DETT_2013.Qaux_lrh_d_sc(m) * coeff_Um
                        Next
                        Me.Testo_legenda = My.Resources.recuperi_degli_ausiliari_elett
                    Case E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Qd_in
                        Me.Testo_Riga = IIf(legge90_lombardia, "QC,d2,in", "Qd,in")                            'QC,d2,sc,in
                        For m As Integer = 0 To 11
                            Me.Valore(m) = Ram_C.outDISIdro_DETT_2013.Qd_in_sc(m) * coeff_Um
                        Next
                        Me.Testo_legenda = My.Resources.fabbisogno_in_ingresso_al_sott0
                    Case E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Qaux_d
                        Me.Testo_Riga = IIf(legge90_lombardia, "Wc,d2", "Qaux,d")                               'Wc,d2,sc
                        For m As Integer = 0 To 11
                            Me.Valore(m) = Ram_C.outDISIdro_DETT_2013.Qaux_d_sc(m) * coeff_Um
                        Next
                        Me.Testo_legenda = My.Resources.fabbisogno_di_energia_elettric6

                End Select

            ' Aeraulic branches have no recovered-loss rows; the caller asks for those only when
            ' the system is hydronic.
            Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico

                Select Case Me.qualeRigaTabella
                    Case E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Qd_out
                        Me.Testo_Riga = "Qd,out"
                        For m As Integer = 0 To 11
                            ' For aeraulic systems the subsystem output is the branch's Qhr, the
                            ' same series printed as Qrg,in in the emission table.
                            Me.Valore(m) = Ram_C.outFABB_EFF_C_2013.Qhr(m) * coeff_Um
                        Next
                        Me.Testo_legenda = My.Resources.fabbisogno_in_uscita_al_sottos0
                    Case E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Ql_d
                        Me.Testo_Riga = "Ql,d"
                        For m As Integer = 0 To 11
                            Me.Valore(m) = Ram_C.outDISAria_2013.Ql_d_sc_trasmissione(m) * coeff_Um
                        Next
                        Me.Testo_legenda = My.Resources.perdite_del_sottosistema_di_di
                    Case E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Qd_in
                        Me.Testo_Riga = "Qd,in"
                        For m As Integer = 0 To 11
                            Me.Valore(m) = Ram_C.outDISAria_2013.Qd_in_sc(m) * coeff_Um
                        Next
                        Me.Testo_legenda = My.Resources.fabbisogno_in_ingresso_al_sott0
                    Case E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Qaux_d
                        Me.Testo_Riga = "Qaux,d"
                        For m As Integer = 0 To 11
                            Me.Valore(m) = Ram_C.outDISAria_2013.Qaux_d_sc(m) * coeff_Um
                        Next
                        Me.Testo_legenda = My.Resources.fabbisogno_di_energia_elettric6

                End Select

        End Select

        Me.Tabella_Riga()

    End Sub

    ''' <summary>
    ''' Writes one duct in two parts. First come four single-value rows (inner section and three
    ''' flow rates) under a narrow header. Then a blank row, the month header and four monthly rows.
    ''' Each row kind is set in qualeRigaTabella before its call.
    ''' </summary>
    Private Sub Tabelle_Tubo_ARIA(ByVal TuboARIA As clTubazione_Aria)

        On Error Resume Next

        ' The narrow header comes first so the single-value rows line up under its cells.
        Me.Tabella1Colonna_Intestazione()

        Me.qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_Tubo_ARIA_Sezione_Interna
        Riga_Tubo_ARIA_1Colonna(TuboARIA)
        Me.qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_Tubo_ARIA_Portata_Massima
        Riga_Tubo_ARIA_1Colonna(TuboARIA)
        Me.qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_Tubo_ARIA_Portata_Effettiva
        Riga_Tubo_ARIA_1Colonna(TuboARIA)
        Me.qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_Tubo_ARIA_Portata_Minima
        Riga_Tubo_ARIA_1Colonna(TuboARIA)

        ' A blank row and the month header separate the single-value part from the monthly part.
        rigaVuota()
        Tabella_Intestazione()



        Me.qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_Tubo_ARIA_T_Surduct
        Riga_Tubo_ARIA(TuboARIA)
        Me.qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_Tubo_ARIA_T_Out
        Riga_Tubo_ARIA(TuboARIA)
        Me.qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_Tubo_ARIA_T_In
        Riga_Tubo_ARIA(TuboARIA)
        Me.qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_Tubo_ARIA_Ql_d_trasmissione
        Riga_Tubo_ARIA(TuboARIA)

        rigaVuota()

    End Sub

    ''' <summary>
    ''' Writes one water pipe: single-value rows for length, calculation length, outer diameter and
    ''' Krh, then monthly rows for water temperature, ambient temperature, U, Ql,d and Qlrh,d. The
    ''' primario flag together with legge90_lombardia drops some rows, and the service decides the U
    ''' row.
    ''' </summary>
    Private Sub Tabelle_Tubo_ACQUA(ByVal TuboACQUA As clTubazione, ByVal primario As Boolean)

        On Error Resume Next

        Me.Tabella1Colonna_Intestazione()

        'riga lunghezza
        qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_Tubo_ACQUA_Lunghezza
        Riga_Tubo_ACQUA_1Colonna(TuboACQUA)

        'riga lunghezza di calcolo
        'LIGURIA ESCLUDE TUTTE LE TUBAZIONI DELLA LIGURIA

        If Not legge90_lombardia OrElse (legge90_lombardia AndAlso Not primario) Then
            ' The guard comes down to "not both legge90_lombardia and primario". Under the flag a
            ' primary pipe loses this row while user and tertiary pipes keep it; with the flag off
            ' every pipe keeps it.
            qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_Tubo_ACQUA_Lunghezza_Calcolo
            Riga_Tubo_ACQUA_1Colonna(TuboACQUA)
        End If

        'riga diametro esterno
        qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_Tubo_ACQUA_Diametro_Esterno
        Riga_Tubo_ACQUA_1Colonna(TuboACQUA)

        'riga krh
        qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_Tubo_ACQUA_Krh
        Riga_Tubo_ACQUA_1Colonna(TuboACQUA)

        ' Blank row and month header between the single-value part and the monthly part, as for
        ' ducts.
        rigaVuota()
        Me.Tabella_Intestazione()

        'riga T media acqua
        qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_Tubo_ACQUA_Tw_avg
        Riga_Tubo_ACQUA(TuboACQUA)

        'riga temperatura esterna
        'LIGURIA ESCLUDE TUTTE LE TUBAZIONI DELLA LIGURIA

        If Not legge90_lombardia OrElse (legge90_lombardia AndAlso Not primario) Then
            qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_Tubo_ACQUA_T_ambiente_esterno
            Riga_Tubo_ACQUA(TuboACQUA)
        End If

        'riga U: trasmittanza
        'LIGURIA: cambiato Psi per primario e acqua

        If SingoloServizio <> clDati.E_SINGOLO_SERVIZIO.W OrElse primario Then
            ' Hot-water user and tertiary pipes get no U row. Heating and cooling pipes always get
            ' it, and so do hot-water primary pipes.
            qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_Tubo_ACQUA_U
            Riga_Tubo_ACQUA(TuboACQUA)
        End If

        'riga Ql,d
        'LIGURIA ESCLUDE TUTTE LE TUBAZIONI DELLA LIGURIA

        If Not legge90_lombardia OrElse (legge90_lombardia AndAlso Not primario) Then
            ' With legge90_lombardia on, a primary pipe ends up with only length, diameter, Krh,
            ' water temperature and U, so no loss figures are shown for it.
            qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_Tubo_ACQUA_Ql_d
            Riga_Tubo_ACQUA(TuboACQUA)
        End If

        'riga Qlrh,d
        'LIGURIA ESCLUDE TUTTE LE TUBAZIONI DELLA LIGURIA

        If Not legge90_lombardia OrElse (legge90_lombardia AndAlso Not primario) Then
            qualeRigaTabella = E_RIGA_TABELLA.Distribuzione_Tubo_ACQUA_Qlrh_d
            Riga_Tubo_ACQUA(TuboACQUA)
        End If


        rigaVuota()

    End Sub

    ''' <summary>
    ''' Maps the four single-value duct row kinds to a label, a unit and a value from TuboARIA.OUT;
    ''' any other row kind writes nothing.
    ''' </summary>
    Private Sub Riga_Tubo_ARIA_1Colonna(ByVal TuboARIA As clTubazione_Aria)

        On Error Resume Next

        Select Case Me.qualeRigaTabella

            Case E_RIGA_TABELLA.Distribuzione_Tubo_ARIA_Sezione_Interna
                Me.Tabella1Colonna_Riga(My.Resources.Sezone_interna, "m²", TuboARIA.OUT.SezioneInterna)


            Case E_RIGA_TABELLA.Distribuzione_Tubo_ARIA_Portata_Massima
                Me.Tabella1Colonna_Riga(My.Resources.Portata_massima, "m³/h", TuboARIA.OUT.PortataMassima)
            Case E_RIGA_TABELLA.Distribuzione_Tubo_ARIA_Portata_Effettiva
                Me.Tabella1Colonna_Riga(My.Resources.Portata_effettiva, "m³/h", TuboARIA.OUT.PortataEffettiva)
            Case E_RIGA_TABELLA.Distribuzione_Tubo_ARIA_Portata_Minima
                Me.Tabella1Colonna_Riga(My.Resources.Portata_minima, "m³/h", TuboARIA.OUT.PortataMinima)

        End Select

    End Sub

    ''' <summary>
    ''' Length and outer diameter come from the pipe's own fields; calculation length and Krh come
    ''' from its OUT results.
    ''' </summary>
    Private Sub Riga_Tubo_ACQUA_1Colonna(ByVal TuboACQUA As clTubazione)

        On Error Resume Next

        Select Case Me.qualeRigaTabella
            Case E_RIGA_TABELLA.Distribuzione_Tubo_ACQUA_Lunghezza
                Me.Tabella1Colonna_Riga(My.Resources.Lunghezza, "m", TuboACQUA.Lunghezza)
            Case E_RIGA_TABELLA.Distribuzione_Tubo_ACQUA_Lunghezza_Calcolo
                Me.Tabella1Colonna_Riga(My.Resources.Lunghezza_di_calcolo, "m", TuboACQUA.OUT.LunghezzaFinale)
            Case E_RIGA_TABELLA.Distribuzione_Tubo_ACQUA_Diametro_Esterno
                Me.Tabella1Colonna_Riga(My.Resources.Diametro_esterno, "mm", TuboACQUA.Diametro_est)
            Case E_RIGA_TABELLA.Distribuzione_Tubo_ACQUA_Krh
                Me.Tabella1Colonna_Riga("Krh", "-", TuboACQUA.OUT.Krh)
        End Select

    End Sub

    ''' <summary>
    ''' Monthly rows for a water pipe. Temperatures and U are copied unscaled, while the two loss
    ''' series are multiplied by coeff_Um. Tabella_Riga then prints °C or W/mK as the unit of the
    ''' unscaled rows and "-" in their totals column.
    ''' </summary>
    Private Sub Riga_Tubo_ACQUA(ByVal TuboACQUA As clTubazione)

        On Error Resume Next

        Array.Clear(Me.Valore, 0, 12)

        Select Case Me.qualeRigaTabella

            Case E_RIGA_TABELLA.Distribuzione_Tubo_ACQUA_Tw_avg
                ' The water-temperature row reads OUT.T_InAria and is labelled θw under
                ' legge90_lombardia.
                Me.Testo_Riga = IIf(legge90_lombardia, "θw", "T in")
                For m As Integer = 0 To 11
                    Me.Valore(m) = TuboACQUA.OUT.T_InAria(m)
                Next
                Me.Testo_legenda = My.Resources.temperatura_dell_acqua_all_int
            Case E_RIGA_TABELLA.Distribuzione_Tubo_ACQUA_T_ambiente_esterno
                Me.Testo_Riga = IIf(legge90_lombardia, "θa,i", My.Resources.T_ambiente_esterno)
                For m As Integer = 0 To 11
                    Me.Valore(m) = TuboACQUA.OUT.Ta(m)
                Next
                Me.Testo_legenda = My.Resources.temperatura_dell_ambiente_di_t
            Case E_RIGA_TABELLA.Distribuzione_Tubo_ACQUA_U
                ' Under legge90_lombardia the label becomes Ψ, but Tabella_Riga still prints W/mK
                ' as the unit for this row kind.
                Me.Testo_Riga = IIf(legge90_lombardia, "Ψ", "U")
                For m As Integer = 0 To 11
                    Me.Valore(m) = TuboACQUA.OUT.U(m)
                Next
                Me.Testo_legenda = My.Resources.trasmittanza_termica_del_tubo
            Case E_RIGA_TABELLA.Distribuzione_Tubo_ACQUA_Ql_d
                Me.Testo_Riga = "Ql,d"
                For m As Integer = 0 To 11
                    Me.Valore(m) = TuboACQUA.OUT.Ql_d(m) * coeff_Um
                Next
                Me.Testo_legenda = My.Resources.perdite_totali_del_singolo_tra
            Case E_RIGA_TABELLA.Distribuzione_Tubo_ACQUA_Qlrh_d
                Me.Testo_Riga = "Qlrh,d"
                For m As Integer = 0 To 11
                    Me.Valore(m) = TuboACQUA.OUT.Qlrh_d(m) * coeff_Um
                Next
                Me.Testo_legenda = My.Resources.perdite_di_distribuzione_recup0

        End Select

        Me.Tabella_Riga()

    End Sub

    ''' <summary>
    ''' Monthly duct rows: three temperature series copied unscaled and the transmission loss
    ''' multiplied by coeff_Um. Only the loss row gets a seasonal total; the temperature rows show
    ''' "-".
    ''' </summary>
    Private Sub Riga_Tubo_ARIA(ByVal TuboARIA As clTubazione_Aria)

        On Error Resume Next

        Array.Clear(Me.Valore, 0, 12)

        Select Case Me.qualeRigaTabella
            Case E_RIGA_TABELLA.Distribuzione_Tubo_ARIA_T_Surduct
                Me.Testo_Riga = "T surduct"
                For m As Integer = 0 To 11
                    Me.Valore(m) = TuboARIA.OUT.Teta_Surduct(m)
                Next
                Me.Testo_legenda = My.Resources.differenza_di_temperatura_tra_
            Case E_RIGA_TABELLA.Distribuzione_Tubo_ARIA_T_Out
                Me.Testo_Riga = "T out"
                For m As Integer = 0 To 11
                    Me.Valore(m) = TuboARIA.OUT.Teta_out(m)
                Next
                Me.Testo_legenda = My.Resources.temperatura_all_uscita_della_c
            Case E_RIGA_TABELLA.Distribuzione_Tubo_ARIA_T_In
                Me.Testo_Riga = "T in"
                For m As Integer = 0 To 11
                    Me.Valore(m) = TuboARIA.OUT.Teta_in(m)
                Next
                Me.Testo_legenda = My.Resources.temperatura_all_ingresso_della
            Case E_RIGA_TABELLA.Distribuzione_Tubo_ARIA_Ql_d_trasmissione
                Me.Testo_Riga = "Ql,d,trasmissione"
                For m As Integer = 0 To 11
                    Me.Valore(m) = TuboARIA.OUT.Ql_d_tramissione(m) * coeff_Um
                Next
                Me.Testo_legenda = My.Resources.perdite_di_energia_termica_per

        End Select

        Me.Tabella_Riga()

    End Sub

    ''' <summary>
    ''' Heating counterpart of the cooling user-distribution writer: the same row kinds and the same
    ''' choice between hydronic and aeraulic sources, using heating outputs and heating labels for
    ''' legge90_lombardia.
    ''' </summary>
    Private Sub Riga_Ramificazione_H_TipologiaDistribuzione(ByVal TipologiaSI As TERMOLOG.Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico, ByVal Ram_H As cl_Ramificazione_H)

        On Error Resume Next

        Array.Clear(Me.Valore, 0, 12)

        Select Case TipologiaSI
            Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico

                Select Case Me.qualeRigaTabella
                    Case E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Qd_out
                        Me.Testo_Riga = IIf(legge90_lombardia, "QH,d2,out", "Qd,out")
                        For m As Integer = 0 To 11
                            ' As for cooling, the user-subsystem output is read from the
                            ' terminal-section input Qd_in_tr of the same branch.
                            Me.Valore(m) = Ram_H.outDISIdro_DETT_2013.Qd_in_tr(m) * coeff_Um
                        Next
                        Me.Testo_legenda = My.Resources.fabbisogno_in_uscita_al_sottos0
                    Case E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Ql_d
                        Me.Testo_Riga = IIf(legge90_lombardia, "Qd2,ls,h", "Ql,d")
                        For m As Integer = 0 To 11
                            Me.Valore(m) = Ram_H.outDISIdro_DETT_2013.Ql_d_sc(m) * coeff_Um
                        Next
                        Me.Testo_legenda = My.Resources.perdite_del_sottosistema_di_di
                    Case E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Qlrh_d
                        Me.Testo_Riga = IIf(legge90_lombardia, "Qh,rl,d2", "Qlrh,d")
                        For m As Integer = 0 To 11
                            Me.Valore(m) = Ram_H.outDISIdro_DETT_2013.Qlrh_d_sc(m) * coeff_Um
                        Next
                        Me.Testo_legenda = My.Resources.perdite_di_distribuzione_recup
                    Case E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Qaux_lrh_d
                        Me.Testo_Riga = "Qaux,lrh,d"
                        For m As Integer = 0 To 11
                            Me.Valore(m) = Ram_H.outDISIdro_DETT_2013.Qaux_lrh_d_sc(m) * coeff_Um
                        Next
                        Me.Testo_legenda = My.Resources.recuperi_degli_ausiliari_elett
                    Case E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Qd_in
                        Me.Testo_Riga = IIf(legge90_lombardia, "QH,d2,in", "Qd,in")
                        For m As Integer = 0 To 11
                            Me.Valore(m) = Ram_H.outDISIdro_DETT_2013.Qd_in_sc(m) * coeff_Um
                        Next
                        Me.Testo_legenda = My.Resources.fabbisogno_in_ingresso_al_sott0
                    Case E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Qaux_d
                        Me.Testo_Riga = IIf(legge90_lombardia, "Wh,d2", "Qaux,d")                               'Wh,d2,sc
                        For m As Integer = 0 To 11
                            Me.Valore(m) = Ram_H.outDISIdro_DETT_2013.Qaux_d_sc(m) * coeff_Um
                        Next
                        Me.Testo_legenda = My.Resources.fabbisogno_di_energia_elettric6

                End Select

            Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico

                Select Case Me.qualeRigaTabella
                    Case E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Qd_out
                        Me.Testo_Riga = "Qd,out"
                        For m As Integer = 0 To 11
                            Me.Valore(m) = Ram_H.outFABB_EFF_H_2013.Qhr(m) * coeff_Um
                        Next
                        Me.Testo_legenda = My.Resources.fabbisogno_in_uscita_al_sottos0
                    Case E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Ql_d
                        Me.Testo_Riga = "Ql,d"
                        For m As Integer = 0 To 11
                            Me.Valore(m) = Ram_H.outDISAria_2013.Ql_d_sc_trasmissione(m) * coeff_Um
                        Next
                        Me.Testo_legenda = My.Resources.perdite_del_sottosistema_di_di
                    Case E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Qd_in
                        Me.Testo_Riga = "Qd,in"
                        For m As Integer = 0 To 11
                            Me.Valore(m) = Ram_H.outDISAria_2013.Qd_in_sc(m) * coeff_Um
                        Next
                        Me.Testo_legenda = My.Resources.fabbisogno_in_ingresso_al_sott0
                    Case E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Qaux_d
                        Me.Testo_Riga = "Qaux,d"
                        For m As Integer = 0 To 11
                            Me.Valore(m) = Ram_H.outDISAria_2013.Qaux_d_sc(m) * coeff_Um
                        Next
                        Me.Testo_legenda = My.Resources.fabbisogno_di_energia_elettric6

                End Select

        End Select

        Me.Tabella_Riga()

    End Sub

    ''' <summary>
    ''' Writes one primary distribution row for a cooling system, from outDISIdro for hydronic
    ''' systems and outDISAria for aeraulic ones. The type is taken from the system itself, not
    ''' passed in.
    ''' </summary>
    Private Sub Riga_SI_C_TipologiaDistribuzione(ByVal SI_C As cl_SistemaImpiantistico_C)

        On Error Resume Next

        Array.Clear(Me.Valore, 0, 12)

        Select Case SI_C.Tipologia
            Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico

                Select Case Me.qualeRigaTabella
                    Case E_RIGA_TABELLA.Distribuzione_PR_Qd_out
                        Me.Testo_Riga = IIf(legge90_lombardia, "QC,d1,out", "Qd,out")
                        For m As Integer = 0 To 11
                            Me.Valore(m) = SI_C.outDISIdro.Qd_out(m) * coeff_Um
                        Next
                        Me.Testo_legenda = My.Resources.fabbisogno_in_uscita_al_sottos0
                    Case E_RIGA_TABELLA.Distribuzione_PR_Ql_d
                        Me.Testo_Riga = IIf(legge90_lombardia, "Qd1,ls,c", "Ql,d")
                        For m As Integer = 0 To 11
                            Me.Valore(m) = SI_C.outDISIdro.Ql_d_pr(m) * coeff_Um
                        Next
                        Me.Testo_legenda = My.Resources.perdite_del_sottosistema_di_di
                    Case E_RIGA_TABELLA.Distribuzione_PR_Qlrh_d
                        Me.Testo_Riga = IIf(legge90_lombardia, "Qc,rl,d1", "Qlrh,d")
                        For m As Integer = 0 To 11
                            Me.Valore(m) = SI_C.outDISIdro.Qlrh_d_pr(m) * coeff_Um
                        Next
                        Me.Testo_legenda = My.Resources.perdite_di_distribuzione_recup
                    Case E_RIGA_TABELLA.Distribuzione_PR_Qd_in
                        Me.Testo_Riga = IIf(legge90_lombardia, "QC,d1,in", "Qd,in")
                        For m As Integer = 0 To 11
                            Me.Valore(m) = SI_C.outDISIdro.Qd_in_pr(m) * coeff_Um
                        Next
                        Me.Testo_legenda = My.Resources.fabbisogno_in_ingresso_al_sott0
                    Case E_RIGA_TABELLA.Distribuzione_PR_Qaux_d
                        Me.Testo_Riga = IIf(legge90_lombardia, "Wc,d1", "Qaux,d")
                        For m As Integer = 0 To 11
                            Me.Valore(m) = SI_C.outDISIdro.Qaux_d_pr(m) * coeff_Um
                        Next
                        Me.Testo_legenda = My.Resources.fabbisogno_di_energia_elettric6

                End Select

            Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico

                Select Case Me.qualeRigaTabella
                    Case E_RIGA_TABELLA.Distribuzione_PR_Qd_out
                        Me.Testo_Riga = "Qd,out"
                        For m As Integer = 0 To 11
                            ' For aeraulic systems the primary output is the secondary input
                            ' Qd_in_sc, which links the primary table to the secondary figures of
                            ' the same system.
                            Me.Valore(m) = SI_C.outDISAria.Qd_in_sc(m) * coeff_Um
                        Next
                        Me.Testo_legenda = My.Resources.fabbisogno_in_uscita_al_sottos0
                    Case E_RIGA_TABELLA.Distribuzione_PR_Ql_d
                        Me.Testo_Riga = "Ql,d"
                        For m As Integer = 0 To 11
                            Me.Valore(m) = SI_C.outDISAria.Ql_d_pr_trasmissione(m) * coeff_Um
                        Next
                        Me.Testo_legenda = My.Resources.perdite_del_sottosistema_di_di
                    Case E_RIGA_TABELLA.Distribuzione_PR_Qd_in
                        Me.Testo_Riga = "Qd,in"
                        For m As Integer = 0 To 11
                            Me.Valore(m) = SI_C.outDISAria.Qd_in_pr(m) * coeff_Um
                        Next
                        Me.Testo_legenda = My.Resources.fabbisogno_in_ingresso_al_sott0
                    Case E_RIGA_TABELLA.Distribuzione_PR_Qaux_d
                        Me.Testo_Riga = "Qaux,d"
                        For m As Integer = 0 To 11
                            Me.Valore(m) = SI_C.outDISAria.Qaux_d_pr(m) * coeff_Um
                        Next
                        Me.Testo_legenda = My.Resources.fabbisogno_di_energia_elettric6

                End Select

        End Select

        Me.Tabella_Riga()

    End Sub

    ''' <summary>
    ''' Heating counterpart of Riga_SI_C_TipologiaDistribuzione, with heating labels for
    ''' legge90_lombardia.
    ''' </summary>
    Private Sub Riga_SI_H_TipologiaDistribuzione(ByVal SI_H As cl_SistemaImpiantistico_H)

        On Error Resume Next

        Array.Clear(Me.Valore, 0, 12)

        Select Case SI_H.Tipologia
            Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico

                Select Case Me.qualeRigaTabella
                    Case E_RIGA_TABELLA.Distribuzione_PR_Qd_out
                        Me.Testo_Riga = IIf(legge90_lombardia, "QH,d1,out", "Qd,out")
                        For m As Integer = 0 To 11
                            Me.Valore(m) = SI_H.outDISIdro.Qd_out(m) * coeff_Um
                        Next
                        Me.Testo_legenda = My.Resources.fabbisogno_in_uscita_al_sottos0
                    Case E_RIGA_TABELLA.Distribuzione_PR_Ql_d
                        Me.Testo_Riga = IIf(legge90_lombardia, "Qd1,ls,h", "Ql,d")
                        For m As Integer = 0 To 11
                            Me.Valore(m) = SI_H.outDISIdro.Ql_d_pr(m) * coeff_Um
                        Next
                        Me.Testo_legenda = My.Resources.perdite_del_sottosistema_di_di
                    Case E_RIGA_TABELLA.Distribuzione_PR_Qlrh_d
                        Me.Testo_Riga = IIf(legge90_lombardia, "Qh,rl,d1", "Qlrh,d")
                        For m As Integer = 0 To 11
                            Me.Valore(m) = SI_H.outDISIdro.Qlrh_d_pr(m) * coeff_Um
                        Next
                        Me.Testo_legenda = My.Resources.perdite_di_distribuzione_recup
                    Case E_RIGA_TABELLA.Distribuzione_PR_Qd_in
                        Me.Testo_Riga = IIf(legge90_lombardia, "QH,d1,in", "Qd,in")
                        For m As Integer = 0 To 11
                            Me.Valore(m) = SI_H.outDISIdro.Qd_in_pr(m) * coeff_Um
                        Next
                        Me.Testo_legenda = My.Resources.fabbisogno_in_ingresso_al_sott0
                    Case E_RIGA_TABELLA.Distribuzione_PR_Qaux_d
                        Me.Testo_Riga = IIf(legge90_lombardia, "Wh,d1", "Qaux,d")
                        For m As Integer = 0 To 11
                            Me.Valore(m) = SI_H.outDISIdro.Qaux_d_pr(m) * coeff_Um
                        Next
                        Me.Testo_legenda = My.Resources.fabbisogno_di_energia_elettric6

                End Select

            Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico

                Select Case Me.qualeRigaTabella
                    Case E_RIGA_TABELLA.Distribuzione_PR_Qd_out
                        Me.Testo_Riga = "Qd,out"
                        For m As Integer = 0 To 11
                            Me.Valore(m) = SI_H.outDISAria.Qd_in_sc(m) * coeff_Um
                        Next
                        Me.Testo_legenda = My.Resources.fabbisogno_in_uscita_al_sottos0
                    Case E_RIGA_TABELLA.Distribuzione_PR_Ql_d
                        Me.Testo_Riga = "Ql,d"
                        For m As Integer = 0 To 11
                            Me.Valore(m) = SI_H.outDISAria.Ql_d_pr_trasmissione(m) * coeff_Um
                        Next
                        Me.Testo_legenda = My.Resources.perdite_del_sottosistema_di_di
                    Case E_RIGA_TABELLA.Distribuzione_PR_Qd_in
                        Me.Testo_Riga = "Qd,in"
                        For m As Integer = 0 To 11
                            Me.Valore(m) = SI_H.outDISAria.Qd_in_pr(m) * coeff_Um
                        Next
                        Me.Testo_legenda = My.Resources.fabbisogno_in_ingresso_al_sott0
                    Case E_RIGA_TABELLA.Distribuzione_PR_Qaux_d
                        Me.Testo_Riga = "Qaux,d"
                        For m As Integer = 0 To 11
                            Me.Valore(m) = SI_H.outDISAria.Qaux_d_pr(m) * coeff_Um
                        Next
                        Me.Testo_legenda = My.Resources.fabbisogno_di_energia_elettric6

                End Select

        End Select

        Me.Tabella_Riga()

    End Sub
    ''' <summary>
    ''' Single row writer for hot-water systems across the detailed, tabular and primary groups,
    ''' with several row kinds sharing a case. For example, Distribuzione_SC_UTENZA_Qd_in,
    ''' Distribuzione_TAB_Qd_in and Distribuzione_PR_Qd_in all print outDIS.Qd_W_in. Values come
    ''' from outERO for the delivery-stage input and from outDIS for everything else.
    ''' </summary>
    Private Sub Riga_SI_W(ByVal SI_W As cl_SistemaImpiantistico_W)

        On Error Resume Next

        Array.Clear(Me.Valore, 0, 12)

        Select Case Me.qualeRigaTabella

            Case E_RIGA_TABELLA.Distribuzione_TAB_Qd_out
                ' The distribution output for hot water is read from the system's
                ' outERO.Q_w_er_in, the input of the delivery stage.
                Me.Testo_Riga = IIf(legge90_lombardia, "QW,e,in", "Qw,er,in")
                For m As Integer = 0 To 11
                    Me.Valore(m) = SI_W.outERO.Q_w_er_in(m) * coeff_Um
                Next
                Me.Testo_legenda = My.Resources.energia_termica_in_ingresso_al
            Case E_RIGA_TABELLA.Distribuzione_TAB_Ql_d
                Me.Testo_Riga = IIf(legge90_lombardia, "Qw,d,l", "Ql,d")
                For m As Integer = 0 To 11
                    Me.Valore(m) = SI_W.outDIS.Ql_W_d(m) * coeff_Um
                Next
                Me.Testo_legenda = My.Resources.perdite_di_energia_termica_per0
            Case E_RIGA_TABELLA.Distribuzione_TAB_Qlrh_d
                Me.Testo_Riga = IIf(legge90_lombardia, "Qz,rl,d", "Qlrh,d")
                For m As Integer = 0 To 11
                    ' Tabular recovered losses use Qlrh_W_d_TAB, while the detailed case further
                    ' down uses Qlrh_W_d_DETT.
                    Me.Valore(m) = SI_W.outDIS.Qlrh_W_d_TAB(m) * coeff_Um
                Next
                Me.Testo_legenda = My.Resources.perdite_recuperate_di_energia_
            Case E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Qd_out, E_RIGA_TABELLA.Distribuzione_PR_Qd_out
                Me.Testo_Riga = IIf(legge90_lombardia, "QW,e,in", "Qw,er,in")
                For m As Integer = 0 To 11
                    Me.Valore(m) = SI_W.outERO.Q_w_er_in(m) * coeff_Um
                Next
                Me.Testo_legenda = My.Resources.energia_termica_in_ingresso_al
            Case E_RIGA_TABELLA.Distribuzione_PR_Ql_d
                Me.Testo_Riga = IIf(legge90_lombardia, "QW,dr,l ricircolo", "Ql,d ricircolo")
                For m As Integer = 0 To 11
                    Me.Valore(m) = SI_W.outDIS.Ql_W_d_ricircolo(m) * coeff_Um
                Next
                Me.Testo_legenda = My.Resources.perdite_di_distribuzione_delci
            Case E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Ql_d
                Me.Testo_Riga = IIf(legge90_lombardia, "QW,du,ls", "Ql,d utenza")
                For m As Integer = 0 To 11
                    Me.Valore(m) = SI_W.outDIS.Ql_W_d_utenza(m) * coeff_Um
                Next
                Me.Testo_legenda = My.Resources.perdite_di_distribuzione_dei_c
            Case E_RIGA_TABELLA.Distribuzione_SC_UTENZA_Qd_in, E_RIGA_TABELLA.Distribuzione_TAB_Qd_in, E_RIGA_TABELLA.Distribuzione_PR_Qd_in
                Me.Testo_Riga = IIf(legge90_lombardia, "QW,d,in", "Qd,in")
                For m As Integer = 0 To 11
                    Me.Valore(m) = SI_W.outDIS.Qd_W_in(m) * coeff_Um
                Next
                Me.Testo_legenda = My.Resources.fabbisogno_in_ingresso_al_sott0
            Case E_RIGA_TABELLA.Distribuzione_PR_Qaux_d
                Me.Testo_Riga = IIf(legge90_lombardia, "WW,dr", "Qaux,d ricircolo")
                For m As Integer = 0 To 11
                    Me.Valore(m) = SI_W.outDIS.Qaux_W_d_ricircolo(m) * coeff_Um
                Next
                Me.Testo_legenda = My.Resources.assorbimento_elettrico_degli_a
            Case E_RIGA_TABELLA.Distribuzione_PR_Qlrh_d
                ' This label does not depend on legge90_lombardia; the caller requests this row
                ' only when the flag is on.
                Me.Testo_Riga = "Qw,rl,wr"
                For m As Integer = 0 To 11
                    Me.Valore(m) = SI_W.outDIS.Qlrh_W_d_DETT(m) * coeff_Um
                Next
                Me.Testo_legenda = My.Resources.quota_di_energia_recuperata_da
        End Select

        Me.Tabella_Riga()

    End Sub
    ''' <summary>
    ''' Tabular distribution rows for a cooling system, all from outDISIdro; here the labels do not
    ''' change with legge90_lombardia.
    ''' </summary>
    Private Sub Riga_SI_C(ByVal SI_C As cl_SistemaImpiantistico_C)
        On Error Resume Next
        Array.Clear(Me.Valore, 0, 12)
        Select Case Me.qualeRigaTabella
            Case E_RIGA_TABELLA.Distribuzione_TAB_Qd_out
                Me.Testo_Riga = "Qd,out"
                For m As Integer = 0 To 11
                    Me.Valore(m) = SI_C.outDISIdro.Qd_out(m) * coeff_Um
                Next
                Me.Testo_legenda = My.Resources.fabbisogno_in_uscita_al_sottos0
            Case E_RIGA_TABELLA.Distribuzione_TAB_Ql_d
                Me.Testo_Riga = "Ql,d"
                For m As Integer = 0 To 11
                    Me.Valore(m) = SI_C.outDISIdro.Ql_d_Tab(m) * coeff_Um
                Next
                Me.Testo_legenda = My.Resources.perdite_del_sottosistema_di_di
            Case E_RIGA_TABELLA.Distribuzione_TAB_Qd_in
                Me.Testo_Riga = "Qd,in"
                For m As Integer = 0 To 11
                    Me.Valore(m) = SI_C.outDISIdro.Qd_in_Tab(m) * coeff_Um
                Next
                Me.Testo_legenda = My.Resources.fabbisogno_in_ingresso_al_sott0
            Case E_RIGA_TABELLA.Distribuzione_TAB_Qaux_d
                Me.Testo_Riga = "Qaux,d"
                For m As Integer = 0 To 11
                    Me.Valore(m) = SI_C.outDISIdro.Qaux_d_Tab(m) * coeff_Um
                Next
                Me.Testo_legenda = My.Resources.fabbisogno_di_energia_elettric6
        End Select
        Me.Tabella_Riga()
    End Sub

    ''' <summary>
    ''' Tabular distribution rows for a heating system. TAB and TAB_AN kinds share the same outputs
    ''' except Ql,d: TAB reads Ql_d_Tab and TAB_AN reads Ql_d. The TAB_AN Ql,d label stays Ql,d even
    ''' under legge90_lombardia.
    ''' </summary>
    Private Sub Riga_SI_H(ByVal SI_H As cl_SistemaImpiantistico_H)
        On Error Resume Next
        Array.Clear(Me.Valore, 0, 12)
        Select Case Me.qualeRigaTabella
            Case E_RIGA_TABELLA.Distribuzione_TAB_Qd_out, E_RIGA_TABELLA.Distribuzione_TAB_AN_Qd_out
                Me.Testo_Riga = IIf(legge90_lombardia, "QH,d1,out", "Qd,out")
                For m As Integer = 0 To 11
                    Me.Valore(m) = SI_H.outDISIdro.Qd_out(m) * coeff_Um
                Next
                Me.Testo_legenda = My.Resources.fabbisogno_in_uscita_al_sottos0
            Case E_RIGA_TABELLA.Distribuzione_TAB_Ql_d
                Me.Testo_Riga = IIf(legge90_lombardia, "QH,dTab,ls", "Ql,d")
                For m As Integer = 0 To 11
                    Me.Valore(m) = SI_H.outDISIdro.Ql_d_Tab(m) * coeff_Um
                Next
                Me.Testo_legenda = My.Resources.perdite_del_sottosistema_di_di
            Case E_RIGA_TABELLA.Distribuzione_TAB_AN_Ql_d
                Me.Testo_Riga = "Ql,d"
                For m As Integer = 0 To 11
                    Me.Valore(m) = SI_H.outDISIdro.Ql_d(m) * coeff_Um
                Next
                Me.Testo_legenda = My.Resources.perdite_del_sottosistema_di_di
            Case E_RIGA_TABELLA.Distribuzione_TAB_Qd_in, E_RIGA_TABELLA.Distribuzione_TAB_AN_Qd_in
                Me.Testo_Riga = IIf(legge90_lombardia, "QH,d1Tab,in", "Qd,in")
                For m As Integer = 0 To 11
                    Me.Valore(m) = SI_H.outDISIdro.Qd_in_Tab(m) * coeff_Um
                Next
                Me.Testo_legenda = My.Resources.fabbisogno_in_ingresso_al_sott0
            Case E_RIGA_TABELLA.Distribuzione_TAB_Qaux_d, E_RIGA_TABELLA.Distribuzione_TAB_AN_Qaux_d
                Me.Testo_Riga = IIf(legge90_lombardia, "WH,d1Tab,z", "Qaux,d")
                For m As Integer = 0 To 11
                    Me.Valore(m) = SI_H.outDISIdro.Qaux_d_Tab(m) * coeff_Um
                Next
                Me.Testo_legenda = My.Resources.fabbisogno_di_energia_elettric6
        End Select
        Me.Tabella_Riga()
    End Sub
    ''' <summary>
    ''' Writes one heating branch row for either the emission and regulation table or the tertiary
    ''' distribution table, depending on qualeRigaTabella. Energy series are multiplied by coeff_Um.
    ''' Efficiencies and the load factor FC are copied unscaled, and Tabella_Riga gives them "-" as
    ''' unit and total.
    ''' </summary>
    Private Sub Riga_Ramificazione_H(ByVal Ram_H As cl_Ramificazione_H)

        On Error Resume Next

        Array.Clear(Me.Valore, 0, 12)

        Select Case Me.qualeRigaTabella

            Case E_RIGA_TABELLA.Emissione_Regolazione_Qprimo_Qhw
                Me.Testo_Riga = "Q'H"
                For m As Integer = 0 To 11
                    Me.Valore(m) = Ram_H.outDISCarichi_2013.Qprimo(m) * coeff_Um  'righe  0-5-139 xlmCARdimEasy
                Next
                Me.Testo_legenda = My.Resources.fabbisogno_ideale_netto_di_ris
            Case E_RIGA_TABELLA.Emissione_Regolazione_Eta_e
                Me.Testo_Riga = IIf(legge90_lombardia, "ηeX", "η,e")
                For m As Integer = 0 To 11
                    ' η,e is one figure per branch, shown only in months with positive Q'H and 0
                    ' elsewhere. For example, Q'H = 0 in July and 500 in January print 0.00 and
                    ' the η,e value.
                    Me.Valore(m) = IIf(Ram_H.outDISCarichi_2013.Qprimo(m) > 0, Ram_H.outEMI.Eta_e, 0)
                Next
                Me.Testo_legenda = My.Resources.rendimento_del_sottosistema_di
            Case E_RIGA_TABELLA.Emissione_Regolazione_Ql_e
                Me.Testo_Riga = IIf(legge90_lombardia, "QH,e,ls,i,j", "Ql,e")
                For m As Integer = 0 To 11
                    Me.Valore(m) = Ram_H.outFABB_EFF_H_2013.Ql_e(m) * coeff_Um
                Next
                Me.Testo_legenda = My.Resources.perdite_del_sottosistema_di_em
            Case E_RIGA_TABELLA.Emissione_Regolazione_Qlrh_aux_e
                Me.Testo_Riga = "Qlrh,aux,e"
                For m As Integer = 0 To 11
                    Me.Valore(m) = Ram_H.outEMI.Qlrh_aux_e(m) * coeff_Um
                Next
                Me.Testo_legenda = My.Resources.recuperi_degli_ausiliari_elett0
            Case E_RIGA_TABELLA.Emissione_Regolazione_Ql_rg
                Me.Testo_Riga = "Ql,rg"
                For m As Integer = 0 To 11
                    Me.Valore(m) = Ram_H.outFABB_EFF_H_2013.Ql_rg(m) * coeff_Um
                Next
                Me.Testo_legenda = My.Resources.perdite_del_sottosistema_di_re
            Case E_RIGA_TABELLA.Emissione_Regolazione_Eta_rg
                Me.Testo_Riga = "η,rg"
                For m As Integer = 0 To 11

                    Me.Valore(m) = 0
                    If Ram_H.outDISCarichi_2013.Qprimo(m) > 0 Then

                        ' A positive Eta_rg entered on the branch is used as is. Otherwise the
                        ' month's value is (Q'H + Ql,e) / Qhr, or 0 when Qhr is 0. Example: Q'H =
                        ' 100, Ql,e = 5, Qhr = 110 gives 105 / 110 ≈ 0.95.
                        If Ram_H.Eta_rg > 0 Then
                            Me.Valore(m) = Ram_H.Eta_rg
                        Else
                            Me.Valore(m) = IIf(Ram_H.outFABB_EFF_H_2013.Qhr(m) = 0, 0, (Ram_H.outDISCarichi_2013.Qprimo(m) + Ram_H.outFABB_EFF_H_2013.Ql_e(m)) / Ram_H.outFABB_EFF_H_2013.Qhr(m))
                        End If

                    End If
                Next



                Me.Testo_legenda = My.Resources.rendimento_del_sottosistema_di0
            Case E_RIGA_TABELLA.Emissione_Regolazione_Qrg_in_Qw_er_in
                Me.Testo_Riga = IIf(legge90_lombardia, "QH,e,in,i,j", "Qrg,in")
                For m As Integer = 0 To 11
                    Me.Valore(m) = Ram_H.outFABB_EFF_H_2013.Qhr(m) * coeff_Um
                Next
                Me.Testo_legenda = My.Resources.fabbisogno_in_ingresso_al_sott1
            Case E_RIGA_TABELLA.Emissione_Regolazione_FC
                Me.Testo_Riga = IIf(legge90_lombardia, "FCe,i,j", "FC")
                For m As Integer = 0 To 11
                    Me.Valore(m) = Ram_H.outDISCarichi_2013.Fc_ue(m)
                Next
                Me.Testo_legenda = My.Resources.fattore_di_carico_del_sottosis
            Case E_RIGA_TABELLA.Emissione_Regolazione_Qaux_e
                Me.Testo_Riga = IIf(legge90_lombardia, "WH,e,i,j", "Qaux,e")
                For m As Integer = 0 To 11
                    Me.Valore(m) = Ram_H.outEMI.Qaux_e(m) * coeff_Um
                Next
                Me.Testo_legenda = My.Resources.fabbisogno_di_energia_elettric7
            ' The tertiary table opens with the same Qhr series as the Qrg,in row of the emission
            ' table, so the two tables chain on that figure.
            Case E_RIGA_TABELLA.Distribuzione_TR_Qrg_in
                Me.Testo_Riga = IIf(legge90_lombardia, "QH,e,in,i,j", "Qrg,in")
                For m As Integer = 0 To 11
                    Me.Valore(m) = Ram_H.outFABB_EFF_H_2013.Qhr(m) * coeff_Um
                Next
                Me.Testo_legenda = My.Resources.fabbisogno_in_ingresso_al_sott1
            Case E_RIGA_TABELLA.Distribuzione_TR_Ql_d
                Me.Testo_Riga = IIf(legge90_lombardia, "Qd3,ls,h", "Ql,d")
                For m As Integer = 0 To 11
                    Me.Valore(m) = Ram_H.outDISIdro_DETT_2013.Ql_d_tr(m) * coeff_Um
                Next
                Me.Testo_legenda = My.Resources.perdite_del_sottosistema_di_di
            Case E_RIGA_TABELLA.Distribuzione_TR_Qlrh_d
                Me.Testo_Riga = IIf(legge90_lombardia, "Qh,rl,d3", "Qlrh,d")
                For m As Integer = 0 To 11
                    Me.Valore(m) = Ram_H.outDISIdro_DETT_2013.Qlrh_d_tr(m) * coeff_Um
                Next
                Me.Testo_legenda = My.Resources.perdite_di_distribuzione_recup
            Case E_RIGA_TABELLA.Distribuzione_TR_Qaux_lrh_d
                Me.Testo_Riga = "Qaux,lrh,d"
                For m As Integer = 0 To 11
                    Me.Valore(m) = Ram_H.outDISIdro_DETT_2013.Qaux_lrh_d_tr(m) * coeff_Um
                Next
                Me.Testo_legenda = My.Resources.recuperi_degli_ausiliari_elett
            Case E_RIGA_TABELLA.Distribuzione_TR_Qd_in
                Me.Testo_Riga = IIf(legge90_lombardia, "QH,d3,in", "Qd,in")
                For m As Integer = 0 To 11
                    Me.Valore(m) = Ram_H.outDISIdro_DETT_2013.Qd_in_tr(m) * coeff_Um
                Next
                Me.Testo_legenda = My.Resources.fabbisogno_in_ingresso_al_sott0
            Case E_RIGA_TABELLA.Distribuzione_TR_Qaux_d
                Me.Testo_Riga = "Qaux,d"
                For m As Integer = 0 To 11
                    Me.Valore(m) = Ram_H.outDISIdro_DETT_2013.Qaux_d_tr(m) * coeff_Um
                Next
                Me.Testo_legenda = My.Resources.fabbisogno_di_energia_elettric6

        End Select

        Me.Tabella_Riga()

    End Sub

    ''' <summary>
    ''' Cooling counterpart of Riga_Ramificazione_H, using outFABB_EFF_C_2013 and cooling labels.
    ''' Unlike heating, FC keeps its plain label under legge90_lombardia.
    ''' </summary>
    Private Sub Riga_Ramificazione_C(ByVal Ram_C As cl_Ramificazione_C)

        On Error Resume Next

        Array.Clear(Me.Valore, 0, 12)

        Select Case Me.qualeRigaTabella

            Case E_RIGA_TABELLA.Emissione_Regolazione_Qprimo_Qhw
                Me.Testo_Riga = "Q'C"
                For m As Integer = 0 To 11
                    Me.Valore(m) = Ram_C.outDISCarichi_2013.Qprimo(m) * coeff_Um  'righe  0-5-139 xlmCARdimEasy
                Next
                Me.Testo_legenda = My.Resources.fabbisogno_ideale_netto_di_raf
            Case E_RIGA_TABELLA.Emissione_Regolazione_Eta_e
                Me.Testo_Riga = IIf(legge90_lombardia, "ηeX", "η,e")
                For m As Integer = 0 To 11
                    Me.Valore(m) = IIf(Ram_C.outDISCarichi_2013.Qprimo(m) > 0, Ram_C.outEMI.Eta_e, 0)
                Next
                Me.Testo_legenda = My.Resources.rendimento_del_sottosistema_di
            Case E_RIGA_TABELLA.Emissione_Regolazione_Ql_e
                Me.Testo_Riga = IIf(legge90_lombardia, "QC,e,ls,i,j", "Ql,e")
                For m As Integer = 0 To 11
                    Me.Valore(m) = Ram_C.outFABB_EFF_C_2013.Ql_e(m) * coeff_Um
                Next
                Me.Testo_legenda = My.Resources.perdite_del_sottosistema_di_em
            Case E_RIGA_TABELLA.Emissione_Regolazione_Qlrh_aux_e
                Me.Testo_Riga = "Qlrh,aux,e"
                For m As Integer = 0 To 11
                    Me.Valore(m) = Ram_C.outEMI.Qlrh_aux_e(m) * coeff_Um
                Next
                Me.Testo_legenda = My.Resources.recuperi_degli_ausiliari_elett0
            Case E_RIGA_TABELLA.Emissione_Regolazione_Ql_rg
                Me.Testo_Riga = "Ql,rg"
                For m As Integer = 0 To 11
                    Me.Valore(m) = Ram_C.outFABB_EFF_C_2013.Ql_rg(m) * coeff_Um
                Next
                Me.Testo_legenda = My.Resources.perdite_del_sottosistema_di_re
            Case E_RIGA_TABELLA.Emissione_Regolazione_Eta_rg
                Me.Testo_Riga = "η,rg"
                For m As Integer = 0 To 11

                    Me.Valore(m) = 0
                    If Ram_C.outDISCarichi_2013.Qprimo(m) > 0 Then
                        If Ram_C.Eta_rg > 0 Then
                            Me.Valore(m) = Ram_C.Eta_rg
                        Else
                            ' Same rule as heating: when Eta_rg is not positive, the value is (Q'C
                            ' + Ql,e) / Qhr for the month, or 0 when Qhr is 0. Months with no Q'C
                            ' stay at 0.
                            Me.Valore(m) = IIf(Ram_C.outFABB_EFF_C_2013.Qhr(m) = 0, 0, (Ram_C.outDISCarichi_2013.Qprimo(m) + Ram_C.outFABB_EFF_C_2013.Ql_e(m)) / Ram_C.outFABB_EFF_C_2013.Qhr(m))

                        End If
                    End If

                Next


                Me.Testo_legenda = My.Resources.rendimento_del_sottosistema_di0


            Case E_RIGA_TABELLA.Emissione_Regolazione_Qrg_in_Qw_er_in
                Me.Testo_Riga = IIf(legge90_lombardia, "QC,e,in,i,j", "Qrg,in")
                For m As Integer = 0 To 11
                    Me.Valore(m) = Ram_C.outFABB_EFF_C_2013.Qhr(m) * coeff_Um
                Next
                Me.Testo_legenda = My.Resources.fabbisogno_in_ingresso_al_sott1
            Case E_RIGA_TABELLA.Emissione_Regolazione_FC
                Me.Testo_Riga = "FC"
                For m As Integer = 0 To 11
                    Me.Valore(m) = Ram_C.outDISCarichi_2013.Fc_ue(m)
                Next
                Me.Testo_legenda = My.Resources.fattore_di_carico_del_sottosis
            Case E_RIGA_TABELLA.Emissione_Regolazione_Qaux_e
                Me.Testo_Riga = IIf(legge90_lombardia, "WC,e,i,j", "Qaux,e")
                For m As Integer = 0 To 11
                    Me.Valore(m) = Ram_C.outEMI.Qaux_e(m) * coeff_Um
                Next
                Me.Testo_legenda = My.Resources.fabbisogno_di_energia_elettric7
            Case E_RIGA_TABELLA.Distribuzione_TR_Qrg_in
                Me.Testo_Riga = IIf(legge90_lombardia, "QC,e,in,i,j", "Qrg,in")
                For m As Integer = 0 To 11
                    Me.Valore(m) = Ram_C.outFABB_EFF_C_2013.Qhr(m) * coeff_Um
                Next
                Me.Testo_legenda = My.Resources.fabbisogno_in_ingresso_al_sott1
            Case E_RIGA_TABELLA.Distribuzione_TR_Ql_d
                Me.Testo_Riga = IIf(legge90_lombardia, "Qd3,ls,c", "Ql,d")
                For m As Integer = 0 To 11
                    Me.Valore(m) = Ram_C.outDISIdro_DETT_2013.Ql_d_tr(m) * coeff_Um
                Next
                Me.Testo_legenda = My.Resources.perdite_del_sottosistema_di_di
            Case E_RIGA_TABELLA.Distribuzione_TR_Qlrh_d
                Me.Testo_Riga = IIf(legge90_lombardia, "Qc,rl,d3", "Qlrh,d")
                For m As Integer = 0 To 11
                    Me.Valore(m) = Ram_C.outDISIdro_DETT_2013.Qlrh_d_tr(m) * coeff_Um
                Next
                Me.Testo_legenda = My.Resources.perdite_di_distribuzione_recup
            Case E_RIGA_TABELLA.Distribuzione_TR_Qaux_lrh_d
                Me.Testo_Riga = "Qaux,lrh,d"
                For m As Integer = 0 To 11
                    Me.Valore(m) = Ram_C.outDISIdro_DETT_2013.Qaux_lrh_d_tr(m) * coeff_Um
                Next
                Me.Testo_legenda = My.Resources.recuperi_degli_ausiliari_elett
            Case E_RIGA_TABELLA.Distribuzione_TR_Qd_in
                Me.Testo_Riga = IIf(legge90_lombardia, "QC,d3,in", "Qd,in")
                For m As Integer = 0 To 11
                    Me.Valore(m) = Ram_C.outDISIdro_DETT_2013.Qd_in_tr(m) * coeff_Um
                Next
                Me.Testo_legenda = My.Resources.fabbisogno_in_ingresso_al_sott0
            Case E_RIGA_TABELLA.Distribuzione_TR_Qaux_d
                Me.Testo_Riga = IIf(legge90_lombardia, "Wc,d3", "Qaux,d")
                For m As Integer = 0 To 11
                    Me.Valore(m) = Ram_C.outDISIdro_DETT_2013.Qaux_d_tr(m) * coeff_Um
                Next
                Me.Testo_legenda = My.Resources.fabbisogno_di_energia_elettric6

        End Select

        Me.Tabella_Riga()

    End Sub

    ''' <summary>
    ''' Hot-water branch rows for the emission table, all from outERO_2013. η,er is one figure
    ''' printed in all twelve months regardless of demand, unlike η,e for heating and cooling.
    ''' </summary>
    Private Sub Riga_Ramificazione_W(ByVal Ram_W As cl_Ramificazione_W)

        On Error Resume Next

        Array.Clear(Me.Valore, 0, 12)

        Select Case Me.qualeRigaTabella
            Case E_RIGA_TABELLA.Emissione_Regolazione_Qprimo_Qhw
                Me.Testo_Riga = IIf(legge90_lombardia, "QNW,m", "Qw")
                For m As Integer = 0 To 11
                    Me.Valore(m) = Ram_W.outERO_2013.Qhw(m) * coeff_Um
                Next
                Me.Testo_legenda = My.Resources.energia_termica_richiesta_per_
            Case E_RIGA_TABELLA.Emissione_Regolazione_Eta_e
                Me.Testo_Riga = "η,er"
                For m As Integer = 0 To 11
                    Me.Valore(m) = Ram_W.outERO_2013.eta_er
                Next
                Me.Testo_legenda = My.Resources.redimento_del_sottosistema_di_
            Case E_RIGA_TABELLA.Emissione_Regolazione_Ql_e
                Me.Testo_Riga = IIf(legge90_lombardia, "QW,e,ls", "Qw,l,er")
                For m As Integer = 0 To 11
                    Me.Valore(m) = Ram_W.outERO_2013.Ql_w_er(m) * coeff_Um
                Next
                Me.Testo_legenda = My.Resources.perdite_termiche_del_sottosist
            Case E_RIGA_TABELLA.Emissione_Regolazione_Qrg_in_Qw_er_in
                Me.Testo_Riga = IIf(legge90_lombardia, "QW,e,in", "Qw,er,in")
                For m As Integer = 0 To 11
                    Me.Valore(m) = Ram_W.outERO_2013.Q_w_er_in(m) * coeff_Um
                Next
                Me.Testo_legenda = My.Resources.energia_termica_in_ingresso_al

        End Select

        Me.Tabella_Riga()

    End Sub

    ' Questa routine crea una tabella costituita da una sola colonna che può essere interpretata 
    ' come una riga speciale di una possibile tabella di più colonne.
    ' L'utilizzo può essere riscontrato nella stampa dei tratti di tubazioni con partenza del redecimento o qualsiasi dettaglio rilevabile dai tratti.
    Private Sub Tabella1Colonna_Riga(ByVal Testo As String, ByVal UM As String, ByVal valore As Double)

        On Error Resume Next

        ' Widths 105 + 2 + 30 + 30 = 167 points match Tabella1Colonna_Intestazione, so label, unit
        ' and value sit under its header cells. Valore is not touched and no legend entry is
        ' added.
        Me.row = table.AddRow(True, False)
        row.HeightType = TableRowHeightType.Exactly
        ' Row height is fixed at 8 points, as for every other row of the report, whatever the
        ' content.
        row.Height = 8.0!

        'Scrivo la prima colonna
        TERMOLOG.Strumenti.GestoreSyncfusion.scriviCella(row, Testo, 5.0!, 105.0!, Nothing, Syncfusion.DocIO.DLS.HorizontalAlignment.Left)

        'scrivo collonna vuota
        TERMOLOG.Strumenti.GestoreSyncfusion.scriviCellaVuota(row, 2.0!)

        'scrivo unità di misura
        TERMOLOG.Strumenti.GestoreSyncfusion.scriviCella(row, UM, 5.0!, 30.0!, Nothing, Syncfusion.DocIO.DLS.HorizontalAlignment.Center)

        'scrivo il valore con due cifre decimali
        TERMOLOG.Strumenti.GestoreSyncfusion.scriviCella(row, valore.ToString("N2"), 5.0!, 30.0!, Nothing, Syncfusion.DocIO.DLS.HorizontalAlignment.Right)

    End Sub

    ''' <summary>
    ''' Writes Valore, Testo_Riga and a unit as one monthly row. The cells are label 45, spacer 5,
    ''' unit 25, twelve months at 30 each, spacer 5 and totals 40, which is 480 points and matches
    ''' Tabella_Intestazione cell for cell. It then records the label for the section legend.
    ''' </summary>
    Private Sub Tabella_Riga()

        On Error Resume Next

        'inserisco una nuova riga
        Me.row = table.AddRow(True, False)
        row.HeightType = TableRowHeightType.Exactly
        row.Height = 8.0!

        'Scrivo la prima colonna
        TERMOLOG.Strumenti.GestoreSyncfusion.scriviCella(row, Me.Testo_Riga, 5.0!, 45.0!, Nothing, Syncfusion.DocIO.DLS.HorizontalAlignment.Left)

        'scrivo collonna vuota
        TERMOLOG.Strumenti.GestoreSyncfusion.scriviCellaVuota(row, 5.0!)

        'scrivo unità di misura
        Select Case Me.qualeRigaTabella
            ' Unit cell: °C for temperature rows, W/mK for pipe U, "-" for the dimensionless
            ' efficiency and load-factor rows, and Testo_Um for all other rows.
            Case E_RIGA_TABELLA.Distribuzione_Tubo_ARIA_T_Surduct, E_RIGA_TABELLA.Distribuzione_Tubo_ARIA_T_Out, E_RIGA_TABELLA.Distribuzione_Tubo_ARIA_T_In, E_RIGA_TABELLA.Distribuzione_Tubo_ACQUA_Tw_avg, E_RIGA_TABELLA.Distribuzione_Tubo_ACQUA_T_ambiente_esterno
                TERMOLOG.Strumenti.GestoreSyncfusion.scriviCella(row, "°C", 5.0!, 25.0!, Nothing, Syncfusion.DocIO.DLS.HorizontalAlignment.Center)
            Case E_RIGA_TABELLA.Distribuzione_Tubo_ACQUA_U
                TERMOLOG.Strumenti.GestoreSyncfusion.scriviCella(row, "W/mK", 5.0!, 25.0!, Nothing, Syncfusion.DocIO.DLS.HorizontalAlignment.Center)
            Case E_RIGA_TABELLA.Emissione_Regolazione_Eta_e, E_RIGA_TABELLA.Emissione_Regolazione_Eta_rg, E_RIGA_TABELLA.Emissione_Regolazione_FC
                TERMOLOG.Strumenti.GestoreSyncfusion.scriviCella(row, "-", 5.0!, 25.0!, Nothing, Syncfusion.DocIO.DLS.HorizontalAlignment.Center)
            Case Else
                TERMOLOG.Strumenti.GestoreSyncfusion.scriviCella(row, Me.Testo_Um, 5.0!, 25.0!, Nothing, Syncfusion.DocIO.DLS.HorizontalAlignment.Center)
        End Select

        'scrivo valori
        For m As Integer = 0 To 11
            Dim c = m + 5
            ' N2 formatting gives two decimals with the current culture's separators; for example,
            ' 1234.567 becomes 1,234.57 under an English culture.
            TERMOLOG.Strumenti.GestoreSyncfusion.scriviCella(row, Me.Valore(m).ToString("N2"), 5.0!, 30.0!, Nothing, Syncfusion.DocIO.DLS.HorizontalAlignment.Right)
        Next

        'scrivo collonna vuota
        TERMOLOG.Strumenti.GestoreSyncfusion.scriviCellaVuota(row, 5.0!)

        Select Case Me.qualeRigaTabella

            ' Rows whose monthly values cannot be added up (efficiencies, FC, temperatures, U) get
            ' "-" in the totals column; all other rows get ValoreStagionale.
            Case E_RIGA_TABELLA.Emissione_Regolazione_Eta_e, E_RIGA_TABELLA.Emissione_Regolazione_Eta_rg, E_RIGA_TABELLA.Emissione_Regolazione_FC, E_RIGA_TABELLA.Distribuzione_Tubo_ARIA_T_Surduct, E_RIGA_TABELLA.Distribuzione_Tubo_ARIA_T_Out, E_RIGA_TABELLA.Distribuzione_Tubo_ARIA_T_In, E_RIGA_TABELLA.Distribuzione_Tubo_ACQUA_Tw_avg, E_RIGA_TABELLA.Distribuzione_Tubo_ACQUA_T_ambiente_esterno, E_RIGA_TABELLA.Distribuzione_Tubo_ACQUA_U
                TERMOLOG.Strumenti.GestoreSyncfusion.scriviCella(row, "-", 5.0!, 40.0!, Nothing, Syncfusion.DocIO.DLS.HorizontalAlignment.Right)
            Case Else
                TERMOLOG.Strumenti.GestoreSyncfusion.scriviCella(row, Me.ValoreStagionale.ToString("N2"), 5.0!, 40.0!, Nothing, Syncfusion.DocIO.DLS.HorizontalAlignment.Right)

        End Select

        ' Only the first legend text for a symbol is kept, so two Ql,d rows in one section, such
        ' as the losses of two branches, give a single legend line.
        If Me.dictLegenda.ContainsKey(Testo_Riga) = False Then
            Me.dictLegenda.Add(Testo_Riga, Testo_legenda)
        End If

    End Sub

    ''' <summary>
    ''' Grey header for the single-value rows. Its cell widths match Tabella1Colonna_Riga, and only
    ''' the unit column is labelled.
    ''' </summary>
    Private Sub Tabella1Colonna_Intestazione()

        On Error Resume Next

        Me.row = table.AddRow(True, False)

        row.HeightType = TableRowHeightType.Exactly
        row.Height = 8.0!

        TERMOLOG.Strumenti.GestoreSyncfusion.scriviCella(row, "", 5.0!, 105.0!, Drawing.Color.FromArgb(213, 213, 213), Syncfusion.DocIO.DLS.HorizontalAlignment.Center)
        TERMOLOG.Strumenti.GestoreSyncfusion.scriviCellaVuota(row, 2.0!)
        TERMOLOG.Strumenti.GestoreSyncfusion.scriviCella(row, "Um", 5.0!, 30.0!, Drawing.Color.FromArgb(213, 213, 213), Syncfusion.DocIO.DLS.HorizontalAlignment.Center)
        TERMOLOG.Strumenti.GestoreSyncfusion.scriviCella(row, "", 5.0!, 30.0!, Drawing.Color.FromArgb(213, 213, 213), Syncfusion.DocIO.DLS.HorizontalAlignment.Center)

    End Sub

    ''' <summary>
    ''' Grey header with the month abbreviations GEN to DIC and TOTALI. Its widths must stay in step
    ''' with Tabella_Riga, or the month values will not line up under their headings.
    ''' </summary>
    Private Sub Tabella_Intestazione()

        On Error Resume Next

        'inserisco una nuova riga
        Me.row = table.AddRow(True, False)

        row.HeightType = TableRowHeightType.Exactly
        row.Height = 8.0!

        TERMOLOG.Strumenti.GestoreSyncfusion.scriviCella(row, " ", 5.0!, 45.0!, Drawing.Color.FromArgb(213, 213, 213), Syncfusion.DocIO.DLS.HorizontalAlignment.Center)
        TERMOLOG.Strumenti.GestoreSyncfusion.scriviCellaVuota(row, 5.0!)
        TERMOLOG.Strumenti.GestoreSyncfusion.scriviCella(row, "Um", 5.0!, 25.0!, Drawing.Color.FromArgb(213, 213, 213), Syncfusion.DocIO.DLS.HorizontalAlignment.Center)
        TERMOLOG.Strumenti.GestoreSyncfusion.scriviCella(row, "GEN", 5.0!, 30.0!, Drawing.Color.FromArgb(213, 213, 213), Syncfusion.DocIO.DLS.HorizontalAlignment.Center)
        TERMOLOG.Strumenti.GestoreSyncfusion.scriviCella(row, "FEB", 5.0!, 30.0!, Drawing.Color.FromArgb(213, 213, 213), Syncfusion.DocIO.DLS.HorizontalAlignment.Center)
        TERMOLOG.Strumenti.GestoreSyncfusion.scriviCella(row, "MAR", 5.0!, 30.0!, Drawing.Color.FromArgb(213, 213, 213), Syncfusion.DocIO.DLS.HorizontalAlignment.Center)
        TERMOLOG.Strumenti.GestoreSyncfusion.scriviCella(row, "APR", 5.0!, 30.0!, Drawing.Color.FromArgb(213, 213, 213), Syncfusion.DocIO.DLS.HorizontalAlignment.Center)
        TERMOLOG.Strumenti.GestoreSyncfusion.scriviCella(row, "MAG", 5.0!, 30.0!, Drawing.Color.FromArgb(213, 213, 213), Syncfusion.DocIO.DLS.HorizontalAlignment.Center)
        TERMOLOG.Strumenti.GestoreSyncfusion.scriviCella(row, "GIU", 5.0!, 30.0!, Drawing.Color.FromArgb(213, 213, 213), Syncfusion.DocIO.DLS.HorizontalAlignment.Center)
        TERMOLOG.Strumenti.GestoreSyncfusion.scriviCella(row, "LUG", 5.0!, 30.0!, Drawing.Color.FromArgb(213, 213, 213), Syncfusion.DocIO.DLS.HorizontalAlignment.Center)
        TERMOLOG.Strumenti.GestoreSyncfusion.scriviCella(row, "AGO", 5.0!, 30.0!, Drawing.Color.FromArgb(213, 213, 213), Syncfusion.DocIO.DLS.HorizontalAlignment.Center)
        TERMOLOG.Strumenti.GestoreSyncfusion.scriviCella(row, "SET", 5.0!, 30.0!, Drawing.Color.FromArgb(213, 213, 213), Syncfusion.DocIO.DLS.HorizontalAlignment.Center)
        TERMOLOG.Strumenti.GestoreSyncfusion.scriviCella(row, "OTT", 5.0!, 30.0!, Drawing.Color.FromArgb(213, 213, 213), Syncfusion.DocIO.DLS.HorizontalAlignment.Center)
        TERMOLOG.Strumenti.GestoreSyncfusion.scriviCella(row, "NOV", 5.0!, 30.0!, Drawing.Color.FromArgb(213, 213, 213), Syncfusion.DocIO.DLS.HorizontalAlignment.Center)
        TERMOLOG.Strumenti.GestoreSyncfusion.scriviCella(row, "DIC", 5.0!, 30.0!, Drawing.Color.FromArgb(213, 213, 213), Syncfusion.DocIO.DLS.HorizontalAlignment.Center)
        TERMOLOG.Strumenti.GestoreSyncfusion.scriviCellaVuota(row, 5.0!)
        TERMOLOG.Strumenti.GestoreSyncfusion.scriviCella(row, "TOTALI", 5.0!, 40.0!, Drawing.Color.FromArgb(213, 213, 213), Syncfusion.DocIO.DLS.HorizontalAlignment.Center)

    End Sub

    Public Sub salva(ByVal nomeFile As String)

        ' Saves in the Word 97-2003 .doc format to nomeFile, then closes the document.
        Me.document.Save(nomeFile, FormatType.Doc)
        Me.document.Close()

    End Sub

    ''' <summary>
    ''' Section heading written by GestoreSyncfusion into the shared table; used for the emission
    ''' and distribution sections.
    ''' </summary>
    Private Sub aggiungiTitoloCommento(ByVal titolo As String)

        TERMOLOG.Strumenti.GestoreSyncfusion.aggiungiTitoloCommento(Me.table, titolo)

    End Sub

    ''' <summary>
    ''' Heading variant used for the pipe, duct, storage and solar sections, also written into the
    ''' shared table.
    ''' </summary>
    Private Sub aggiungiTitoloVerde(ByVal titolo As String)

        TERMOLOG.Strumenti.GestoreSyncfusion.aggiungiTitoloVerde(Me.table, titolo)

    End Sub

    ''' <summary>
    ''' Block title placed before each header row; callers build it from zone, branch, system, tank
    ''' or pipe names.
    ''' </summary>
    Private Sub TitoloTabella(ByVal Titolo As String)

        TERMOLOG.Strumenti.GestoreSyncfusion.titoloTabella(Me.table, Titolo)

    End Sub

    ''' <summary>
    ''' Spacer between a block title and its header row.
    ''' </summary>
    Private Sub rigaVuotaPiccola()

        TERMOLOG.Strumenti.GestoreSyncfusion.rigaVuotaPiccola(Me.table)

    End Sub

    ''' <summary>
    ''' Spacer between blocks, between zones and after each legend.
    ''' </summary>
    Private Sub rigaVuota()

        TERMOLOG.Strumenti.GestoreSyncfusion.rigaVuota(Me.table)

    End Sub

    ''' <summary>
    ''' Prints the current section's legend: a "Legenda" row 350 points wide, then one row per entry
    ''' with the symbol in 50 points and the description in 300, in the dictionary's enumeration
    ''' order. With an empty dictionary it returns before writing anything, so a section with no
    ''' rows leaves no trace.
    ''' </summary>
    Private Sub stampaLegenda()

        If dictLegenda.Count = 0 Then Exit Sub

        'inserisco una nuova riga
        Me.row = table.AddRow(True, False)
        row.HeightType = TableRowHeightType.Exactly
        row.Height = 8.0!
        'Scrivo la prima colonna
        TERMOLOG.Strumenti.GestoreSyncfusion.scriviCellaLegenda(row, "Legenda", 5.0!, 350.0!, Nothing, Syncfusion.DocIO.DLS.HorizontalAlignment.Left)

        For Each text As KeyValuePair(Of String, String) In Me.dictLegenda
            'inserisco una nuova riga
            Me.row = table.AddRow(True, False)
            row.HeightType = TableRowHeightType.Exactly
            row.Height = 8.0!
            'Scrivo la prima colonna
            TERMOLOG.Strumenti.GestoreSyncfusion.scriviCellaLegenda(row, text.Key, 5.0!, 50.0!, Nothing, Syncfusion.DocIO.DLS.HorizontalAlignment.Left)
            TERMOLOG.Strumenti.GestoreSyncfusion.scriviCellaLegenda(row, text.Value, 5.0!, 300.0!, Nothing, Syncfusion.DocIO.DLS.HorizontalAlignment.Left)
        Next

        ' A blank row separates the legend from the next section.
        Me.rigaVuota()

    End Sub


End Class
