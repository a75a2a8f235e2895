' Exports one month of the self-consumption calculation to an XlsIO worksheet. It writes a header
' row and 24 hourly rows of energy values in columns 1 to 8, plus three labelled summary tables in
' columns 10 to 13 copied from DataTables. EsportaRisultatiAutoconsumo drives the export: it
' writes the header, then the hourly rows from the class's calcoloOrario_ series indexed by month
' then hour, then calls the three table writers and finally autofits the columns. Row and column
' positions come from two private enums, so moving a block means changing those values. Every
' method runs under On Error Resume Next, so a failing cell is skipped and the rest is still
' written.
Imports TERMOLOG.Archivi.Classi

Namespace Solare
    Partial Public Class clSolarePhv
        Implements System.Xml.Serialization.IXmlSerializable


#Region "Proprieta"

#End Region

#Region "Strutture e Enumerazioni"

        Public Enum ETENSIONEIMPIANTO
            BASSATENSIONE
            MEDIATENSIONE
        End Enum

        Public Enum E_SUPPORTO
            Metallico
            Pensilina
            PareteVerticale
            Altro
        End Enum

        Public Enum E_INSTALLAZIONE
            Integrati
            ParzialmenteIntegrati
            Altro
        End Enum

        Public Structure Mese_Carico
            Public strConsumoMedioPersona As String
            Public intNPersone As Integer
            Public boolScaldabagno As Boolean
            Public strCaldaia As String
        End Structure

        Public Enum E_TIPO_IMPIANTO
            GridConnected
            Storage
            StandAlone
        End Enum

        Public Enum E_INTERVENTO
            NUOVO_NZEB_DEMOLIZIONE_RICOSTRUZIONE
            RISTRUTTURAZIONE_RILEVANTE
            ' named by the solar program (028)
            SOSTITUZIONE = 2
            Manutenzione = 3
        End Enum

        Public Enum E_NORMA
            NORMA_28
            NORMA_199
            ' named by the solar program (028)
            EN15316 = 2
        End Enum

        ''' <summary>
        ''' Worksheet rows are 1-based: the hourly header is on row 1, and the summary titles are on
        ''' rows 2, 10 and 14, each followed by its data rows, so the Principali table fits in rows
        ''' 3 to 9 (seven rows) and the Prelievo table in rows 11 to 13 (three rows) before the next
        ''' title.
        ''' </summary>
        Private Enum E_RIGA_XLS_Autoconsumo
            Intestazione = 1
            Principali = 2
            Prelievo = 10
            Risultati = 14
        End Enum

        ''' <summary>
        ''' Columns 1 to 8 carry the hourly table in the listed order; column 9 stays empty and
        ''' columns 10 to 13 hold the summary tables' title, description, value and unit.
        ''' </summary>
        Private Enum E_COL_XLS_Autoconsumo
            Ora = 1
            EnergiaCaptata
            ConsumoPartiComuni
            ConsumoUI
            Autoconsumo
            Accumulabile
            AutoconsumoSF
            Condivisa

            Titolo = 10
            Descrizione
            Valore
            UM
        End Enum

#End Region

#Region "EsportaCalcoloOrario"


        ''' <summary>
        ''' nMese is both the first index of each hourly series and the DataTable column read by the
        ''' summary writers, so it must be valid for both; pDataTableGen, pDataTablePre and
        ''' pDataTableRis feed the Principali, Prelievo and Risultati tables respectively.
        ''' </summary>
        Public Sub EsportaRisultatiAutoconsumo(ByRef Worksheet As Syncfusion.XlsIO.IWorksheet, pDataTableGen As DataTable, pDataTablePre As DataTable, pDataTableRis As DataTable, nMese As Integer)

            On Error Resume Next

            If Worksheet Is Nothing Then Exit Sub

            IntestazioneRisultatiAutoconsumo(Worksheet)

            For n_ora As Integer = 0 To 23


                ' Hour 0 goes to row 2 and hour 23 to row 25, right under the header on row 1; the
                ' Ora column shows hours numbered 1 to 24.
                Dim nRiga As Integer = E_RIGA_XLS_Autoconsumo.Intestazione + n_ora + 1

                SettaCella(Worksheet, E_COL_XLS_Autoconsumo.Ora, nRiga, n_ora + 1)
                ' The stored hourly values are divided by 1000 to match the kWh headings, so 2500
                ' becomes 2.5.
                SettaCella(Worksheet, E_COL_XLS_Autoconsumo.EnergiaCaptata, nRiga, calcoloOrario_EnergiaCaptata(nMese)(n_ora) / 1000.0)
                SettaCella(Worksheet, E_COL_XLS_Autoconsumo.ConsumoPartiComuni, nRiga, calcoloOrario_CaricoElettricoPartiComuni(nMese)(n_ora) / 1000.0)
                ' The units' consumption is the sum of the participating and non-participating
                ' loads for that hour.
                SettaCella(Worksheet, E_COL_XLS_Autoconsumo.ConsumoUI, nRiga, (calcoloOrario_CaricoElettricoPartecipanti(nMese)(n_ora) + calcoloOrario_CaricoElettricoNonPartecipanti(nMese)(n_ora)) / 1000.0)
                SettaCella(Worksheet, E_COL_XLS_Autoconsumo.Autoconsumo, nRiga, calcoloOrario_Autoconsumo(nMese)(n_ora) / 1000.0)
                SettaCella(Worksheet, E_COL_XLS_Autoconsumo.Accumulabile, nRiga, calcoloOrario_Accumulabile(nMese)(n_ora) / 1000.0)
                ' The shifted self-consumption is read through a member taking month and hour
                ' together, unlike the other series, which are indexed month first and hour
                ' second.
                SettaCella(Worksheet, E_COL_XLS_Autoconsumo.AutoconsumoSF, nRiga, calcoloOrario_AutoconsumoSfasato(nMese, n_ora) / 1000.0)
                SettaCella(Worksheet, E_COL_XLS_Autoconsumo.Condivisa, nRiga, calcoloOrario_EnergiaCondivisa(nMese)(n_ora) / 1000.0)

            Next

            ' The summary tables sit beside the hourly block and depend on the rows in
            ' E_RIGA_XLS_Autoconsumo leaving enough room between titles.
            EsportaRisultatiAutoconsumoPrincipali(Worksheet, pDataTableGen, nMese)
            EsportaRisultatiAutoconsumoPrelievo(Worksheet, pDataTablePre, nMese)
            EsportaRisultatiAutoconsumoRisultati(Worksheet, pDataTableRis, nMese)

            ' Columns 1 to 8 and 11 to 13 are fitted to their contents; the title column 10 keeps
            ' its width.
            For n_col As Integer = E_COL_XLS_Autoconsumo.Ora To E_COL_XLS_Autoconsumo.Condivisa
                Worksheet.AutofitColumn(n_col)
            Next
            Worksheet.AutofitColumn(E_COL_XLS_Autoconsumo.Descrizione)
            Worksheet.AutofitColumn(E_COL_XLS_Autoconsumo.Valore)
            Worksheet.AutofitColumn(E_COL_XLS_Autoconsumo.UM)

        End Sub

        ''' <summary>
        ''' Writes the eight captions of the hourly table on row 1, one per column from Ora to
        ''' Condivisa.
        ''' </summary>
        Private Sub IntestazioneRisultatiAutoconsumo(ByRef Worksheet As Syncfusion.XlsIO.IWorksheet)

            On Error Resume Next

            SettaCella(Worksheet, E_COL_XLS_Autoconsumo.Ora, E_RIGA_XLS_Autoconsumo.Intestazione, "Ora")
            SettaCella(Worksheet, E_COL_XLS_Autoconsumo.EnergiaCaptata, E_RIGA_XLS_Autoconsumo.Intestazione, "Producibilità [kWh]")
            SettaCella(Worksheet, E_COL_XLS_Autoconsumo.ConsumoPartiComuni, E_RIGA_XLS_Autoconsumo.Intestazione, "Consumo condominiale [kWh]")
            SettaCella(Worksheet, E_COL_XLS_Autoconsumo.ConsumoUI, E_RIGA_XLS_Autoconsumo.Intestazione, "Consumi unità [kWh]")
            SettaCella(Worksheet, E_COL_XLS_Autoconsumo.Autoconsumo, E_RIGA_XLS_Autoconsumo.Intestazione, "Autoconsumo [kWh]")
            SettaCella(Worksheet, E_COL_XLS_Autoconsumo.Accumulabile, E_RIGA_XLS_Autoconsumo.Intestazione, "Accumulabile [kWh]")
            SettaCella(Worksheet, E_COL_XLS_Autoconsumo.AutoconsumoSF, E_RIGA_XLS_Autoconsumo.Intestazione, "Autoconsumo sfasato [kWh]")
            SettaCella(Worksheet, E_COL_XLS_Autoconsumo.Condivisa, E_RIGA_XLS_Autoconsumo.Intestazione, "Energia condivisa [kWh]")

        End Sub

        ''' <summary>
        ''' The title goes on row 2 in column 10 and each DataTable row n on row 3 + n, with its
        ''' Descrizione, the value at column index nMese and a fixed kWh unit; an empty table leaves
        ''' just the title.
        ''' </summary>
        Private Sub EsportaRisultatiAutoconsumoPrincipali(ByRef Worksheet As Syncfusion.XlsIO.IWorksheet, pDataTable As DataTable, nMese As Integer)

            On Error Resume Next


            SettaCella(Worksheet, E_COL_XLS_Autoconsumo.Titolo, E_RIGA_XLS_Autoconsumo.Principali, "Produzione e consumo dell’impianto condominiale")
            For n As Integer = 0 To pDataTable.Rows.Count - 1
                SettaCella(Worksheet, E_COL_XLS_Autoconsumo.Descrizione, E_RIGA_XLS_Autoconsumo.Principali + n + 1, pDataTable.Rows(n).Item("Descrizione"))
                ' The value is taken by column position, so the table must place the month's
                ' figure at index nMese.
                SettaCella(Worksheet, E_COL_XLS_Autoconsumo.Valore, E_RIGA_XLS_Autoconsumo.Principali + n + 1, pDataTable.Rows(n).Item(nMese))
                SettaCella(Worksheet, E_COL_XLS_Autoconsumo.UM, E_RIGA_XLS_Autoconsumo.Principali + n + 1, "kWh")
            Next

        End Sub

        ''' <summary>
        ''' Same layout as the Principali table, with the title on row 10 and data from row 11.
        ''' </summary>
        Private Sub EsportaRisultatiAutoconsumoPrelievo(ByRef Worksheet As Syncfusion.XlsIO.IWorksheet, pDataTable As DataTable, nMese As Integer)

            On Error Resume Next


            SettaCella(Worksheet, E_COL_XLS_Autoconsumo.Titolo, E_RIGA_XLS_Autoconsumo.Prelievo, "Prelievo delle unità")
            For n As Integer = 0 To pDataTable.Rows.Count - 1
                SettaCella(Worksheet, E_COL_XLS_Autoconsumo.Descrizione, E_RIGA_XLS_Autoconsumo.Prelievo + n + 1, pDataTable.Rows(n).Item("Descrizione"))
                SettaCella(Worksheet, E_COL_XLS_Autoconsumo.Valore, E_RIGA_XLS_Autoconsumo.Prelievo + n + 1, pDataTable.Rows(n).Item(nMese))
                SettaCella(Worksheet, E_COL_XLS_Autoconsumo.UM, E_RIGA_XLS_Autoconsumo.Prelievo + n + 1, "kWh")
            Next

        End Sub

        ''' <summary>
        ''' Same layout again, with the title on row 14 and data from row 15.
        ''' </summary>
        Private Sub EsportaRisultatiAutoconsumoRisultati(ByRef Worksheet As Syncfusion.XlsIO.IWorksheet, pDataTable As DataTable, nMese As Integer)

            On Error Resume Next

            SettaCella(Worksheet, E_COL_XLS_Autoconsumo.Titolo, E_RIGA_XLS_Autoconsumo.Risultati, "Energia condivisa")
            For n As Integer = 0 To pDataTable.Rows.Count - 1
                SettaCella(Worksheet, E_COL_XLS_Autoconsumo.Descrizione, E_RIGA_XLS_Autoconsumo.Risultati + n + 1, pDataTable.Rows(n).Item("Descrizione"))
                SettaCella(Worksheet, E_COL_XLS_Autoconsumo.Valore, E_RIGA_XLS_Autoconsumo.Risultati + n + 1, pDataTable.Rows(n).Item(nMese))
                SettaCella(Worksheet, E_COL_XLS_Autoconsumo.UM, E_RIGA_XLS_Autoconsumo.Risultati + n + 1, "kWh")
            Next

        End Sub

#End Region

    End Class
End Namespace
