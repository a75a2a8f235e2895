' Expands a window row in the dispersion grid into the structures associated with that window in
' the current project's relation database, inserting one grid row per associated structure
' directly under the window's block. Plain structures are read first, ordered by structure type,
' and get area-based rows. Thermal bridges are read second and get length-based rows. Each new row
' starts as a copy of the block's last row and is then overwritten with the structure's data and
' the options on the insert-structure form. Afterwards the shared area and deduction logic and the
' deduction-button state are refreshed for the block.
Imports Termolog.Archivi.clProprietaProgetto
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms.Grid.Grouping
Imports Termolog.Archivi
Imports System.Data.SqlServerCe
Imports Termolog.Strumenti
Imports System.Drawing.Drawing2D
Imports System.Math
Imports devDept.Eyeshot
Imports devDept.Geometry
Imports devDept.Graphics
Imports System.Linq
Imports System.Windows.Forms
Imports Syncfusion.DocIO
Imports Syncfusion.DocIO.DLS
Imports WW.Cad
Imports WW.Cad.Base
Imports WW.Cad.Drawing
Imports WW.Cad.Drawing.GDI
Imports TERMOLOG.TXTextControl
Imports Syncfusion.DocIO.DLS.Fields
Imports System.Collections.Generic
Imports System.Web.UI.WebControls


Partial Public Class ctrDispersioni
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' riga is the window's row and rigaDaCuiDetraggo is the row that bridges may be deducted from,
    ''' with 0 meaning none. No value is returned explicitly.
    ''' </summary>
    Public Function TabellaDispersioni_AggiungiAssociazioniFinestra(ByVal riga As Integer, ByVal idFinestra As Integer, ByVal frmStruttura As frmInserisciStruttura, ByVal rigaDaCuiDetraggo As Integer)
        'Se esiste, aggiunge nella tabella dispersioni le associazioni della strutture della finestra
        On Error Resume Next
        Dim riga_dove_inserirennuova As Integer

        ' Moves riga past the consecutive following rows whose column 15 is true, stopping at the
        ' first row where it is false. Rows with empty column 15 text neither move riga nor stop
        ' the scan. Example: window at 10, rows 11 and 12 true, row 13 false gives riga = 12.
        For cont = riga + 1 To riga + 100
            If riga > GridDispersioni.RowCount Then
                'Il ciclo ha raggiunto l'ultima riga della tabella. Esco
                Exit For
            End If
            If GridDispersioni(cont, 15).Text <> "" Then

                If GridDispersioni(cont, 15).CellValue Then
                    riga += 1
                Else        'Elemento esterno: esco
                    Exit For
                End If

            End If
        Next
        ' Deduction is kept only when the target row's column 16, which holds the structure type
        ' as set further down, equals 1. Any other type turns deduction off.
        If rigaDaCuiDetraggo > 0 AndAlso GridDispersioni(rigaDaCuiDetraggo, 16).CellValue <> 1 Then rigaDaCuiDetraggo = 0


        ' New rows go immediately below the block, so riga keeps pointing at the same row while
        ' rows are inserted after it.
        riga_dove_inserirennuova = riga + 1
        Dim Connessione As SqlCeConnection = Nothing

        ' The connection stays open for both queries and is closed only after the bridge loop.
        Archivi.clHelperDBSqlCE.ApriConnessione(Connessione, Strumenti.Programma.Nome_dbRelazioneCorrente(foldertemp), True)

        Dim com = Connessione.CreateCommand
        ' Bridge-type associations are left out here and handled by the second query.
        com.CommandText = "SELECT * FROM Finestre_Associazioni WHERE idFinestra=" & idFinestra & " AND tipostruttura<>" & clProprietaProgetto.E_TIPO_STRUTTURA.ponte & " ORDER BY tipostruttura"

        Dim ris = com.ExecuteReader
        Dim larghezza, altezza As Single
        While ris.Read
            Dim prog As clProprietaProgetto = progettoCorrente.IstanzaProprieta, tipostruttura As Integer = ris("tipostruttura"), idstruttura As Integer = ris("idstruttura"), trovato As Boolean = False

            ' The retrieved structure decides the new row's type, id, code, name and U value.
            Dim struttura = prog.RecuperaStruttura(tipostruttura, idstruttura, trovato)

            larghezza = ris("L")
            altezza = ris("h")
            ' Example: L = 0 and h = 2.1 become L = 1 and h = 2.1. When both are 0 they stay 0.
            If larghezza = 0 And altezza <> 0 Then larghezza = 1  'da non mettere a 0 perchè allora non lo disegnerebbe nel grafico
            If altezza = 0 And larghezza <> 0 Then altezza = 1  'da non mettere a 0 perchè allora non lo disegnerebbe nel grafico
            ' Associations whose structure comes back with an empty name produce no row, and the
            ' insertion point does not move.
            If struttura.Nome <> "" Then
                GridDispersioni.Rows.InsertRange(riga_dove_inserirennuova, 1)
                For colonna = 1 To GridDispersioni.ColCount
                    ' Copying the block's last row carries over every column not overwritten
                    ' below.
                    GridDispersioni(riga_dove_inserirennuova, colonna).Text = GridDispersioni(riga, colonna).Text
                Next

                ' The fld_gamma cell gets the form's cmbNo text and becomes the third factor of
                ' column 7.
                GridDispersioni(riga_dove_inserirennuova, fld_gamma).Text = frmStruttura.cmbNo.Text
                GridDispersioni(riga_dove_inserirennuova, 16).CellValue = struttura.Tipo
                GridDispersioni(riga_dove_inserirennuova, fld_NElementi).CellValue = struttura.id
                GridDispersioni(riga_dove_inserirennuova, 1).Text = TabellaDispersioni_CreaNuovoCodice(GridDispersioni, struttura, False)
                GridDispersioni(riga_dove_inserirennuova, 3).Text = clProprietaProgetto.Stringa_TipologiaStruttura(struttura)
                ' Column 15 is read from the copied source row, so the name gets the spazio prefix
                ' only when the block ends on a row flagged in column 15.
                If GridDispersioni(riga, 15).CellValue Then  'tipo = ponte termico
                    GridDispersioni(riga_dove_inserirennuova, 2).Text = spazio & struttura.Nome
                Else
                    GridDispersioni(riga_dove_inserirennuova, 2).Text = struttura.Nome
                End If
                GridDispersioni(riga_dove_inserirennuova, fld_idStruttura).CellValue = struttura.U

                GridDispersioni(riga_dove_inserirennuova, fld_areaNetta).Text = ""
                GridDispersioni(riga_dove_inserirennuova, 38).Text = ""

                GridDispersioni(riga_dove_inserirennuova, fld_AreaDetratta).CellValue = larghezza
                GridDispersioni(riga_dove_inserirennuova, fld_codice).CellValue = altezza
                GridDispersioni(riga_dove_inserirennuova, fld_FattoreEsposizione).CellValue = altezza
                GridDispersioni(riga_dove_inserirennuova, 41).CellValue = larghezza
                GridDispersioni(riga_dove_inserirennuova, 39).CellValue = altezza
                GridDispersioni(riga_dove_inserirennuova, 40).CellValue = altezza

                ' Multiplies width, height and the cmbNo value. Example: 1.2 × 1.5 × 2 gives 3.6.
                GridDispersioni(riga_dove_inserirennuova, 7).Text = GridDispersioni(riga_dove_inserirennuova, fld_AreaDetratta).CellValue * GridDispersioni(riga_dove_inserirennuova, fld_codice).CellValue * GridDispersioni(riga_dove_inserirennuova, fld_gamma).CellValue
                If struttura.Tipo = 1 Then
                    GridDispersioni(riga_dove_inserirennuova, fld_GUIDGrafica).CellValue = struttura.schermo_Opaca
                Else  'Tutte le strutture hanno una guid, ma in tabella vogliamo avere la guid solo per i muri
                    GridDispersioni(riga_dove_inserirennuova, fld_GUIDGrafica).CellValue = 0
                End If

                '---Disabilita l'apporto delle strutture in aderenza, del profilo e quello delle strutture non in aderenza che indicanoin quale struttura (aderenza) si trovano
                GridDispersioni(riga_dove_inserirennuova, fld_AreaSingola).CellValue = 0
                GridDispersioni(riga_dove_inserirennuova, fld_crono).CellValue = 0
                ' Forces the copied values in these two columns to integers, so the > 0 test below
                ' compares numbers.
                GridDispersioni(riga_dove_inserirennuova, fld_boolSonda).CellValue = CInt(GridDispersioni(riga_dove_inserirennuova, fld_boolSonda).CellValue)
                GridDispersioni(riga_dove_inserirennuova, 32).CellValue = CInt(GridDispersioni(riga_dove_inserirennuova, 32).CellValue)
                ' When the fld_boolSonda flag is set, fld_beta is fixed at 0.45 and
                ' fld_boolSpecificaGamma is cleared.
                If GridDispersioni(riga_dove_inserirennuova, fld_boolSonda).CellValue > 0 Then
                    GridDispersioni(riga_dove_inserirennuova, fld_beta).CellValue = 0.45
                    GridDispersioni(riga_dove_inserirennuova, fld_boolSpecificaGamma).CellValue = 0
                End If

                GridDispersioni(riga_dove_inserirennuova, fld_Base).Text = "" 'default reiserisci la nota originale

                ' If the form text can't be converted, the assignment is skipped and the cell
                ' keeps the value copied from the source row.
                GridDispersioni(riga_dove_inserirennuova, 34).CellValue = CDbl(frmStruttura.txtgamma.Text)
                GridDispersioni(riga_dove_inserirennuova, 35).CellValue = CDbl(frmStruttura.txtbeta.Text)
                GridDispersioni(riga_dove_inserirennuova, 36).CellValue = Convert.ToBoolean(frmStruttura.chkSpecificaGamma.Checked)
                GridDispersioni(riga_dove_inserirennuova, 42).CellValue = Convert.ToBoolean(frmStruttura.chkSonda.Checked)
                ' The last column gets a fresh GUID so the new row does not share the copied row's
                ' identifier.
                GridDispersioni(riga_dove_inserirennuova, nColonneTotali).CellValue = Guid.NewGuid().ToString


                ' Registers the row's contributions using the association's deltah and deltahbar
                ' together with the adjusted height.
                Apporti_Registra(frmStruttura, riga_dove_inserirennuova, True, ris("deltah"), ris("deltahbar"), altezza)
                TabellaDispersioni_AggiornaIcone(GridDispersioni, riga_dove_inserirennuova)
                struttura = Nothing
                riga_dove_inserirennuova += 1
            End If
        End While
        ris.Close()
        '---------------------------- Tabella dispersioni Associazioni PONTI ===========================================

        com.CommandText = "SELECT * FROM Finestre_Associazioni WHERE idFinestra=" & idFinestra & " AND tipostruttura=" & clProprietaProgetto.E_TIPO_STRUTTURA.ponte
        ris = com.ExecuteReader
        Dim nota_riga_da_detarre As String = GridDispersioni(rigaDaCuiDetraggo, fld_nota).Text
        While ris.Read
            Dim dammi_ponte As Boolean = False
            ' The same command object is reused, first matching on idPonte and then on id. Only
            ' associations found in PontiTermici by either key produce a row.
            com.CommandText = "SELECT * FROM PontiTermici WHERE idPonte=" & ris("idstruttura")
            Dim rispv = com.ExecuteReader
            If rispv.Read = False Then 'Se non è un ponte tradievlarix con profilo, potrebbe essere un ponte abbinato ad un piano (orizzontale e verticale)
                rispv.Close()
                com.CommandText = "SELECT * FROM PontiTermici WHERE id=" & ris("idstruttura")
                rispv = com.ExecuteReader
                If rispv.Read Then dammi_ponte = True
            Else
                dammi_ponte = True
            End If
            rispv.Close()
            If dammi_ponte Then

                larghezza = ris("L")
                Dim prog As clProprietaProgetto = progettoCorrente.IstanzaProprieta, tipostruttura As Integer = ris("tipostruttura"), idstruttura As Integer = ris("idstruttura"), trovato As Boolean = False
                Dim struttura = prog.RecuperaStruttura(tipostruttura, idstruttura, trovato)

                ' Same copy-then-overwrite pattern as the structure loop, but no structure-name
                ' check is applied here.
                GridDispersioni.Rows.InsertRange(riga_dove_inserirennuova, 1)
                For colonna = 1 To GridDispersioni.ColCount
                    GridDispersioni(riga_dove_inserirennuova, colonna).Text = GridDispersioni(riga, colonna).Text
                Next

                GridDispersioni(riga_dove_inserirennuova, fld_gamma).Text = frmStruttura.cmbNo.Text
                GridDispersioni(riga_dove_inserirennuova, 16).CellValue = struttura.Tipo
                GridDispersioni(riga_dove_inserirennuova, fld_NElementi).CellValue = struttura.id
                GridDispersioni(riga_dove_inserirennuova, 1).Text = TabellaDispersioni_CreaNuovoCodice(GridDispersioni, struttura, False)
                GridDispersioni(riga_dove_inserirennuova, 3).Text = clProprietaProgetto.Stringa_TipologiaStruttura(struttura)
                GridDispersioni(riga_dove_inserirennuova, 2).Text = struttura.Nome
                ' The inserted bridge row is always unflagged in column 15, whatever the copied
                ' row held.
                GridDispersioni(riga_dove_inserirennuova, 15).CellValue = False
                GridDispersioni(riga_dove_inserirennuova, fld_idStruttura).CellValue = struttura.U
                GridDispersioni(riga_dove_inserirennuova, fld_areaNetta).CellValue = larghezza
                GridDispersioni(riga_dove_inserirennuova, 38).CellValue = larghezza

                ' A bridge contributes by length, so the value is L times the cmbNo value.
                ' Example: 2.4 × 1 gives 2.4.
                GridDispersioni(riga_dove_inserirennuova, 7).Text = GridDispersioni(riga_dove_inserirennuova, fld_areaNetta).CellValue * GridDispersioni(riga_dove_inserirennuova, fld_gamma).CellValue

                ' Clears the width and height columns that the copy brought over, because these
                ' only apply to area-based rows.
                GridDispersioni(riga_dove_inserirennuova, fld_AreaDetratta).Text = ""
                GridDispersioni(riga_dove_inserirennuova, fld_codice).Text = ""
                GridDispersioni(riga_dove_inserirennuova, fld_FattoreEsposizione).Text = ""

                GridDispersioni(riga_dove_inserirennuova, 41).Text = ""
                GridDispersioni(riga_dove_inserirennuova, 39).Text = ""
                GridDispersioni(riga_dove_inserirennuova, 40).Text = ""

                ' Links each bridge to the deduction row through a shared incremental id. The
                ' bridge's note holds the id and the target row's note collects ids separated by
                ' "|". Example: with the target note empty and the counter at 7, both notes become
                ' "7" and a second bridge makes the target note "7|8".
                If frmStruttura.chkDetrazione.Checked And rigaDaCuiDetraggo > 0 Then
                    GridDispersioni(riga_dove_inserirennuova, fld_nota).Text = pIdIncrementale.ToString 'lo stesso id lo assegno al ponte in aggiunta
                    nota_riga_da_detarre = pIdIncrementale.ToString
                    If GridDispersioni(rigaDaCuiDetraggo, fld_nota).Text = "" Then
                        GridDispersioni(rigaDaCuiDetraggo, fld_nota).Text = nota_riga_da_detarre
                    Else
                        GridDispersioni(rigaDaCuiDetraggo, fld_nota).Text += "|" & nota_riga_da_detarre
                    End If
                    pIdIncrementale += 1
                    ' Appends the deduction row's code in brackets to the bridge name.
                    GridDispersioni(riga_dove_inserirennuova, 2).Text += String.Format(" ({0})", GridDispersioni(rigaDaCuiDetraggo, 1).Text)

                Else
                    GridDispersioni(riga_dove_inserirennuova, fld_nota).Text = ""
                End If
                struttura = Nothing

                TabellaDispersioni_AggiornaIcone(GridDispersioni, riga_dove_inserirennuova)
                riga_dove_inserirennuova += 1
            End If



        End While
        ris.Close()
        Archivi.clHelperDBSqlCE.ChiudiDB(Connessione)
        ' Recomputes areas and deductions starting from the block's last original row, after all
        ' rows have been inserted.
        TabellaDispersioni_SistemaAreeEDetrazioni(GridDispersioni, riga)
        ' The row passed is the last one inserted. When nothing was inserted, it is the block's
        ' last row.
        TabellaDispersioni_AbilitaDisabilitabutDetrazioni(riga_dove_inserirennuova - 1)
    End Function




End Class
