' Brings the application's SQL Server Compact databases up to date and keeps a backup copy of the
' general archive. AggiornaArchivi runs the report-template upgrade, then the general-archive
' upgrade, then the fire-protection archive checks. Each upgrade reads the step identifiers
' already stored in a version table and runs every missing step in a fixed ascending order on one
' shared command. It records a step only when that step reports success, and then compacts the
' file when required. Many general-archive steps are private helpers that open a transaction on
' the shared command and clear it in Finally. Several import rows from side .sdf files built by
' the Prepara* helpers, which start from a stripped copy of the main archive.
Imports System.Xml
Imports System.Reflection
Imports TERMOLOG.Strumenti


Public Module AggiornaDB

    Private VersioneAttualeRelazione As String = "2013.210"
    Private VersioneAttualeGenerale As Integer = 238

    Public Sub AggiornaDBPartendoDaVersione1()
        AggiornaArchivi()
    End Sub

    ''' <summary>
    ''' Compacts the given .sdf and logs either the error text or the elapsed time. On Error Resume
    ''' Next stops errors from reaching the caller, so the Err object is the only thing that decides
    ''' which of the two log messages is written.
    ''' </summary>
    Public Sub CompattaDB(ByVal nomedb As String)

        On Error Resume Next

        Dim sqlce As New SqlServerCe.SqlCeEngine(clHelperDBSqlCE.getConnectionString(nomedb))
        ' Clears any error raised while building the connection string or the engine, so the Err
        ' test below reflects only what happened from the Compact call onward.
        Err.Clear()

        ' The timer is checked for Nothing before Restart and before Stop, so compaction can run
        ' and log even when no timer has been set up.
        If LogWriter.Contatore IsNot Nothing Then LogWriter.Contatore.Restart()
        ' With Nothing as the destination connection string, SQL Server Compact rewrites the
        ' source file itself instead of producing a separate compacted copy.
        sqlce.Compact(Nothing)

        ' Err.Number is an Integer used as a condition. Any nonzero error code counts as True and
        ' selects the failure message, which carries Err.Description in brackets.
        If Err.Number Then
            LogWriter.Log.WriteMessage(String.Format("ARCHIVI: compattazione KO [{0}]", Err.Description), TraceEventType.Information)
        Else
            LogWriter.Log.WriteTiming("ARCHIVI: compattazione", False)
        End If
        If LogWriter.Contatore IsNot Nothing Then LogWriter.Contatore.Stop()
    End Sub

    ''' <summary>
    ''' Checks the general archive with an enhanced verify. A file that fails is replaced by the
    ''' copy in the Backup folder, and a file that passes refreshes that copy. On Error Resume Next
    ''' swallows every file error, so each statement still runs when the one before it failed.
    ''' </summary>
    Public Sub BackupArchivioGenerale()

        On Error Resume Next

        ' Nome_db is used below directly as a path for File.Copy and File.Delete, so it must hold
        ' the full path of the archive file rather than a bare name.
        Dim nomeDB As String = Programma.Nome_db
        Dim sqlce As New SqlServerCe.SqlCeEngine(clHelperDBSqlCE.getConnectionString(nomeDB))

        ' Verify returns False when the enhanced check finds damage. Only in that case is the live
        ' file swapped out; otherwise the routine refreshes the backup instead.
        If Not sqlce.Verify(SqlServerCe.VerifyOption.Enhanced) Then
            'primo ripristino
            LogWriter.Log.WriteMessage(String.Format("ARCHIVI: Recupero copia di Backup"), TraceEventType.Information)

            ' The restore source is a fixed file name inside a Backup subfolder of the archives
            ' folder. This is the same path that the else branch below writes to when refreshing
            ' the backup.
            Dim nomeSDFBackup As String = IO.Path.Combine(Programma.Folder_Archivi, String.Format("Backup\ArchivioGenerale.sdf"))

            If IO.File.Exists(nomeSDFBackup) Then
                ' This File.Copy call has no overwrite flag and fails when the target exists, so
                ' any earlier .crr file is deleted first. The damaged archive is then kept beside
                ' the original as nomeDB plus .crr.
                If IO.File.Exists(nomeDB & ".crr") Then
                    IO.File.Delete(nomeDB & ".crr")
                End If
                IO.File.Copy(nomeDB, nomeDB & ".crr")
                ' The live file is deleted before copying because this File.Copy overload does not
                ' overwrite. After the copy, the damaged data survives only in the .crr file.
                IO.File.Delete(nomeDB)
                IO.File.Copy(nomeSDFBackup, nomeDB)
                LogWriter.Log.WriteMessage(String.Format("ARCHIVI: Recupero effettuato"), TraceEventType.Information)
            Else
                LogWriter.Log.WriteMessage(String.Format("ARCHIVI: Nessuna copia di Backup presente..."), TraceEventType.Information)
            End If

        Else

            'aggiornamento backup
            Dim folderBackup As String = IO.Path.Combine(Programma.Folder_Archivi, "Backup")
            ' Creates the Backup folder on first use, so the copy at the end of this branch has
            ' somewhere to go.
            If IO.Directory.Exists(folderBackup) = False Then
                IO.Directory.CreateDirectory(folderBackup)
            End If
            folderBackup = IO.Path.Combine(folderBackup, "ArchivioGenerale.sdf")
            ' bkCopy starts True, so a missing backup is always created. When a backup already
            ' exists, file length is the only change test. Example: archive and backup both
            ' 5,242,880 bytes gives False and no copy; a one-byte difference gives True.
            Dim bkCopy As Boolean = True
            If IO.File.Exists(folderBackup) Then
                bkCopy = (My.Computer.FileSystem.GetFileInfo(nomeDB).Length <> My.Computer.FileSystem.GetFileInfo(folderBackup).Length)
                If bkCopy Then
                    ' The previous backup is rotated to a .old file after deleting any earlier
                    ' .old, so at most one older generation is kept next to the current backup.
                    If IO.File.Exists(folderBackup & ".old") Then
                        IO.File.Delete(folderBackup & ".old")
                    End If
                    IO.File.Copy(folderBackup, folderBackup & ".old")
                    IO.File.Delete(folderBackup)
                End If
            End If
            If bkCopy Then
                ' Runs for a first backup and after the rotation above. When the lengths matched,
                ' nothing is written and the existing backup stays as it is.
                IO.File.Copy(nomeDB, folderBackup)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Runs the upgrades in a fixed order: the empty report template, then the general archive,
    ''' then the fire-protection archive. On Error Resume Next lets a failure in one call leave the
    ''' following calls free to run.
    ''' </summary>
    Public Sub AggiornaArchivi()

        On Error Resume Next

        ' Nome_dbRelazioneVuota is the file that AggiornaRelazioneSDF recognises as the template
        ' by exact name. Passing it here means that routine compacts the template only when at
        ' least one step ran.
        AggiornaRelazioneSDF(Programma.Nome_dbRelazioneVuota)
        AggiornaArchivioGenerale(Programma.Nome_db)

        ' Both fire-protection calls receive Nothing and run after the general-archive upgrade. By
        ' then step 238 has had its chance to create and fill the fire-protection materials table.
        TERMOLOG.Archivi.Antincendio.clArchivioAntincendio.CreaPrototipo(Nothing)
        TERMOLOG.Archivi.Antincendio.clArchivioAntincendio.ControllaAggiornamenti(Nothing)

    End Sub

    ''' <summary>
    ''' Applies each numbered general-archive step from 201 to 239 that the Versione table does not
    ''' list yet. Steps are tested against the list read once at the start. A Versione row with the
    ''' number, a comment and the current timestamp is inserted only when a step reports success, so
    ''' a failed step is attempted again on the next run. All steps share one command on one
    ''' connection; helpers that open a transaction attach it to that command and detach it
    ''' afterwards.
    ''' </summary>
    Sub AggiornaArchivioGenerale(ByVal nomeSDF As String)

        On Error Resume Next

        ' TestaArchivioSDF acts as the gate. When it returns False, the archive is left untouched
        ' and nothing is logged or compacted.
        If Not TestaArchivioSDF(nomeSDF) Then Exit Sub

        Dim hasAggiornamenti As Boolean
        ' Timestamp for every Versione row in this run, formatted as month/day/year with 24-hour
        ' time and embedded as a quoted literal in each INSERT.
        Dim dataOggi As String = Format(Now, "MM/dd/yyyy HH:mm:ss")
        Dim connessione As New SqlServerCe.SqlCeConnection(getConnectionString(nomeSDF))
        connessione.Open()

        ' State is a ConnectionState value where Closed is 0, so the test is True only after a
        ' successful Open. Under Resume Next a failed Open leaves the state closed, and the whole
        ' step list and the final logging are skipped.
        If connessione.State Then

            ' Restarts the timer whose elapsed time WriteTiming reports after the connection is
            ' closed at the end of the step list.
            LogWriter.Contatore.Restart()
            ' The applied numbers are read once. A step recorded during this run is not re-read,
            ' so only the ascending order of the blocks below makes later steps see earlier steps'
            ' schema and data changes.
            Dim versioni As List(Of Integer) = AggiornaArchivioGenerale_LeggiVersioni(connessione)
            ' One command object serves every step. Helpers change its CommandText and, when they
            ' use transactions, its Transaction property, which they reset to Nothing in Finally
            ' so the next step does not inherit a finished transaction.
            Dim cmd As SqlServerCe.SqlCeCommand = connessione.CreateCommand
            Dim versioneCorrente As Integer

            ' Step 201 runs inline rather than through a helper, and its version row is written
            ' without a success test. Under On Error Resume Next a failing UPDATE simply moves on
            ' to the next statement.
            versioneCorrente = 201
            ' Every block tests membership in the list read at the start. A new step therefore
            ' needs the next unused number, a new block appended in order and its own helper.
            ' Reusing a number that is already recorded would make the block never run.
            If Not versioni.Contains(versioneCorrente) Then
                cmd.CommandText = "UPDATE Materiali SET EpsilonI=0.89 WHERE Tipo=101 AND EpsilonI=0"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "UPDATE Materiali SET EpsilonE=0.89 WHERE Tipo=101 AND EpsilonE=0"
                cmd.ExecuteNonQuery()
                ' The version number is written unquoted because NrVersione is read back with
                ' GetInt32, while the comment and timestamp are quoted literals. An apostrophe
                ' inside a comment text would end the literal early.
                cmd.CommandText = String.Format("INSERT INTO Versione (NrVersione,Commento,Data) VALUES ({0},'{1}','{2}')", versioneCorrente.ToString, "Materiale Vetro per finestre: epsilon nullo", dataOggi)
                cmd.ExecuteNonQuery()
                hasAggiornamenti = True
            End If

            versioneCorrente = 202
            If Not versioni.Contains(versioneCorrente) Then
                ' From here on most steps delegate to a helper returning True on success. Only
                ' then is the Versione row inserted and hasAggiornamenti set; a False result
                ' leaves the number missing so the step is tried again on the next run.
                If AggiornamentoDBsqlce_v202(cmd) Then
                    cmd.CommandText = String.Format("INSERT INTO Versione (NrVersione,Commento,Data) VALUES ({0},'{1}','{2}')", versioneCorrente.ToString, "Aggiornamento comuni", dataOggi)
                    cmd.ExecuteNonQuery()
                    hasAggiornamenti = True
                End If
            End If

            versioneCorrente = 203
            If Not versioni.Contains(versioneCorrente) Then
                If AggiornamentoDBsqlce_v203(cmd) Then
                    cmd.CommandText = String.Format("INSERT INTO Versione (NrVersione,Commento,Data) VALUES ({0},'{1}','{2}')", versioneCorrente.ToString, "Aggiornamento coordinate Ancona", dataOggi)
                    cmd.ExecuteNonQuery()
                    hasAggiornamenti = True
                End If
            End If

            ' Step 204 rewrites pipe-series descriptions without a transaction, so a False here
            ' can still leave some descriptions already changed.
            versioneCorrente = 204
            If Not versioni.Contains(versioneCorrente) Then
                If AggiornamentoDBsqlce_v204(cmd) Then
                    cmd.CommandText = String.Format("INSERT INTO Versione (NrVersione,Commento,Data) VALUES ({0},'{1}','{2}')", versioneCorrente.ToString, "Correzione tabella statica per Reti Gas", dataOggi)
                    cmd.ExecuteNonQuery()
                    hasAggiornamenti = True
                End If
            End If

            ' Step 205 reads every Caldaie row holding heat-pump data before it writes any of them
            ' back, and shows a progress window while doing so.
            versioneCorrente = 205
            If Not versioni.Contains(versioneCorrente) Then
                If AggiornamentoDBsqlce_v205(cmd) Then
                    cmd.CommandText = String.Format("INSERT INTO Versione (NrVersione,Commento,Data) VALUES ({0},'{1}','{2}')", versioneCorrente.ToString, "Calcolati dati nominali pdc", dataOggi)
                    cmd.ExecuteNonQuery()
                    hasAggiornamenti = True
                End If
            End If

            versioneCorrente = 206
            If Not versioni.Contains(versioneCorrente) Then
                ' The helper for step 206 works on the archive by file name through other classes
                ' rather than through this command, and it always returns True, so this version is
                ' recorded whatever the cleanup achieved.
                If AggiornamentoDBsqlce_v206() Then
                    cmd.CommandText = String.Format("INSERT INTO Versione (NrVersione,Commento,Data) VALUES ({0},'{1}','{2}')", versioneCorrente.ToString, "Eliminati materiali duplicati e strati di materiali orfani nelle strutture", dataOggi)
                    cmd.ExecuteNonQuery()
                    hasAggiornamenti = True
                End If
            End If

            ' The helper for step 207 adds PontiTermici columns in a transaction. The report
            ' upgrade calls the same helper under its own version label.
            versioneCorrente = 207
            If Not versioni.Contains(versioneCorrente) Then
                If AggiornamentoDBsqlce_v207(cmd) Then
                    cmd.CommandText = String.Format("INSERT INTO Versione (NrVersione,Commento,Data) VALUES ({0},'{1}','{2}')", versioneCorrente.ToString, "Verifica muffa ponti termici noti", dataOggi)
                    cmd.ExecuteNonQuery()
                    hasAggiornamenti = True
                End If
            End If

            ' Steps 208, 211, 214, 233 and 236 import or revise materials from side databases.
            ' They succeed only when the side file is present in the archives folder or can be
            ' built there.
            versioneCorrente = 208
            If Not versioni.Contains(versioneCorrente) Then
                If AggiornamentoDBsqlce_v208(cmd) Then
                    cmd.CommandText = String.Format("INSERT INTO Versione (NrVersione,Commento,Data) VALUES ({0},'{1}','{2}')", versioneCorrente.ToString, "Aggiornamento materiali CasaClima", dataOggi)
                    cmd.ExecuteNonQuery()
                    hasAggiornamenti = True
                End If
            End If

            versioneCorrente = 209
            If Not versioni.Contains(versioneCorrente) Then

                ' Step 209 multiplies both efficiency columns by 100, but only for rows whose
                ' eta_1_100 lies strictly between 0 and 1. Example: 0.92 and 0.88 become 92 and
                ' 88, while a row already at 92 fails the < 1 test and is not scaled again.
                cmd.CommandText = "UPDATE caldaie SET eta_1_100 = eta_1_100*100,eta_1_30 = eta_1_30*100 WHERE eta_1_100<1 AND eta_1_100>0"
                cmd.ExecuteNonQuery()

                ' The integer is passed to Format directly here instead of through ToString; the
                ' digits written are the same.
                cmd.CommandText = String.Format("INSERT INTO Versione (NrVersione,Commento,Data) VALUES ({0},'{1}','{2}')", versioneCorrente, "CORRETTI RENDIMENTI BIOMASSE", dataOggi)
                cmd.ExecuteNonQuery()
                hasAggiornamenti = True
            End If

            ' Version 210 is applied by the helper AggiornamentoDBsqlce_v209, which runs a
            ' statement script from the templates folder line by line.
            versioneCorrente = 210
            If Not versioni.Contains(versioneCorrente) Then
                If AggiornamentoDBsqlce_v209(cmd) Then
                    cmd.CommandText = String.Format("INSERT INTO Versione (NrVersione,Commento,Data) VALUES ({0},'{1}','{2}')", versioneCorrente.ToString, "AGGIUNTA ELEMENTI ARCHVIO CURVE,T,RUBINETTI", dataOggi)
                    cmd.ExecuteNonQuery()
                    hasAggiornamenti = True
                End If
            End If

            versioneCorrente = 211
            If Not versioni.Contains(versioneCorrente) Then
                If AggiornamentoDBsqlce_v211(cmd) Then
                    cmd.CommandText = String.Format("INSERT INTO Versione (NrVersione,Commento,Data) VALUES ({0},'{1}','{2}')", versioneCorrente.ToString, "Aggiornamento materiali ursa, ytong e isolmant", dataOggi)
                    cmd.ExecuteNonQuery()
                    hasAggiornamenti = True
                End If
            End If

            versioneCorrente = 212
            If Not versioni.Contains(versioneCorrente) Then
                ' Step 212 also receives the archive file name, because its inserts go through a
                ' separate data-access class that opens the file by name.
                If AggiornamentoDBsqlce_v212(cmd, nomeSDF) Then
                    cmd.CommandText = String.Format("INSERT INTO Versione (NrVersione,Commento,Data) VALUES ({0},'{1}','{2}')", versioneCorrente.ToString, "Titoli di studio per CENED", dataOggi)
                    cmd.ExecuteNonQuery()
                    hasAggiornamenti = True
                End If
            End If

            ' Step 213 needs its code-list file, and every line of that file must update exactly
            ' one row. Otherwise the helper rolls back, and the step is attempted again on every
            ' run until both conditions hold.
            versioneCorrente = 213
            If Not versioni.Contains(versioneCorrente) Then
                If AggiornamentoDBsqlce_v213(cmd) Then
                    cmd.CommandText = String.Format("INSERT INTO Versione (NrVersione,Commento,Data) VALUES ({0},'{1}','{2}')", versioneCorrente.ToString, "Aggiunta zona biomassa per i comuni lombardi", dataOggi)
                    cmd.ExecuteNonQuery()
                    hasAggiornamenti = True
                End If
            End If

            versioneCorrente = 214
            If Not versioni.Contains(versioneCorrente) Then
                If AggiornamentoDBsqlce_v214(cmd) Then
                    cmd.CommandText = String.Format("INSERT INTO Versione (NrVersione,Commento,Data) VALUES ({0},'{1}','{2}')", versioneCorrente.ToString, "Revisione materiali CasaClima", dataOggi)
                    cmd.ExecuteNonQuery()
                    hasAggiornamenti = True
                End If
            End If

            ' Step 215 creates a new table. Once recorded it never runs again; until then, a table
            ' that already exists makes the CREATE fail and the step stays unrecorded.
            versioneCorrente = 215
            If Not versioni.Contains(versioneCorrente) Then
                If AggiornamentoDBsqlce_v215(cmd) Then
                    cmd.CommandText = String.Format("INSERT INTO Versione (NrVersione,Commento,Data) VALUES ({0},'{1}','{2}')", versioneCorrente.ToString, "Tabella Canali da fumo", dataOggi)
                    cmd.ExecuteNonQuery()
                    hasAggiornamenti = True
                End If
            End If

            versioneCorrente = 216
            If Not versioni.Contains(versioneCorrente) Then
                If AggiornamentoDBsqlce_v216(cmd) Then
                    cmd.CommandText = String.Format("INSERT INTO Versione (NrVersione,Commento,Data) VALUES ({0},'{1}','{2}')", versioneCorrente.ToString, "Dati climatici per provincia", dataOggi)
                    cmd.ExecuteNonQuery()
                    hasAggiornamenti = True
                End If
            End If

            ' Steps 217, 218, 219 and 224 share the generator import pattern. Step 219 also
            ' deletes matching rows before it imports.
            versioneCorrente = 217
            If Not versioni.Contains(versioneCorrente) Then
                If AggiornamentoDBsqlce_v217(cmd) Then
                    cmd.CommandText = String.Format("INSERT INTO Versione (NrVersione,Commento,Data) VALUES ({0},'{1}','{2}')", versioneCorrente.ToString, "Aggiornamento caldaie e pdc fondital", dataOggi)
                    cmd.ExecuteNonQuery()
                    hasAggiornamenti = True
                End If
            End If

            versioneCorrente = 218
            If Not versioni.Contains(versioneCorrente) Then
                If AggiornamentoDBsqlce_v218(cmd) Then
                    cmd.CommandText = String.Format("INSERT INTO Versione (NrVersione,Commento,Data) VALUES ({0},'{1}','{2}')", versioneCorrente.ToString, "Aggiornamento pdc daikin serie altherma", dataOggi)
                    cmd.ExecuteNonQuery()
                    hasAggiornamenti = True
                End If
            End If

            versioneCorrente = 219
            If Not versioni.Contains(versioneCorrente) Then
                If AggiornamentoDBsqlce_v219(cmd) Then
                    cmd.CommandText = String.Format("INSERT INTO Versione (NrVersione,Commento,Data) VALUES ({0},'{1}','{2}')", versioneCorrente.ToString, "Aggiornamento caldaie immergas", dataOggi)
                    cmd.ExecuteNonQuery()
                    hasAggiornamenti = True
                End If
            End If

            ' Steps 220 and 221 import panel data, and each needs all of its side files present
            ' before anything is copied.
            versioneCorrente = 220
            If Not versioni.Contains(versioneCorrente) Then
                If AggiornamentoDBsqlce_v220(cmd) Then
                    cmd.CommandText = String.Format("INSERT INTO Versione (NrVersione,Commento,Data) VALUES ({0},'{1}','{2}')", versioneCorrente.ToString, "Aggiornamento pannelli fotovoltaici", dataOggi)
                    cmd.ExecuteNonQuery()
                    hasAggiornamenti = True
                End If
            End If

            versioneCorrente = 221
            If Not versioni.Contains(versioneCorrente) Then
                If AggiornamentoDBsqlce_v221(cmd) Then
                    cmd.CommandText = String.Format("INSERT INTO Versione (NrVersione,Commento,Data) VALUES ({0},'{1}','{2}')", versioneCorrente.ToString, "Aggiornamento pannelli atag", dataOggi)
                    cmd.ExecuteNonQuery()
                    hasAggiornamenti = True
                End If
            End If

            versioneCorrente = 222
            If Not versioni.Contains(versioneCorrente) Then
                If AggiornamentoDBsqlce_v222(cmd) Then
                    cmd.CommandText = String.Format("INSERT INTO Versione (NrVersione,Commento,Data) VALUES ({0},'{1}','{2}')", versioneCorrente.ToString, "Aggiornamento comuni", dataOggi)
                    cmd.ExecuteNonQuery()
                    hasAggiornamenti = True
                End If
            End If

            ' Step 223 changes caldaie column sizes and adds three columns before step 224 imports
            ' generator rows, so that import runs against the changed schema.
            versioneCorrente = 223
            If Not versioni.Contains(versioneCorrente) Then
                If AggiornamentoDBsqlce_v223(cmd) Then
                    cmd.CommandText = String.Format("INSERT INTO Versione (NrVersione,Commento,Data) VALUES ({0},'{1}','{2}')", versioneCorrente.ToString, "Modifica tabella Caldaie per nuove tipologie di generatore", dataOggi)
                    cmd.ExecuteNonQuery()
                    hasAggiornamenti = True
                End If
            End If

            versioneCorrente = 224
            If Not versioni.Contains(versioneCorrente) Then
                If AggiornamentoDBsqlce_v224(cmd) Then
                    cmd.CommandText = String.Format("INSERT INTO Versione (NrVersione,Commento,Data) VALUES ({0},'{1}','{2}')", versioneCorrente.ToString, "Aggiornamento massivo caldaie", dataOggi)
                    cmd.ExecuteNonQuery()
                    hasAggiornamenti = True
                End If
            End If

            versioneCorrente = 225
            If Not versioni.Contains(versioneCorrente) Then
                ' Steps 225 and 226 copy power values in opposite directions. Example: a row with
                ' pntarga 24 and [100Pu1] 0 gets [100Pu1] 24 from step 225. A row with pntarga 0
                ' and [100Pu1] 18 is untouched by 225 and then gets pntarga 18 from 226.
                If AggiornamentoDBsqlce_v225(cmd) Then
                    cmd.CommandText = String.Format("INSERT INTO Versione (NrVersione,Commento,Data) VALUES ({0},'{1}','{2}')", versioneCorrente.ToString, "Aggiornamento potenza generatori con potenza nulla ma potenza di targa presente", dataOggi)
                    cmd.ExecuteNonQuery()
                    hasAggiornamenti = True
                End If
            End If

            versioneCorrente = 226
            If Not versioni.Contains(versioneCorrente) Then
                If AggiornamentoDBsqlce_v226(cmd) Then
                    cmd.CommandText = String.Format("INSERT INTO Versione (NrVersione,Commento,Data) VALUES ({0},'{1}','{2}')", versioneCorrente.ToString, "Aggiornamento potenza generatori con potenza di targa presente ma potenza nulla", dataOggi)
                    cmd.ExecuteNonQuery()
                    hasAggiornamenti = True
                End If
            End If

            versioneCorrente = 227
            If Not versioni.Contains(versioneCorrente) Then
                If AggiornamentoDBsqlce_v227(cmd) Then
                    cmd.CommandText = String.Format("INSERT INTO Versione (NrVersione,Commento,Data) VALUES ({0},'{1}','{2}')", versioneCorrente.ToString, "Aggiornamento comuni", dataOggi)
                    cmd.ExecuteNonQuery()
                    hasAggiornamenti = True
                End If
            End If

            versioneCorrente = 228
            If Not versioni.Contains(versioneCorrente) Then
                If AggiornamentoDBsqlce_v228(cmd) Then
                    cmd.CommandText = String.Format("INSERT INTO Versione (NrVersione,Commento,Data) VALUES ({0},'{1}','{2}')", versioneCorrente.ToString, "Aggiornamento camini con tipologia non espressa", dataOggi)
                    cmd.ExecuteNonQuery()
                    hasAggiornamenti = True
                End If
            End If

            ' Step 229 fills missing absorbing surfaces from each panel's base and height; the
            ' helper holds the formula.
            versioneCorrente = 229
            If Not versioni.Contains(versioneCorrente) Then
                If AggiornamentoDBsqlce_v229(cmd) Then
                    cmd.CommandText = String.Format("INSERT INTO Versione (NrVersione,Commento,Data) VALUES ({0},'{1}','{2}')", versioneCorrente.ToString, "Aggiornamento SupAssorbente", dataOggi)
                    cmd.ExecuteNonQuery()
                    hasAggiornamenti = True
                End If
            End If

            versioneCorrente = 230
            If Not versioni.Contains(versioneCorrente) Then
                If AggiornamentoDBsqlce_v230(cmd) Then
                    cmd.CommandText = String.Format("INSERT INTO Versione (NrVersione,Commento,Data) VALUES ({0},'{1}','{2}')", versioneCorrente.ToString, "Aggiornamento Delta materiali CasaClima", dataOggi)
                    cmd.ExecuteNonQuery()
                    hasAggiornamenti = True
                End If
            End If

            versioneCorrente = 231
            If Not versioni.Contains(versioneCorrente) Then
                If AggiornamentoDBsqlce_v231(cmd) Then
                    cmd.CommandText = String.Format("INSERT INTO Versione (NrVersione,Commento,Data) VALUES ({0},'{1}','{2}')", versioneCorrente.ToString, "Aggiornamento capacita materiali ANIT", dataOggi)
                    cmd.ExecuteNonQuery()
                    hasAggiornamenti = True
                End If
            End If

            versioneCorrente = 232
            If Not versioni.Contains(versioneCorrente) Then
                If AggiornamentoDBsqlce_v232(cmd) Then
                    cmd.CommandText = String.Format("INSERT INTO Versione (NrVersione,Commento,Data) VALUES ({0},'{1}','{2}')", versioneCorrente.ToString, "Aggiornamento COP05 CTIR15", dataOggi)
                    cmd.ExecuteNonQuery()
                    hasAggiornamenti = True
                End If
            End If

            versioneCorrente = 233
            If Not versioni.Contains(versioneCorrente) Then
                If AggiornamentoDBsqlce_v233(cmd) Then
                    cmd.CommandText = String.Format("INSERT INTO Versione (NrVersione,Commento,Data) VALUES ({0},'{1}','{2}')", versioneCorrente.ToString, "Aggiornamento MATERIALI wizard strutture", dataOggi)
                    cmd.ExecuteNonQuery()
                    hasAggiornamenti = True
                End If
            End If

            versioneCorrente = 234
            If Not versioni.Contains(versioneCorrente) Then
                If AggiornamentoDBsqlce_v234(cmd) Then
                    cmd.CommandText = String.Format("INSERT INTO Versione (NrVersione,Commento,Data) VALUES ({0},'{1}','{2}')", versioneCorrente.ToString, "Aggiornamento Delta materiali 0", dataOggi)
                    cmd.ExecuteNonQuery()
                    hasAggiornamenti = True
                End If
            End If

            versioneCorrente = 235
            If Not versioni.Contains(versioneCorrente) Then
                If AggiornamentoDBsqlce_v235(cmd) Then
                    cmd.CommandText = String.Format("INSERT INTO Versione (NrVersione,Commento,Data) VALUES ({0},'{1}','{2}')", versioneCorrente.ToString, "Aggiornamento capacita materiali ANIT 2", dataOggi)
                    cmd.ExecuteNonQuery()
                    hasAggiornamenti = True
                End If
            End If

            versioneCorrente = 236
            If Not versioni.Contains(versioneCorrente) Then
                If AggiornamentoDBsqlce_v236(cmd) Then
                    cmd.CommandText = String.Format("INSERT INTO Versione (NrVersione,Commento,Data) VALUES ({0},'{1}','{2}')", versioneCorrente.ToString, "Aggiornamento MATERIALI Rockwool", dataOggi)
                    cmd.ExecuteNonQuery()
                    hasAggiornamenti = True
                End If
            End If

            versioneCorrente = 237
            If Not versioni.Contains(versioneCorrente) Then
                If AggiornamentoDBsqlce_v237(cmd) Then
                    cmd.CommandText = String.Format("INSERT INTO Versione (NrVersione,Commento,Data) VALUES ({0},'{1}','{2}')", versioneCorrente.ToString, "Aggiornamento comune Montecopiolo", dataOggi)
                    cmd.ExecuteNonQuery()
                    hasAggiornamenti = True
                End If
            End If

            versioneCorrente = 238
            If Not versioni.Contains(versioneCorrente) Then
                ' Step 238 may create the fire-protection materials table before filling it from
                ' XML. AggiornaArchivi runs the fire-protection archive's own checks only after
                ' this routine returns.
                If AggiornamentoDBsqlce_v238(cmd) Then
                    cmd.CommandText = String.Format("INSERT INTO Versione (NrVersione,Commento,Data) VALUES ({0},'{1}','{2}')", versioneCorrente.ToString, "Aggiornamento antincendio", dataOggi)
                    cmd.ExecuteNonQuery()
                    hasAggiornamenti = True
                End If
            End If

            versioneCorrente = 239
            If Not versioni.Contains(versioneCorrente) Then
                ' Step 239 recomputes both power columns of every heat pump from its stored XML,
                ' overwriting what steps 225 and 226 aligned for those rows.
                If AggiornamentoDBsqlce_v239(cmd) Then
                    cmd.CommandText = String.Format("INSERT INTO Versione (NrVersione,Commento,Data) VALUES ({0},'{1}','{2}')", versioneCorrente.ToString, "Aggiornamento potenza PDC", dataOggi)
                    cmd.ExecuteNonQuery()
                    hasAggiornamenti = True
                End If
            End If

            ' The connection is closed before compaction, so CompattaDB can work on the file
            ' through its own engine.
            connessione.Close()
            LogWriter.Contatore.Stop()

            ' Compaction and the update message depend on at least one step having been recorded
            ' in this run; otherwise only the no-update timing is logged.
            If hasAggiornamenti Then
                LogWriter.Log.WriteTiming("ARCHIVI: aggiornamento ArchivioGenerale.sdf", False)
                CompattaDB(nomeSDF)
            Else
                LogWriter.Log.WriteTiming("ARCHIVI: nessun aggiornamento ArchivioGenerale.sdf", False)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Returns every version number stored in Versione. If the query fails, for example because the
    ''' table is missing, Resume Next leaves the reader Nothing and an empty list is returned, which
    ''' makes every step run.
    ''' </summary>
    Private Function AggiornaArchivioGenerale_LeggiVersioni(ByVal cnn As SqlServerCe.SqlCeConnection) As List(Of Integer)

        On Error Resume Next

        Dim res As New List(Of Integer)
        Dim cmd As SqlServerCe.SqlCeCommand
        Dim rs As SqlServerCe.SqlCeDataReader

        cmd = cnn.CreateCommand
        cmd.CommandText = "SELECT NrVersione FROM Versione WHERE NrVersione IS NOT NULL"
        rs = cmd.ExecuteReader
        If rs IsNot Nothing Then
            While rs.Read
                ' GetInt32 expects NrVersione to be an integer column. The values collected here
                ' are the Int32 numbers that each step block compares with Contains.
                res.Add(rs.GetInt32(0))
            End While
            rs.Close()
        Else
            'niente aggiornamenti
        End If

        Return res

    End Function

    ''' <summary>
    ''' Upgrades a report database whose applied steps are the dotted version strings in its
    ''' Versioni table. With eseguiTuttiGliAggiornamenti set, an empty list replaces the stored one,
    ''' so every step runs again and the per-step version rows are not written. ALTER statements
    ''' that then fail because their column already exists are skipped by On Error Resume Next. At
    ''' the end, the template is compacted only after a change, and any other report file is
    ''' compacted after every call.
    ''' </summary>
    Public Sub AggiornaRelazioneSDF(ByVal nomeSDF As String, Optional ByVal eseguiTuttiGliAggiornamenti As Boolean = False)

        On Error Resume Next

        If Not TestaArchivioSDF(nomeSDF) Then Exit Sub

        ' The template is recognised by exact string comparison, so the same file passed as a
        ' differently written path is treated as an ordinary report.
        Dim relazioneVuota As Boolean = (nomeSDF = Programma.Nome_dbRelazioneVuota)
        Dim hasAggiornamenti As Boolean
        Dim dataOggi As String = Format(Now, "MM/dd/yyyy HH:mm:ss")
        Dim connessione As New SqlServerCe.SqlCeConnection(getConnectionString(nomeSDF))
        connessione.Open()

        If connessione.State Then

            LogWriter.Contatore.Restart()
            Dim versioni As List(Of String)
            ' In normal mode the stored version strings decide which steps run. In full re-run
            ' mode the empty list makes every Contains test False.
            If Not eseguiTuttiGliAggiornamenti Then
                versioni = AggiornaRelazioneSDF_LeggiVersioni(connessione)
            Else
                versioni = New List(Of String)
            End If
            Dim cmd As SqlServerCe.SqlCeCommand = connessione.CreateCommand
            Dim versioneCorrente As String

            versioneCorrente = "2013.201"
            If Not versioni.Contains(versioneCorrente) Then
                ' The UPDATE gives 7 to any existing row that the ALTER left NULL. The column's
                ' declared default for later inserts is 0.
                cmd.CommandText = "ALTER TABLE Zoneriscaldate2 ADD COLUMN [nGiorni] INT Default 0"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "UPDATE ZoneRiscaldate2 SET nGiorni=7 WHERE nGiorni IS NULL"
                cmd.ExecuteNonQuery()
                ' In full re-run mode no version row is written for this step, so the Versioni
                ' table stays as it was; every step below follows the same rule.
                If Not eseguiTuttiGliAggiornamenti Then
                    cmd.CommandText = String.Format("INSERT INTO Versioni (Versione,Commento,Data) VALUES ('{0}','{1}','{2}')", versioneCorrente, "Campi CONSIP", dataOggi)
                    cmd.ExecuteNonQuery()
                Else
                    'niente
                End If
                hasAggiornamenti = True
            End If

            ' Same EpsilonI and EpsilonE correction as general step 201, applied to the report's
            ' own Materiali table.
            versioneCorrente = "2013.202"
            If Not versioni.Contains(versioneCorrente) Then
                cmd.CommandText = "UPDATE Materiali SET EpsilonI=0.89 WHERE Tipo=101 AND EpsilonI=0"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "UPDATE Materiali SET EpsilonE=0.89 WHERE Tipo=101 AND EpsilonE=0"
                cmd.ExecuteNonQuery()
                If Not eseguiTuttiGliAggiornamenti Then
                    cmd.CommandText = String.Format("INSERT INTO Versioni (Versione,Commento,Data) VALUES ('{0}','{1}','{2}')", versioneCorrente, "Materiale Vetro per finestre: epsilon nullo", dataOggi)
                    cmd.ExecuteNonQuery()
                Else
                    'niente
                End If
                hasAggiornamenti = True
            End If

            versioneCorrente = "2013.203"
            If Not versioni.Contains(versioneCorrente) Then
                ' Sets column defaults on three id columns. Each ALTER is a separate statement, so
                ' one that fails does not stop the others under Resume Next.
                cmd.CommandText = "ALTER TABLE Finestre ALTER COLUMN idFinestra SET DEFAULT 0"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "ALTER TABLE Precalcolate ALTER COLUMN ID SET DEFAULT 0"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "ALTER TABLE PontiTermici ALTER COLUMN IDPonte SET DEFAULT 0"
                cmd.ExecuteNonQuery()
                If Not eseguiTuttiGliAggiornamenti Then
                    cmd.CommandText = String.Format("INSERT INTO Versioni (Versione,Commento,Data) VALUES ('{0}','{1}','{2}')", versioneCorrente, "Finestre, Precalcolate, Pontitermici: Id con default a 1", dataOggi)
                    cmd.ExecuteNonQuery()
                Else
                    'niente
                End If
                hasAggiornamenti = True
            End If

            ' This report step reuses the general-archive helper AggiornamentoDBsqlce_v207, which
            ' adds the five PontiTermici columns inside its own transaction. The version is
            ' recorded only if that helper returns True.
            versioneCorrente = "2013.205"
            If Not versioni.Contains(versioneCorrente) Then
                If AggiornamentoDBsqlce_v207(cmd) Then
                    If Not eseguiTuttiGliAggiornamenti Then
                        cmd.CommandText = String.Format("INSERT INTO Versioni (Versione,Commento,Data) VALUES ('{0}','{1}','{2}')", versioneCorrente, "Verifica muffa ponti termici noti", dataOggi)
                        cmd.ExecuteNonQuery()
                    Else
                        'niente
                    End If
                    hasAggiornamenti = True
                End If
            End If

            versioneCorrente = "2013.206"
            If Not versioni.Contains(versioneCorrente) Then

                ' n50 is declared NOT NULL with a default of 0, and the UPDATE covers any row
                ' still NULL. Rerunning the UPDATE is harmless because it touches only NULL
                ' values.
                cmd.CommandText = "ALTER TABLE Zoneriscaldate2 ADD COLUMN [n50] numeric(4, 1) NOT NULL Default 0"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "UPDATE ZoneRiscaldate2 SET [n50]=0 WHERE [n50] IS NULL"
                cmd.ExecuteNonQuery()

                If Not eseguiTuttiGliAggiornamenti Then
                    cmd.CommandText = String.Format("INSERT INTO Versioni (Versione,Commento,Data) VALUES ('{0}','{1}','{2}')", versioneCorrente, "Campi CAM", dataOggi)
                    cmd.ExecuteNonQuery()
                Else
                    'niente
                End If
                hasAggiornamenti = True

            End If

            versioneCorrente = "2013.207"
            If Not versioni.Contains(versioneCorrente) Then
                ' The column lists are kept as comma-separated text. Split turns a trailing comma
                ' into an empty entry, which the loop skips. Example: "a,b," splits into "a", "b"
                ' and "", giving two DROP statements.
                Dim dropFieldString As String = ""
                dropFieldString = "NMin,Amb1,Amb2,Amb3,Amb4,Amb5,Amb6,nAmb1,nAmb2,nAmb3,nAmb4,nAmb5,nAmb6,LocaliHMinore4m,cmbTerminaliErogazione_11300,cmbDescrizione_11300,cmbHLocale_11300,cmbCaricoTermico_11300,PotenzaAusiliari_11300,EtaE_11300,check1_11300,check2_11300,check3_11300,cmbTipologieTerminale_11300,cmbPortataAria_11300,cmbTipoRegolazione_11300,cmbCaratteristiche_11300,RadioBassaInerzia_11300,cmbPannelliIntegrati_Annegati_11300,EtaRg_11300,SupUtTot_11300,serie_NApp_11300,serie_SupApp_11300,CheckEtaRg_11300,"
                dropFieldString &= "cmbVentilatore_11300,chkAccumuloAssente,Kboll,Tetas,Ss,ds,Lambdas,checkRicavaKboll,checkAccInAmbRisc,Tetaa,RadioAccumuloRiscaldamento,Teta_f_des,Teta_r_des,DeltaTeta_des,"
                dropFieldString &= "Fi_des,RadioAcqua,cmbTipoVelocita,cmbTempoAttivazione,PotenzeAusiliari_SistemaDistribuzione,chkPompaInAmbienteRiscaldato,Stato,note,Testo_NTERMERO,Testo_TERMERO,Testo_PnEmTERMERO,Testo_PnAssTERMERO,CPLUS_AlimentazioneBatteria,CPLUS_TempAcquaAtomizzatore,CPLUS_PercentualePortataAriaEsterna,CPLUS_TipoRecuperatore,CPLUS_VentilazioneConControlloUmidita,ConoscoDim,Fi,H,Isolante,boolPresenteRecuperatoreCalore,conoscoDato_Fi_des,"
                dropFieldString &= "chkAccumuloAssente_ACS,Kboll_ACS,Tetas_ACS,Ss_ACS,ds_ACS,Lambdas_ACS,checkRicavaKboll_ACS,checkAccInAmbRisc_ACS,Tetaa_ACS,boolConRicircolo,ConoscoDim_ACS,Fi_ACS,H_ACS,"
                dropFieldString &= "RadioAnnoIntero_11300,GGAnno_11300,STotAppMagg50_11300,STotAppMagg200_11300,serie_NAppACS_11300,serie_SupAppACS_11300,cmbTipoAttivitaACS_11300,cmbStelleACS_11300,NLetti_11300,NPasti_11300,"
                dropFieldString &= "varcmbTipologiaZona_11300,varVentilazioneNaturale_11300,varFlussoSemplice_11300,varPortataFissa_11300,varEtave,varOreFunzionamento,varVo,varns,dm,"
                dropFieldString &= "Tsup_Ttc_RISC,Tsup_Ttc_RAFF,chkFlussoAria,varRicambiAriaNaturale,Qoth_11300,chkPiastreElettriche_11300,cmbTipoVelocitaACS,PotenzeAusiliari_SistemaDistribuzioneACS,SceltaVolumeNetto,cmbLIG_StrutturaPortante,cmbLIG_OggettoCertificazione,PortataAriaNominaleProgetto,EtaGImpostoRISC,EtaGImpostoACS,PercentualeEtaGImpostoRISC,PercentualeEtaGImpostoACS,CombustibileEtaGImpostoRISC,CombustibileEtaGImpostoACS,"
                Dim dropFields As String() = dropFieldString.Split(CChar(","))

                For Each dropField As String In dropFields
                    If dropField = "" Then Continue For

                    ' Each column is dropped with its own statement, so a column already missing
                    ' raises an error that Resume Next skips while the remaining drops still run.
                    cmd.CommandText = "ALTER TABLE ZoneRiscaldate DROP COLUMN " & dropField
                    cmd.ExecuteNonQuery()

                Next

                dropFieldString = "cmbTerminaleErogazione_EMI_RAFF,AltroTerminaleRegolazione_EMI_RAFF,EtaE_RAFF,cmbCategorieTerminali_EMI_RAFF,AltroCategorieTerminali_EMI_RAFF,cmbPortataAria_EMI_RAFF,PotenzaElettrica_EMI_RAFF,"
                dropFieldString &= "cmbSistemaControllo_REG_RAFF,AltroSistemaControllo_REG_RAFF,cmbTipologia_REG_RAFF,EtaRg_RAFF,boolConsideraUTrattAria,GUID_PRIMARIO_RAFF,boolAccumuloAssente_RAFF,"
                dropFieldString &= "Kboll_RAFF,Tetas_RAFF,Tetaa_RAFF,checkRicavaKboll_RAFF,ConoscoDim_RAFF,Fi_RAFF,H_RAFF,Ss_RAFF,ds_RAFF,Lambdas_RAFF,cmbVentilatore_EMI_RAFF,SupUtile,indiceFrazConvettivaH,indiceFrazConvettivaC"

                dropFields = dropFieldString.Split(CChar(","))
                For Each dropField As String In dropFields
                    If dropField = "" Then Continue For

                    cmd.CommandText = "ALTER TABLE ZoneRiscaldate2 DROP COLUMN " & dropField
                    cmd.ExecuteNonQuery()

                Next

                dropFieldString = "B_corpo_scaldante,EsponentiCurva,Fi_primo_des,CoeffMolt,Fi_des,RicavaB,Pt,Deltat,NEff,Note,SupUtile,qsu,Superficie,qex,cmbCadutaTempAttenuazione,cmbTempoRipresa"
                dropFields = dropFieldString.Split(CChar(","))
                For Each dropField As String In dropFields
                    If dropField = "" Then Continue For

                    cmd.CommandText = "ALTER TABLE Locali DROP COLUMN " & dropField
                    cmd.ExecuteNonQuery()

                Next

                dropFieldString = "Superficie,Volume,N_Ricambi,Note,CalcSUp,CalcVol,Forzata,Schermatura,Permeabilità,nf,n0,nx,tsp,tac,portataAria,nMinNoP,fi,toc,Ap,ia,Va,Hue,T,TipoZNR"
                dropFields = dropFieldString.Split(CChar(","))
                For Each dropField As String In dropFields
                    If dropField = "" Then Continue For

                    cmd.CommandText = "ALTER TABLE ZoneNonRiscaldate DROP COLUMN " & dropField
                    cmd.ExecuteNonQuery()

                Next

                ' In normal mode this step is recorded with its own comment. In full re-run mode a
                ' row with this version and a restore comment is written instead; it is the only
                ' version row written in that mode.
                If Not eseguiTuttiGliAggiornamenti Then
                    cmd.CommandText = String.Format("INSERT INTO Versioni (Versione,Commento,Data) VALUES ('{0}','{1}','{2}')", versioneCorrente, "Eliminazione campi vecchie norme", dataOggi)
                    cmd.ExecuteNonQuery()
                Else
                    'niente
                End If

                If eseguiTuttiGliAggiornamenti Then
                    cmd.CommandText = String.Format("INSERT INTO Versioni (Versione,Commento,Data) VALUES ('{0}','{1}','{2}')", versioneCorrente, "RIPRISTINO ARCHIVI DA COMANDO UTENTE", dataOggi)
                    cmd.ExecuteNonQuery()
                End If

            End If

            versioneCorrente = "2013.208"
            If Not versioni.Contains(versioneCorrente) Then
                ' Adds a NOT NULL flag column with default 0 and zeroes any NULLs. The next two
                ' steps follow the same pattern for a material id column and a second municipality
                ' flag.
                cmd.CommandText = "ALTER TABLE Comune ADD COLUMN [Biomassa] BIT NOT NULL Default 0"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "UPDATE Comune SET [Biomassa]=0 WHERE [Biomassa] IS NULL"
                cmd.ExecuteNonQuery()
                If Not eseguiTuttiGliAggiornamenti Then
                    cmd.CommandText = String.Format("INSERT INTO Versioni (Versione,Commento,Data) VALUES ('{0}','{1}','{2}')", versioneCorrente, "Zona biomassa", dataOggi)
                    cmd.ExecuteNonQuery()
                Else
                    'niente
                End If
                hasAggiornamenti = True
            End If

            versioneCorrente = "2013.209"
            If Not versioni.Contains(versioneCorrente) Then
                cmd.CommandText = "ALTER TABLE Materiali ADD COLUMN [IDCasaClima] INT NOT NULL Default 0"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "UPDATE Materiali SET [IDCasaClima]=0 WHERE [IDCasaClima] IS NULL"
                cmd.ExecuteNonQuery()
                If Not eseguiTuttiGliAggiornamenti Then
                    cmd.CommandText = String.Format("INSERT INTO Versioni (Versione,Commento,Data) VALUES ('{0}','{1}','{2}')", versioneCorrente, "CasaClima", dataOggi)
                    cmd.ExecuteNonQuery()
                Else
                    'niente
                End If
                hasAggiornamenti = True
            End If

            versioneCorrente = "2013.210"
            If Not versioni.Contains(versioneCorrente) Then
                cmd.CommandText = "ALTER TABLE Comune ADD COLUMN [StazioneProvincia] BIT NOT NULL Default 0"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "UPDATE Comune SET [StazioneProvincia]=0 WHERE [StazioneProvincia] IS NULL"
                cmd.ExecuteNonQuery()
                If Not eseguiTuttiGliAggiornamenti Then
                    cmd.CommandText = String.Format("INSERT INTO Versioni (Versione,Commento,Data) VALUES ('{0}','{1}','{2}')", versioneCorrente, "Dati climatici per provincia", dataOggi)
                    cmd.ExecuteNonQuery()
                Else
                    'niente
                End If
                hasAggiornamenti = True
            End If

            connessione.Close()
            LogWriter.Contatore.Stop()

            If hasAggiornamenti Then
                LogWriter.Log.WriteTiming("ARCHIVI: aggiornamento Relazione.sdf", False)
            Else
                LogWriter.Log.WriteTiming("ARCHIVI: nessun aggiornamento Relazione.sdf", False)
            End If

        End If

        ' Runs after the connection is closed. The template is compacted only when a step ran in
        ' this call, while any other report file is compacted every time, even with no pending
        ' steps. The call sits outside the State test, so it also runs when the connection could
        ' not be opened.
        If hasAggiornamenti OrElse Not relazioneVuota Then
            CompattaDB(nomeSDF)
        End If

    End Sub

    ''' <summary>
    ''' Returns the version strings stored in Versioni, read through the column indexer and
    ''' ToString, so Contains compares text. A failed query leaves the reader Nothing and returns an
    ''' empty list, and every step then runs.
    ''' </summary>
    Private Function AggiornaRelazioneSDF_LeggiVersioni(ByVal cnn As SqlServerCe.SqlCeConnection) As List(Of String)

        On Error Resume Next

        Dim res As New List(Of String)
        Dim cmd As SqlServerCe.SqlCeCommand
        Dim rs As SqlServerCe.SqlCeDataReader

        cmd = cnn.CreateCommand
        cmd.CommandText = "SELECT versione FROM Versioni WHERE Versione IS NOT NULL"
        rs = cmd.ExecuteReader
        If rs IsNot Nothing Then
            While rs.Read
                res.Add(rs!versione.ToString)
            End While
            rs.Close()
        End If

        Return res

    End Function

    ''' <summary>
    ''' Sets fixed climate-zone and degree-day values for six municipalities matched by exact name.
    ''' There is no transaction: if a later UPDATE throws, earlier ones stay applied while the step
    ''' returns False and runs again next time. Rerunning is harmless because each UPDATE writes
    ''' fixed values.
    ''' </summary>
    Private Function AggiornamentoDBsqlce_v202(ByVal cmd As SqlServerCe.SqlCeCommand) As Boolean
        Try
            cmd.CommandText = "UPDATE Comune SET Zona = 4, GradiGiorno = 2102 WHERE Comune = 'Alatri'"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "UPDATE Comune SET Zona = 3, GradiGiorno = 1851 WHERE Comune = 'Casalattico'"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "UPDATE Comune SET Zona = 4, GradiGiorno = 2103 WHERE Comune = 'Colle San Magno'"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "UPDATE Comune SET Zona = 4, GradiGiorno = 2131 WHERE Comune = 'Gallinaro'"
            cmd.ExecuteNonQuery()
            ' The name is written with a backtick rather than an apostrophe, which keeps the SQL
            ' string literal closed.
            cmd.CommandText = "UPDATE Comune SET Zona = 4, GradiGiorno = 2107 WHERE Comune = 'Rocca d`Arce'"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "UPDATE Comune SET Zona = 4, GradiGiorno = 2107 WHERE Comune = 'Villa Latina'"
            cmd.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes a fixed longitude for one municipality found by name. An UPDATE that matches no row
    ''' still counts as success.
    ''' </summary>
    Private Function AggiornamentoDBsqlce_v203(ByVal cmd As SqlServerCe.SqlCeCommand) As Boolean
        Try
            cmd.CommandText = "UPDATE Comune SET LongitudineG = 13 WHERE Comune = 'Ancona'"
            cmd.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds all sixteen SerieTubi description UPDATEs first, keyed by IDSerie 1 to 16, then runs
    ''' them in order. Slot {0} is the id and {1} the text, so each Format call passes the id first.
    ''' The first failure stops the rest and returns False, and earlier updates stay because no
    ''' transaction is used.
    ''' </summary>
    Private Function AggiornamentoDBsqlce_v204(ByVal cmd As SqlServerCe.SqlCeCommand) As Boolean
        Dim sql As String
        Dim comandi As New List(Of String)
        sql = String.Format("UPDATE SerieTubi SET DescrizioneSerie='{1}' WHERE IDSerie={0}", "1", "ACCIAIO non legato UNI EN 10255 Serie Media")
        comandi.Add(sql)
        sql = String.Format("UPDATE SerieTubi SET DescrizioneSerie='{1}' WHERE IDSerie={0}", "2", "ACCIAIO non legato UNI EN 10255 Tipo L - Serie Leggera")
        comandi.Add(sql)
        sql = String.Format("UPDATE SerieTubi SET DescrizioneSerie='{1}' WHERE IDSerie={0}", "3", "ACCIAIO non legato UNI EN 10255 Tipo L2 - Serie Leggera")
        comandi.Add(sql)
        sql = String.Format("UPDATE SerieTubi SET DescrizioneSerie='{1}' WHERE IDSerie={0}", "4", "ACCIAIO non legato UNI EN 10255 Serie Pesante")
        comandi.Add(sql)
        sql = String.Format("UPDATE SerieTubi SET DescrizioneSerie='{1}' WHERE IDSerie={0}", "5", "ACCIAIO UNI EN 10208 - Allacci metano - Tubi saldati")
        comandi.Add(sql)
        sql = String.Format("UPDATE SerieTubi SET DescrizioneSerie='{1}' WHERE IDSerie={0}", "6", "ACCIAIO UNI EN 10208 - Allacci metano - Tubi senza saldatura")
        comandi.Add(sql)
        sql = String.Format("UPDATE SerieTubi SET DescrizioneSerie='{1}' WHERE IDSerie={0}", "7", "ACCIAIO UNI EN 10208 - Condotte metano - Tubi senza saldatura")
        comandi.Add(sql)
        sql = String.Format("UPDATE SerieTubi SET DescrizioneSerie='{1}' WHERE IDSerie={0}", "8", "ACCIAIO UNI EN 10208 - Condotte metano - Tubi saldati")
        comandi.Add(sql)
        sql = String.Format("UPDATE SerieTubi SET DescrizioneSerie='{1}' WHERE IDSerie={0}", "9", "ACCIAIO UNI 8863 Serie Leggera")
        comandi.Add(sql)
        sql = String.Format("UPDATE SerieTubi SET DescrizioneSerie='{1}' WHERE IDSerie={0}", "10", "ACCIAIO UNI 8863 Serie Media")
        comandi.Add(sql)
        sql = String.Format("UPDATE SerieTubi SET DescrizioneSerie='{1}' WHERE IDSerie={0}", "11", "ACCIAIO UNI 8863 Serie Pesante")
        comandi.Add(sql)
        sql = String.Format("UPDATE SerieTubi SET DescrizioneSerie='{1}' WHERE IDSerie={0}", "12", "RAME CRUDO PN 20")
        comandi.Add(sql)
        sql = String.Format("UPDATE SerieTubi SET DescrizioneSerie='{1}' WHERE IDSerie={0}", "13", "RAME EN 1057")
        comandi.Add(sql)
        sql = String.Format("UPDATE SerieTubi SET DescrizioneSerie='{1}' WHERE IDSerie={0}", "14", "POLIETILENE PE 25 UNI7990-79 PN10")
        comandi.Add(sql)
        sql = String.Format("UPDATE SerieTubi SET DescrizioneSerie='{1}' WHERE IDSerie={0}", "15", "POLIETILENE UNI EN 1555 - Tubi PE - SDR 17.6")
        comandi.Add(sql)
        sql = String.Format("UPDATE SerieTubi SET DescrizioneSerie='{1}' WHERE IDSerie={0}", "16", "POLIETILENE UNI EN 1555 - Tubi PE - SDR 11")
        comandi.Add(sql)

        Try
            For Each comando As String In comandi
                cmd.CommandText = comando
                cmd.ExecuteNonQuery()
            Next
            Return True
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Re-serialises each stored heat-pump XML by loading it into a clPompaDiCalore and writing it
    ''' back with GetXMLNew, behind a progress window whose cancel is disabled. Rows are first
    ''' collected into a dictionary keyed by id and written only after the reader is closed, so the
    ''' reader and the updates never use the shared command at the same time.
    ''' </summary>
    Private Function AggiornamentoDBsqlce_v205(ByVal cmd As SqlServerCe.SqlCeCommand) As Boolean
        Dim frm As New frmStatus
        frm.TopMost = True
        frm.Show()
        frm.AnnullaAbilitato = False
        Dim pompe As Dictionary(Of Integer, String)
        Dim rs As SqlServerCe.SqlCeDataReader
        Dim conta As Integer, avanzamento As Integer
        Dim pdc As clPompaDiCalore
        Try
            cmd.CommandText = "select count(*) from caldaie where pompacalore IS NOT NULL"
            ' The row count sets the progress maximum; the loop below advances the bar in steps of
            ' 25.
            frm.Maximum = CInt(cmd.ExecuteScalar)
            cmd.CommandText = "SELECT id,PompaCalore FROM Caldaie WHERE PompaCalore IS NOT NULL"
            pompe = New Dictionary(Of Integer, String)
            rs = cmd.ExecuteReader
            ' conta counts down from 25, and the progress call fires on the first row after it
            ' reaches zero, so every 26th row. Example: with 100 rows the bar advances at rows 26,
            ' 52 and 78 and ends at 75. DoEvents keeps the window repainted during the loop.
            conta = 25
            While rs.Read
                ' Each id is converted once. Rows whose XML is empty or the literal "0" keep their
                ' stored value.
                If Not pompe.ContainsKey(CInt(rs("id").ToString)) AndAlso Not String.IsNullOrEmpty(rs("PompaCalore").ToString) AndAlso rs("PompaCalore").ToString <> "0" Then
                    pdc = New clPompaDiCalore("", "", clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)
                    pdc.FromXMLNew(rs("PompaCalore").ToString)
                    pompe.Add(CInt(rs("id").ToString), pdc.GetXMLNew)
                End If
                If Not conta > 0 Then
                    avanzamento += 25
                    frm.Avanza(avanzamento, "Ottimizzazione in corso...")
                    conta = 25
                    Application.DoEvents()
                Else
                    conta -= 1
                End If
            End While
            rs.Close()
            For Each pompa As KeyValuePair(Of Integer, String) In pompe
                ' Single quotes in the XML are doubled, so the whole document stays inside the SQL
                ' string literal.
                cmd.CommandText = String.Format("UPDATE Caldaie SET PompaCalore='{0}' WHERE id={1}", pompa.Value.Replace("'", "''"), pompa.Key)
                cmd.ExecuteNonQuery()
            Next
            ' The progress window is disposed on both the success path and the failure path before
            ' returning.
            frm.Dispose()
            Return True
        Catch ex As Exception
            frm.Dispose()
            LogWriter.Log.WriteException(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Delegates to the material and opaque-structure collections, which work on Programma.Nome_db
    ''' by file name rather than through the shared command. Errors are swallowed and the
    ''' EliminaOrfani result is ignored, so the function always returns True.
    ''' </summary>
    Private Function AggiornamentoDBsqlce_v206() As Boolean
        On Error Resume Next
        Elementi.clCollezioneMateriali.EliminaDoppioni(Programma.Nome_db)
        Dim strutture As Boolean
        Dim strati As Boolean
        Dim messaggi As New List(Of String)
        If Elementi.clCollezioneOpache.EliminaOrfani(Programma.Nome_db, strutture, strati, messaggi) Then
        End If
        Return True
    End Function

    ''' <summary>
    ''' Adds five columns to PontiTermici in one transaction, so either all five appear or, on any
    ''' failure, none do. Both the general-archive upgrade and the report upgrade call this helper.
    ''' </summary>
    Private Function AggiornamentoDBsqlce_v207(ByVal cmd As SqlServerCe.SqlCeCommand) As Boolean
        ' The transaction is begun before Try and attached to the command inside it. Finally
        ' detaches it, so steps after this one run without a transaction.
        Dim trans As SqlServerCe.SqlCeTransaction = cmd.Connection.BeginTransaction(IsolationLevel.ReadCommitted)
        Try
            cmd.Transaction = trans
            cmd.CommandText = "ALTER TABLE PontiTermici ADD COLUMN [VerificaMuffaUtente] BIT NOT NULL Default 0"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "ALTER TABLE PontiTermici ADD COLUMN [CalcoloMuffa] INT NOT NULL Default 0"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "ALTER TABLE PontiTermici ADD COLUMN [meseCritico] NVARCHAR(10) NOT NULL Default ''"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "ALTER TABLE PontiTermici ADD COLUMN [frsiMax] numeric(5, 3) NOT NULL Default 0"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "ALTER TABLE PontiTermici ADD COLUMN [frsi] numeric(5, 3) NOT NULL Default 0"
            cmd.ExecuteNonQuery()
            trans.Commit()
            Return True
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            trans.Rollback()
            Return False
        Finally
            cmd.Transaction = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Imports material rows from a side database named after the spreadsheet, so X.xlsx maps to
    ''' X.sdf in the archives folder. When that file is missing and isLogicalInterno(False) returns
    ''' True, it is first built from the spreadsheet; if it is still missing, the step rolls back
    ''' and fails.
    ''' </summary>
    Private Function AggiornamentoDBsqlce_v208(ByVal cmd As SqlServerCe.SqlCeCommand) As Boolean
        Dim trans As SqlServerCe.SqlCeTransaction = cmd.Connection.BeginTransaction(IsolationLevel.ReadCommitted)
        Dim fileXLS As String = IO.Path.Combine(Programma.Folder_Archivi, "casaclima.xlsx")
        Dim fileSDF As String = IO.Path.Combine(Programma.Folder_Archivi, IO.Path.GetFileNameWithoutExtension(fileXLS) & ".sdf")
        If Not IO.File.Exists(fileSDF) AndAlso Programma.isLogicalInterno(False) Then PreparaDbMaterialiXLS(fileXLS, "casaclima_db")
        ' The transaction is already open, so every early exit rolls it back before returning;
        ' otherwise the shared connection would keep an open transaction while later steps run.
        If Not IO.File.Exists(fileSDF) Then trans.Rollback() : Return False
        ' The side file is read through its own connection while the copies go through the shared
        ' transactional command, so the reader can stay open for the whole copy loop.
        Dim cnn As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnection(fileSDF)
        Try
            cmd.Transaction = trans
            Using cmdLettura As SqlServerCe.SqlCeCommand = cnn.CreateCommand
                cmdLettura.CommandText = "SELECT * FROM Materiali"
                Dim rs As SqlServerCe.SqlCeDataReader = cmdLettura.ExecuteReader
                While rs.Read
                    ' copiaSingoloRecord receives the current reader row and the transactional
                    ' command. Every import in this module passes True as its third argument.
                    Elementi.clCollezioneMateriali.copiaSingoloRecord(rs, cmd, True)
                End While
                rs.Close()
            End Using
            trans.Commit()
            ' After a successful commit the side file is deleted unless isLogicalInterno(False)
            ' returns True, in which case it is kept and the build step above is skipped next
            ' time.
            If Not Programma.isLogicalInterno(False) Then IO.File.Delete(fileSDF)
            Return True
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            trans.Rollback()
            Return False
        Finally
            cmd.Transaction = Nothing
            cnn.Close()
            cnn = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Runs a statement script from the templates folder inside one transaction; each non-empty
    ''' line must be one complete SQL statement. A missing script fails the step so it is retried
    ''' later. After commit the script is deleted, and a failed delete is only logged, so the step
    ''' still succeeds.
    ''' </summary>
    Private Function AggiornamentoDBsqlce_v209(ByVal cmd As SqlServerCe.SqlCeCommand) As Boolean
        Dim trans As SqlServerCe.SqlCeTransaction = cmd.Connection.BeginTransaction(IsolationLevel.ReadCommitted)
        Try
            Dim fileQuery As String = IO.Path.Combine(Programma.Folder_Templates, "qry_impianti.txt")
            If Not IO.File.Exists(fileQuery) Then trans.Rollback() : Return False
            Using reader As IO.StreamReader = My.Computer.FileSystem.OpenTextFileReader(fileQuery)
                Do Until reader.EndOfStream
                    Dim riga As String = reader.ReadLine
                    If riga <> "" Then
                        cmd.CommandText = riga
                        cmd.ExecuteNonQuery()
                    End If
                Loop
            End Using
            trans.Commit()
            Try
                IO.File.Delete(fileQuery)
            Catch exDelete As Exception
                LogWriter.Log.WriteException(exDelete)
            End Try
            Return True
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            trans.Rollback()
            Return False
        Finally
            cmd.Transaction = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Regenerates the fitting catalogue. It empties Curve and T, then inserts rows for each
    ''' material and metric size, plus inch sizes for the steel material only, and appends every
    ''' statement to a text file deleted at the start. With 4 materials, 16 metric sizes and 13 inch
    ''' sizes, each family yields 4 × 16 + 13 = 77 rows: six bend families give 462 Curve rows, four
    ''' branch families 308 T rows and two valve families 154 Rubinetti rows.
    ''' </summary>
    Private Function AggiornamentoDBsqlce_v209_T(ByVal cmd As SqlServerCe.SqlCeCommand) As Boolean
        Dim trans As SqlServerCe.SqlCeTransaction = cmd.Connection.BeginTransaction(IsolationLevel.ReadCommitted)
        Dim materiali As New List(Of String)
        materiali.AddRange({"Rame", "Acciaio", "PE", "PEX"})
        Dim diametri As New List(Of String)
        diametri.Add("8")
        diametri.Add("10")
        diametri.Add("12")
        diametri.Add("15")
        diametri.Add("16")
        diametri.Add("20")
        diametri.Add("25")
        diametri.Add("32")
        diametri.Add("40")
        diametri.Add("50")
        diametri.Add("65")
        diametri.Add("80")
        diametri.Add("90")
        diametri.Add("100")
        diametri.Add("125")
        diametri.Add("150")
        Dim pollici As New List(Of String)
        pollici.Add("3/8""")
        pollici.Add("1/2""")
        pollici.Add("3/4""")
        pollici.Add("1""")
        pollici.Add("1-1/4""")
        pollici.Add("1-1/2""")
        pollici.Add("2""")
        pollici.Add("2-1/2""")
        pollici.Add("3""")
        pollici.Add("3-1/2""")
        pollici.Add("4""")
        pollici.Add("5""")
        pollici.Add("6""")
        Try
            cmd.Transaction = trans
            Dim diam As Single
            ' The column list fixes the order of every VALUES tuple below: brand, model,
            ' description, numeric diameter, material, bend type code, getdate() timestamp, new
            ' GUID, csi, code, size label and the fixed autore value.
            Dim sqlInsert As String = "INSERT INTO Curve (marca,modello,descrizione,diametro,materiale,tipocurva,datamodifica,guid,csi,codice,diametrocommerciale,autore)  VALUES "
            cmd.CommandText = "DELETE FROM Curve"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "DELETE FROM T"
            cmd.ExecuteNonQuery()
            Dim conta As Integer
            Dim csi As String
            Dim fileLog As String = "C:\Users\devuser\Documents\My TERMOLOG 15\Templates\qry_impianti.txt"
            If IO.File.Exists(fileLog) Then IO.File.Delete(fileLog)
            ' The brand is kept with its surrounding quotes, so it is concatenated straight into
            ' the VALUES text rather than passed as a Format slot.
            Dim marca As String = "'Caleffi (quaderno 1)'"

            'curve strette a 90°
            For Each materiale As String In materiali
                For Each diametro As String In diametri
                    diam = CSng(diametro)
                    ' Select Case True picks the first band whose test holds: up to 16, above 16
                    ' to 28, above 28 to 54, and above 54. Example: "20" parses to 20 and lands in
                    ' the second band, and "65" falls to Case Else.
                    Select Case True
                        Case diam <= 16
                            csi = "2"
                        Case diam > 16 And diam <= 28
                            csi = "1.5"
                        Case diam > 28 And diam <= 54
                            csi = "1.0"
                        Case Else
                            csi = "0.8"
                    End Select
                    ' Format slots: {0} is the numeric diameter from GetDiametro, used both for
                    ' the diametro column and in the code, {1} the material, {2} a fresh GUID, {3}
                    ' csi written unquoted, and {4} the size shown with " mm". Example: size "32"
                    ' in this family gives code CRV90-32.
                    cmd.CommandText = sqlInsert & String.Format("(" & marca & ",'Curva stretta a 90° con r/d=1.5','Curva stretta a 90°',{0},'{1}',5,getdate(),'{2}',{3},'CRV90-{0}','{4} mm',47927)", GetDiametro(diametro), materiale, Guid.NewGuid.ToString, csi, diametro, diametro)
                    ' WriteAllText with append set adds each executed statement as one line, which
                    ' is the one-statement-per-line layout that AggiornamentoDBsqlce_v209
                    ' executes.
                    My.Computer.FileSystem.WriteAllText(fileLog, cmd.CommandText & vbCrLf, True)
                    cmd.ExecuteNonQuery()
                Next
                If materiale = "Acciaio" Then
                    ' Inch sizes are banded by list position rather than by value, and the first
                    ' matching Case wins where ranges overlap at 4. So positions 0–1 take the
                    ' first band, 2–4 the second, 5–6 the third, and 7 on the last. Example:
                    ' 1-1/4" is position 4, takes the second band, and GetDiametro maps it to 32,
                    ' giving code CRV90P-32.
                    conta = 0
                    For Each pollice As String In pollici
                        Select Case True
                            Case conta < 2
                                csi = "2"
                            Case conta >= 2 And conta <= 4
                                csi = "1.5"
                            Case conta >= 4 And conta <= 6
                                csi = "1.0"
                            Case Else
                                csi = "0.8"
                        End Select
                        cmd.CommandText = sqlInsert & String.Format("(" & marca & ",'Curva stretta a 90° con r/d=1.5','Curva stretta a 90°',{0},'{1}',5,getdate(),'{2}',{3},'CRV90P-{0}','{4}',47927)", GetDiametro(pollice), materiale, Guid.NewGuid.ToString, csi, pollice, pollice)
                        My.Computer.FileSystem.WriteAllText(fileLog, cmd.CommandText & vbCrLf, True)
                        cmd.ExecuteNonQuery()
                        conta += 1
                    Next
                End If
            Next

            'curve normali a 90°
            For Each materiale As String In materiali
                For Each diametro As String In diametri
                    diam = CSng(diametro)
                    Select Case True
                        Case diam <= 16
                            csi = "1.5"
                        Case diam > 16 And diam <= 28
                            csi = "1.0"
                        Case diam > 28 And diam <= 54
                            csi = "0.5"
                        Case Else
                            csi = "0.4"
                    End Select
                    ' Normal 90° bends use lower csi bands and bend type code 1 but otherwise
                    ' repeat the loop above.
                    cmd.CommandText = sqlInsert & String.Format("(" & marca & ",'Curva normale a 90° con r/d=2.5','Curva normale a 90°',{0},'{1}',1,getdate(),'{2}',{3},'CRVN90-{0}','{4} mm',47927)", GetDiametro(diametro), materiale, Guid.NewGuid.ToString, csi, diametro, diametro)
                    My.Computer.FileSystem.WriteAllText(fileLog, cmd.CommandText & vbCrLf, True)
                    cmd.ExecuteNonQuery()
                Next
                If materiale = "Acciaio" Then
                    conta = 0
                    For Each pollice As String In pollici
                        Select Case True
                            Case conta < 2
                                csi = "1.5"
                            Case conta >= 2 And conta <= 4
                                csi = "1.0"
                            ' The third Case and Case Else both give 0.5, so every inch size from
                            ' position 5 onward shares one value.
                            Case conta >= 4 And conta <= 6
                                csi = "0.5"
                            Case Else
                                csi = "0.5"
                        End Select
                        cmd.CommandText = sqlInsert & String.Format("(" & marca & ",'Curva normale a 90° con r/d=2.5','Curva normale a 90°',{0},'{1}',1,getdate(),'{2}',{3},'CRVN90P-{0}','{4}',47927)", GetDiametro(pollice), materiale, Guid.NewGuid.ToString, csi, pollice, pollice)
                        My.Computer.FileSystem.WriteAllText(fileLog, cmd.CommandText & vbCrLf, True)
                        cmd.ExecuteNonQuery()
                        conta += 1
                    Next
                End If
            Next

            'curve larghe a 90°
            For Each materiale As String In materiali
                For Each diametro As String In diametri
                    diam = CSng(diametro)
                    Select Case True
                        Case diam <= 16
                            csi = "1.0"
                        Case diam > 16 And diam <= 28
                            csi = "0.5"
                        Case diam > 28 And diam <= 54
                            csi = "0.3"
                        Case Else
                            csi = "0.3"
                    End Select
                    ' Wide 90° bends use bend type code 6, and csi 0.3 covers both the third band
                    ' and the else band, so every size above 28 gets the same value.
                    cmd.CommandText = sqlInsert & String.Format("(" & marca & ",'Curva larga a 90° con r/d>1.5','Curva larga a 90°',{0},'{1}',6,getdate(),'{2}',{3},'CRVL90-{0}','{4} mm',47927)", GetDiametro(diametro), materiale, Guid.NewGuid.ToString, csi, diametro, diametro)
                    My.Computer.FileSystem.WriteAllText(fileLog, cmd.CommandText & vbCrLf, True)
                    cmd.ExecuteNonQuery()
                Next
                If materiale = "Acciaio" Then
                    conta = 0
                    For Each pollice As String In pollici
                        Select Case True
                            Case conta < 2
                                csi = "1.0"
                            Case conta >= 2 And conta <= 4
                                csi = "0.5"
                            Case conta >= 4 And conta <= 6
                                csi = "0.3"
                            Case Else
                                csi = "0.3"
                        End Select
                        cmd.CommandText = sqlInsert & String.Format("(" & marca & ",'Curva larga a 90° con r/d>1.5','Curva larga a 90°',{0},'{1}',6,getdate(),'{2}',{3},'CRVL90P-{0}','{4}',47927)", GetDiametro(pollice), materiale, Guid.NewGuid.ToString, csi, pollice, pollice)
                        My.Computer.FileSystem.WriteAllText(fileLog, cmd.CommandText & vbCrLf, True)
                        cmd.ExecuteNonQuery()
                        conta += 1
                    Next
                End If
            Next

            'curve strette a U
            For Each materiale As String In materiali
                For Each diametro As String In diametri
                    diam = CSng(diametro)
                    Select Case True
                        Case diam <= 16
                            csi = "2.5"
                        Case diam > 16 And diam <= 28
                            csi = "2.0"
                        Case diam > 28 And diam <= 54
                            csi = "1.5"
                        Case Else
                            csi = "1.0"
                    End Select
                    ' U-bend families use type codes 3, 4 and 2 below, each with its own csi bands
                    ' and code prefix, and the same inch-position banding.
                    cmd.CommandText = sqlInsert & String.Format("(" & marca & ",'Curva stretta a U con r/d=1.5','Curva stretta a U',{0},'{1}',3,getdate(),'{2}',{3},'CRVU-{0}','{4} mm',47927)", GetDiametro(diametro), materiale, Guid.NewGuid.ToString, csi, diametro, diametro)
                    My.Computer.FileSystem.WriteAllText(fileLog, cmd.CommandText & vbCrLf, True)
                    cmd.ExecuteNonQuery()
                Next
                If materiale = "Acciaio" Then
                    conta = 0
                    For Each pollice As String In pollici
                        Select Case True
                            Case conta < 2
                                csi = "2.5"
                            Case conta >= 2 And conta <= 4
                                csi = "2.0"
                            Case conta >= 4 And conta <= 6
                                csi = "1.5"
                            Case Else
                                csi = "1.0"
                        End Select
                        cmd.CommandText = sqlInsert & String.Format("(" & marca & ",'Curva stretta a U con r/d=1.5','Curva stretta a U',{0},'{1}',3,getdate(),'{2}',{3},'CRVUP-{0}','{4}',47927)", GetDiametro(pollice), materiale, Guid.NewGuid.ToString, csi, pollice, pollice)
                        My.Computer.FileSystem.WriteAllText(fileLog, cmd.CommandText & vbCrLf, True)
                        cmd.ExecuteNonQuery()
                        conta += 1
                    Next
                End If
            Next

            'curve normali a U
            For Each materiale As String In materiali
                For Each diametro As String In diametri
                    diam = CSng(diametro)
                    Select Case True
                        Case diam <= 16
                            csi = "2.0"
                        Case diam > 16 And diam <= 28
                            csi = "1.5"
                        Case diam > 28 And diam <= 54
                            csi = "0.8"
                        Case Else
                            csi = "0.5"
                    End Select
                    cmd.CommandText = sqlInsert & String.Format("(" & marca & ",'Curva normale a U con r/d=2.5','Curva normale a U',{0},'{1}',4,getdate(),'{2}',{3},'CRVUN-{0}','{4} mm',47927)", GetDiametro(diametro), materiale, Guid.NewGuid.ToString, csi, diametro, diametro)
                    My.Computer.FileSystem.WriteAllText(fileLog, cmd.CommandText & vbCrLf, True)
                    cmd.ExecuteNonQuery()
                Next
                If materiale = "Acciaio" Then
                    conta = 0
                    For Each pollice As String In pollici
                        Select Case True
                            Case conta < 2
                                csi = "2.0"
                            Case conta >= 2 And conta <= 4
                                csi = "1.5"
                            Case conta >= 4 And conta <= 6
                                csi = "0.8"
                            Case Else
                                csi = "0.5"
                        End Select
                        cmd.CommandText = sqlInsert & String.Format("(" & marca & ",'Curva normale a U con r/d=2.5','Curva normale a U',{0},'{1}',4,getdate(),'{2}',{3},'CRVUNP-{0}','{4}',47927)", GetDiametro(pollice), materiale, Guid.NewGuid.ToString, csi, pollice, pollice)
                        My.Computer.FileSystem.WriteAllText(fileLog, cmd.CommandText & vbCrLf, True)
                        cmd.ExecuteNonQuery()
                        conta += 1
                    Next
                End If
            Next

            'curve larghe a U
            For Each materiale As String In materiali
                For Each diametro As String In diametri
                    diam = CSng(diametro)
                    Select Case True
                        Case diam <= 16
                            csi = "1.5"
                        Case diam > 16 And diam <= 28
                            csi = "0.8"
                        Case diam > 28 And diam <= 54
                            csi = "0.4"
                        Case Else
                            csi = "0.4"
                    End Select
                    cmd.CommandText = sqlInsert & String.Format("(" & marca & ",'Curva larga a U con r/d>3.5','Curva larga a U',{0},'{1}',2,getdate(),'{2}',{3},'CRVUL-{0}','{4} mm',47927)", GetDiametro(diametro), materiale, Guid.NewGuid.ToString, csi, diametro, diametro)
                    My.Computer.FileSystem.WriteAllText(fileLog, cmd.CommandText & vbCrLf, True)
                    cmd.ExecuteNonQuery()
                Next
                If materiale = "Acciaio" Then
                    conta = 0
                    For Each pollice As String In pollici
                        Select Case True
                            Case conta < 2
                                csi = "1.5"
                            Case conta >= 2 And conta <= 4
                                csi = "0.8"
                            Case conta >= 4 And conta <= 6
                                csi = "0.4"
                            Case Else
                                csi = "0.4"
                        End Select
                        cmd.CommandText = sqlInsert & String.Format("(" & marca & ",'Curva larga a U con r/d>3.5','Curva larga a U',{0},'{1}',2,getdate(),'{2}',{3},'CRVULP-{0}','{4}',47927)", GetDiametro(pollice), materiale, Guid.NewGuid.ToString, csi, pollice, pollice)
                        My.Computer.FileSystem.WriteAllText(fileLog, cmd.CommandText & vbCrLf, True)
                        cmd.ExecuteNonQuery()
                        conta += 1
                    Next
                End If
            Next

            ' T rows use the same layout without a bend type column. Each branch family below has
            ' one fixed csi for every size, so no banding is needed.
            sqlInsert = "INSERT INTO T (marca,modello,descrizione,diametro,materiale,datamodifica,guid,csi,codice,diametrocommerciale,autore)  VALUES "

            'diramazioni semplici con T a squadra
            For Each materiale As String In materiali
                For Each diametro As String In diametri
                    csi = "1.0"
                    cmd.CommandText = sqlInsert & String.Format("(" & marca & ",'Diramazione semplice con T a squadra','Diramazione semplice con T a squadra',{0},'{1}',getdate(),'{2}',{3},'Tssq-{0}','{4} mm',47927)", GetDiametro(diametro), materiale, Guid.NewGuid.ToString, csi, diametro, diametro)
                    My.Computer.FileSystem.WriteAllText(fileLog, cmd.CommandText & vbCrLf, True)
                    cmd.ExecuteNonQuery()
                Next
                If materiale = "Acciaio" Then
                    For Each pollice As String In pollici
                        csi = "1.0"
                        cmd.CommandText = sqlInsert & String.Format("(" & marca & ",'Diramazione semplice con T a squadra','Diramazione semplice con T a squadra',{0},'{1}',getdate(),'{2}',{3},'TssqP-{0}','{4}',47927)", GetDiametro(pollice), materiale, Guid.NewGuid.ToString, csi, pollice, pollice)
                        My.Computer.FileSystem.WriteAllText(fileLog, cmd.CommandText & vbCrLf, True)
                        cmd.ExecuteNonQuery()
                    Next
                End If
            Next

            'diramazioni doppie con T a squadra
            For Each materiale As String In materiali
                For Each diametro As String In diametri
                    csi = "3.0"
                    cmd.CommandText = sqlInsert & String.Format("(" & marca & ",'Diramazione doppia con T a squadra','Diramazione doppia con T a squadra',{0},'{1}',getdate(),'{2}',{3},'Tsq-{0}','{4} mm',47927)", GetDiametro(diametro), materiale, Guid.NewGuid.ToString, csi, diametro, diametro)
                    My.Computer.FileSystem.WriteAllText(fileLog, cmd.CommandText & vbCrLf, True)
                    cmd.ExecuteNonQuery()
                Next
                If materiale = "Acciaio" Then
                    For Each pollice As String In pollici
                        csi = "3.0"
                        cmd.CommandText = sqlInsert & String.Format("(" & marca & ",'Diramazione doppia con T a squadra','Diramazione doppia con T a squadra',{0},'{1}',getdate(),'{2}',{3},'TsqP-{0}','{4}',47927)", GetDiametro(pollice), materiale, Guid.NewGuid.ToString, csi, pollice, pollice)
                        My.Computer.FileSystem.WriteAllText(fileLog, cmd.CommandText & vbCrLf, True)
                        cmd.ExecuteNonQuery()
                    Next
                End If
            Next

            'diramazioni semplici con angolo inclinato
            For Each materiale As String In materiali
                For Each diametro As String In diametri
                    csi = "0.5"
                    cmd.CommandText = sqlInsert & String.Format("(" & marca & ",'Diramazione semplice con angolo inclinato','Diramazione semplice con angolo inclinato',{0},'{1}',getdate(),'{2}',{3},'Tsiq-{0}','{4} mm',47927)", GetDiametro(diametro), materiale, Guid.NewGuid.ToString, csi, diametro, diametro)
                    My.Computer.FileSystem.WriteAllText(fileLog, cmd.CommandText & vbCrLf, True)
                    cmd.ExecuteNonQuery()
                Next
                If materiale = "Acciaio" Then
                    For Each pollice As String In pollici
                        csi = "0.5"
                        cmd.CommandText = sqlInsert & String.Format("(" & marca & ",'Diramazione semplice con angolo inclinato','Diramazione semplice con angolo inclinato',{0},'{1}',getdate(),'{2}',{3},'TsiqP-{0}','{4}',47927)", GetDiametro(pollice), materiale, Guid.NewGuid.ToString, csi, pollice, pollice)
                        My.Computer.FileSystem.WriteAllText(fileLog, cmd.CommandText & vbCrLf, True)
                        cmd.ExecuteNonQuery()
                    Next
                End If
            Next

            'diramazioni semplici con curve ad invito
            For Each materiale As String In materiali
                For Each diametro As String In diametri
                    csi = "2.0"
                    cmd.CommandText = sqlInsert & String.Format("(" & marca & ",'Diramazione semplice con curve ad invito','Diramazione semplice con curve ad invito',{0},'{1}',getdate(),'{2}',{3},'Tsciq-{0}','{4} mm',47927)", GetDiametro(diametro), materiale, Guid.NewGuid.ToString, csi, diametro, diametro)
                    My.Computer.FileSystem.WriteAllText(fileLog, cmd.CommandText & vbCrLf, True)
                    cmd.ExecuteNonQuery()
                Next
                If materiale = "Acciaio" Then
                    For Each pollice As String In pollici
                        csi = "2.0"
                        cmd.CommandText = sqlInsert & String.Format("(" & marca & ",'Diramazione semplice con curve ad invito','Diramazione semplice con curve ad invito',{0},'{1}',getdate(),'{2}',{3},'TsciqP-{0}','{4}',47927)", GetDiametro(pollice), materiale, Guid.NewGuid.ToString, csi, pollice, pollice)
                        My.Computer.FileSystem.WriteAllText(fileLog, cmd.CommandText & vbCrLf, True)
                        cmd.ExecuteNonQuery()
                    Next
                End If
            Next

            ' Valve rows append a TipoRubinetto value of 1 to every VALUES list. Unlike Curve and
            ' T, this table is not emptied first.
            sqlInsert = "INSERT INTO Rubinetti (marca,modello,descrizione,diametro,materiale,datamodifica,guid,csi,codice,diametrocommerciale,autore,TipoRubinetto)  VALUES "

            'valvole di intercettazione diritte
            For Each materiale As String In materiali
                For Each diametro As String In diametri
                    diam = CSng(diametro)
                    Select Case True
                        Case diam <= 16
                            csi = "10.0"
                        Case diam > 16 And diam <= 28
                            csi = "8.0"
                        Case diam > 28 And diam <= 54
                            csi = "7.0"
                        Case Else
                            csi = "6.0"
                    End Select
                    cmd.CommandText = sqlInsert & String.Format("(" & marca & ",'Valvola di intercettazione diritta','Valvola di intercettazione diritta',{0},'{1}',getdate(),'{2}',{3},'RD-{0}','{4} mm',47927,1)", GetDiametro(diametro), materiale, Guid.NewGuid.ToString, csi, diametro, diametro)
                    My.Computer.FileSystem.WriteAllText(fileLog, cmd.CommandText & vbCrLf, True)
                    cmd.ExecuteNonQuery()
                Next
                If materiale = "Acciaio" Then
                    conta = 0
                    For Each pollice As String In pollici
                        Select Case True
                            Case conta < 2
                                csi = "10.0"
                            Case conta >= 2 And conta <= 4
                                csi = "8.0"
                            Case conta >= 4 And conta <= 6
                                csi = "7.0"
                            Case Else
                                csi = "6.0"
                        End Select
                        cmd.CommandText = sqlInsert & String.Format("(" & marca & ",'Valvola di intercettazione diritta','Valvola di intercettazione diritta',{0},'{1}',getdate(),'{2}',{3},'RDP-{0}','{4}',47927,1)", GetDiametro(pollice), materiale, Guid.NewGuid.ToString, csi, pollice, pollice)
                        My.Computer.FileSystem.WriteAllText(fileLog, cmd.CommandText & vbCrLf, True)
                        cmd.ExecuteNonQuery()
                        conta += 1
                    Next
                End If
            Next

            'valvole di intercettazione inclinate
            For Each materiale As String In materiali
                For Each diametro As String In diametri
                    diam = CSng(diametro)
                    Select Case True
                        Case diam <= 16
                            csi = "5.0"
                        Case diam > 16 And diam <= 28
                            csi = "4.0"
                        Case diam > 28 And diam <= 54
                            csi = "3.0"
                        Case Else
                            csi = "3.0"
                    End Select
                    cmd.CommandText = sqlInsert & String.Format("(" & marca & ",'Valvola di intercettazione inclinata','Valvola di intercettazione inclinata',{0},'{1}',getdate(),'{2}',{3},'RI-{0}','{4} mm',47927,1)", GetDiametro(diametro), materiale, Guid.NewGuid.ToString, csi, diametro, diametro)
                    My.Computer.FileSystem.WriteAllText(fileLog, cmd.CommandText & vbCrLf, True)
                    cmd.ExecuteNonQuery()
                Next
                If materiale = "Acciaio" Then
                    conta = 0
                    For Each pollice As String In pollici
                        Select Case True
                            Case conta < 2
                                csi = "5.0"
                            Case conta >= 2 And conta <= 4
                                csi = "4.0"
                            Case conta >= 4 And conta <= 6
                                csi = "3.0"
                            Case Else
                                csi = "3.0"
                        End Select
                        cmd.CommandText = sqlInsert & String.Format("(" & marca & ",'Valvola di intercettazione inclinata','Valvola di intercettazione inclinata',{0},'{1}',getdate(),'{2}',{3},'RIP-{0}','{4}',47927,1)", GetDiametro(pollice), materiale, Guid.NewGuid.ToString, csi, pollice, pollice)
                        My.Computer.FileSystem.WriteAllText(fileLog, cmd.CommandText & vbCrLf, True)
                        cmd.ExecuteNonQuery()
                        conta += 1
                    Next
                End If
            Next

            ' The DELETEs and all inserts commit together, and any failure rolls them all back,
            ' leaving the previous catalogue in place. The text file is outside the transaction
            ' and keeps whatever lines were written.
            trans.Commit()
            Return True
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            trans.Rollback()
            Return False
        Finally
            cmd.Transaction = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Converts a size label to a number. It removes "mm" and trims, maps listed inch designations
    ''' to fixed values (several spellings for each fractional one), and parses anything else as a
    ''' number after removing spaces. Example: " 25 mm" gives 25, and both 1 1/4" and 1-1/4" give
    ''' 32. If the final conversion fails, Resume Next ends the function without a Return value, so
    ''' it yields 0.
    ''' </summary>
    Public Function GetDiametro(ByVal diametro As String) As Double
        On Error Resume Next
        diametro = Replace(diametro, "mm", "")
        diametro = diametro.Trim
        Select Case diametro
            Case "1/8"""
                Return 6
            Case "1/4"""
                Return 8
            Case "3/8"""
                Return 10
            Case "1/2"""
                Return 15
            Case "3/4"""
                Return 20
            Case "1"""
                Return 25
            Case "1-1/4""", "1 1/4""", "1"" 1/4", "1""-1/4"
                Return 32
            Case "1-1/2""", "1 1/2""", "1"" 1/2", "1""-1/2"
                Return 40
            Case "2"""
                Return 50
            Case "2-1/2""", "2 1/2""", "2"" 1/2", "2""-1/2"
                Return 65
            Case "3"""
                Return 80
            Case "3-1/2""", "3 1/2""", "3"" 1/2", "3""-1/2"
                Return 90
            Case "4"""
                Return 100
            Case "5"""
                Return 125
            Case "6"""
                Return 150
            Case "7"""
                Return 175
            Case "8"""
                Return 200
            Case "9"""
                Return 225
            Case "10"""
                Return 250
            Case "12"""
                Return 300
            Case "14"""
                Return 350
            Case "16"""
                Return 400
            Case "18"""
                Return 450
            Case "20"""
                Return 500
            Case "24"""
                Return 600
        End Select
        ' Spaces are removed only on the numeric path, so "1 000" parses as 1000. CDbl uses the
        ' current culture's decimal separator.
        diametro = Replace(diametro, " ", "")
        Return CDbl(diametro)
    End Function

    ''' <summary>
    ''' Same import pattern as step 208, but the side file is built from a different spreadsheet
    ''' through its worksheet Foglio1.
    ''' </summary>
    Private Function AggiornamentoDBsqlce_v211(ByVal cmd As SqlServerCe.SqlCeCommand) As Boolean
        Dim trans As SqlServerCe.SqlCeTransaction = cmd.Connection.BeginTransaction(IsolationLevel.ReadCommitted)
        Dim fileXLS As String = IO.Path.Combine(Programma.Folder_Archivi, "ursa_ytong_isolmant.xlsx")
        Dim fileSDF As String = IO.Path.Combine(Programma.Folder_Archivi, IO.Path.GetFileNameWithoutExtension(fileXLS) & ".sdf")
        If Not IO.File.Exists(fileSDF) AndAlso Programma.isLogicalInterno(False) Then PreparaDbMaterialiXLS(fileXLS, "Foglio1")
        If Not IO.File.Exists(fileSDF) Then trans.Rollback() : Return False
        Dim cnn As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnection(fileSDF)
        Try
            cmd.Transaction = trans
            Using cmdLettura As SqlServerCe.SqlCeCommand = cnn.CreateCommand
                cmdLettura.CommandText = "SELECT * FROM Materiali"
                Dim rs As SqlServerCe.SqlCeDataReader = cmdLettura.ExecuteReader
                While rs.Read
                    Elementi.clCollezioneMateriali.copiaSingoloRecord(rs, cmd, True)
                End While
                rs.Close()
            End Using
            trans.Commit()
            If Not Programma.isLogicalInterno(False) Then IO.File.Delete(fileSDF)
            Return True
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            trans.Rollback()
            Return False
        Finally
            cmd.Transaction = Nothing
            cnn.Close()
            cnn = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Adds each of two study titles to TitoloStudio only when an exact-title lookup finds no row;
    ''' ExecuteScalar returns Nothing when nothing matches. The insert goes through a data-access
    ''' class given the archive file name, and a result not above zero fails the step.
    ''' </summary>
    Private Function AggiornamentoDBsqlce_v212(ByVal cmd As SqlServerCe.SqlCeCommand, ByVal nomeDB As String) As Boolean
        Try
            Dim risultato As Object = Nothing
            Dim titolo As String = "Diploma di tecnico superiore - Area efficienza energetica"
            cmd.CommandText = String.Format("SELECT IDTitolo FROM {0} WHERE {1} = '{2}'", "TitoloStudio", "Titolo", titolo)
            risultato = cmd.ExecuteScalar
            If risultato Is Nothing Then
                If Not ArchivioGenerale.DAAnagrafica.InsertNewTitoloStudio(nomeDB, titolo) > 0 Then Return False
            End If

            ' risultato is cleared before the second lookup, so its test depends only on the new
            ' query.
            risultato = Nothing
            titolo = "Laurea magistrale in scienze e tecnologie della chimica industriale"
            cmd.CommandText = String.Format("SELECT IDTitolo FROM {0} WHERE {1} = '{2}'", "TitoloStudio", "Titolo", titolo)
            risultato = cmd.ExecuteScalar
            If risultato Is Nothing Then
                If Not ArchivioGenerale.DAAnagrafica.InsertNewTitoloStudio(nomeDB, titolo) > 0 Then Return False
            End If

            Return True
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sets a municipality flag from a list of codes in a text file in the INI folder. It adds the
    ''' flag column, then sets it to 1 for each code, all in one transaction. The step commits only
    ''' when every line of the file updated exactly one row.
    ''' </summary>
    Private Function AggiornamentoDBsqlce_v213(ByVal cmd As SqlServerCe.SqlCeCommand) As Boolean
        Dim trans As SqlServerCe.SqlCeTransaction = cmd.Connection.BeginTransaction(IsolationLevel.ReadCommitted)
        Try
            Dim fileComuni As String = IO.Path.Combine(Programma.Folder_INI, "comuni_c2.txt")
            If Not IO.File.Exists(fileComuni) Then trans.Rollback() : Return False
            Dim righe As String() = IO.File.ReadAllLines(fileComuni)
            cmd.Transaction = trans
            ' This ALTER runs inside the transaction. If the column already exists it throws, and
            ' the whole step rolls back.
            cmd.CommandText = "ALTER TABLE Comune ADD COLUMN [Biomassa] BIT NOT NULL Default 0"
            cmd.ExecuteNonQuery()
            Dim aggiornati As Integer = 0
            For i As Integer = 0 To righe.Length - 1
                ' Reading stops at the first empty or non-numeric line, but the final check still
                ' compares against the full line count. Example: three codes followed by a blank
                ' line make four lines; at most three are counted, 3 <> 4, and everything rolls
                ' back.
                If String.IsNullOrEmpty(righe(i)) OrElse Not IsNumeric(righe(i)) Then Exit For
                cmd.CommandText = String.Format("UPDATE [Comune] SET [Biomassa]=1 WHERE istat = '{0}'", CInt(righe(i)))
                ' A code that matches no row or several rows is written to the console and left
                ' out of the count.
                If cmd.ExecuteNonQuery() <> 1 Then
                    Console.WriteLine(righe(i))
                Else
                    aggiornati += 1
                End If
            Next
            If aggiornati <> righe.Length Then
                ' The message box appears only when isLogicalInterno(False) returns True;
                ' otherwise the only sign of failure is the False result.
                If Programma.isLogicalInterno(False) Then MsgBox("errore di aggiornamento comuni", MsgBoxStyle.Critical, "ISLOGICAL")
                trans.Rollback()
                Return False
            End If
            trans.Commit()
            ' After commit the code file is deleted unless isLogicalInterno(False) returns True.
            If Not Programma.isLogicalInterno(False) Then IO.File.Delete(fileComuni)
            Return True
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            trans.Rollback()
            Return False
        Finally
            cmd.Transaction = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Revises existing materials from a side database, matched by GUID, after adding an integer id
    ''' column inside the transaction. The ALTER fails if the column already exists, which rolls the
    ''' whole step back.
    ''' </summary>
    Private Function AggiornamentoDBsqlce_v214(ByVal cmd As SqlServerCe.SqlCeCommand) As Boolean
        Dim trans As SqlServerCe.SqlCeTransaction = cmd.Connection.BeginTransaction(IsolationLevel.ReadCommitted)
        Dim fileXLS As String = IO.Path.Combine(Programma.Folder_Archivi, "casaclima_rev.xlsx")
        Dim fileSDF As String = IO.Path.Combine(Programma.Folder_Archivi, IO.Path.GetFileNameWithoutExtension(fileXLS) & ".sdf")
        If Not IO.File.Exists(fileSDF) AndAlso Programma.isLogicalInterno(False) Then PreparaDbMaterialiXLS(fileXLS, "casaclima_db")
        If Not IO.File.Exists(fileSDF) Then trans.Rollback() : Return False
        ' Slots: {0} is the GUID, {1} to {4} are numeric properties formatted with Str, and {5} is
        ' the id value. Str always writes a period and a leading space for non-negative values;
        ' Str(0.035) gives " .035", so the literal does not depend on regional settings.
        Dim sqlUpdate As String = "UPDATE [Materiali] SET [m]={1}, [lambdam]={2}, [MuA]={3}, [MuU]={4}, [IDCasaClima]={5}, [DataModifica]=GETDATE() WHERE GUID = '{0}'"
        Dim cnn As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnection(fileSDF)
        Try
            cmd.Transaction = trans
            cmd.CommandText = "ALTER TABLE Materiali ADD COLUMN [IDCasaClima] INT NOT NULL Default 0"
            cmd.ExecuteNonQuery()
            Using cmdLettura As SqlServerCe.SqlCeCommand = cnn.CreateCommand
                cmdLettura.CommandText = "SELECT * FROM Materiali"
                Dim rs As SqlServerCe.SqlCeDataReader = cmdLettura.ExecuteReader
                While rs.Read
                    cmd.CommandText = String.Format(sqlUpdate, rs("guid"), Str(rs("m")), Str(rs("lambdam")), Str(rs("MuA")), Str(rs("MuU")), rs("idCasaclima"))
                    ' A GUID matching no row, or several, only writes its description to the
                    ' console; the step still commits.
                    If cmd.ExecuteNonQuery() <> 1 Then Console.WriteLine(rs("Descrizione"))
                End While
                rs.Close()
            End Using
            trans.Commit()
            If Not Programma.isLogicalInterno(False) Then IO.File.Delete(fileSDF)
            Return True
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            trans.Rollback()
            Return False
        Finally
            cmd.Transaction = Nothing
            cnn.Close()
            cnn = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Creates the CanaliDaFumo table in a single statement inside a transaction, with an identity
    ''' primary key starting at 1 and defaults on most columns. If the table already exists, the
    ''' CREATE throws, the transaction rolls back and the step stays unrecorded.
    ''' </summary>
    Private Function AggiornamentoDBsqlce_v215(ByVal cmd As SqlServerCe.SqlCeCommand) As Boolean
        Dim trans As SqlServerCe.SqlCeTransaction = cmd.Connection.BeginTransaction(IsolationLevel.ReadCommitted)
        Try
            cmd.Transaction = trans
            Dim sql As New Text.StringBuilder
            sql.Append("CREATE TABLE [CanaliDaFumo]")
            sql.Append(" (")
            sql.Append("[IDCanaleFumo] Int Not NULL IDENTITY (1, 1) PRIMARY KEY,")
            sql.Append("[IDProduttore] Int Not NULL DEFAULT (0),")
            sql.Append("[Modello] NVARCHAR(255) Not NULL,")
            sql.Append("[Nome] NVARCHAR(255) Not NULL,")
            sql.Append("[Tipo] TINYINT Not NULL,")
            sql.Append("[Forma] TINYINT Not NULL,")
            sql.Append("[FiInt] numeric(18,12)  Not NULL DEFAULT (0),")
            sql.Append("[FiEst] numeric(18,12)  Not NULL DEFAULT (0),")
            sql.Append("[Spessore] numeric(18,12)  Not NULL DEFAULT (0),")
            sql.Append("[Resistenza] numeric(18,12)  Not NULL DEFAULT (0),")
            sql.Append("[Rugosita] numeric(18,12)  Not NULL DEFAULT (0),")
            sql.Append("[PressioneMax] numeric(18,12)  Not NULL DEFAULT (0),")
            sql.Append("[TemperaturaMax] numeric(18,12)  Not NULL DEFAULT (0),")
            sql.Append("[Materiale] TINYINT Not NULL,")
            sql.Append("[Strati] NVARCHAR(1000) Not NULL,")
            sql.Append("[Guid] NVARCHAR(68) Not NULL DEFAULT '',")
            sql.Append("[Cloud] BIT Not NULL DEFAULT (0),")
            sql.Append("[DataModifica] DateTime Not NULL DEFAULT GETDATE(),")
            sql.Append("[Autore] Int Not NULL DEFAULT (-1),")
            sql.Append("[Codice] NVARCHAR(255) Not NULL DEFAULT '',")
            sql.Append("[Percorso] NVARCHAR(255) Not NULL DEFAULT '',")
            sql.Append("[Visibile] BIT Not NULL DEFAULT (1),")
            sql.Append("[Bloccato] BIT Not NULL DEFAULT (0),")
            sql.Append("[Programma] TINYINT Not NULL DEFAULT (7),")
            sql.Append("[RicavatoDa] Int Not NULL DEFAULT (-1),")
            sql.Append("[Preferito] BIT Not NULL DEFAULT (0),")
            sql.Append("[note] NTEXT,")
            sql.Append("[Immagine] IMAGE")
            sql.Append(") ")
            cmd.CommandText = sql.ToString
            cmd.ExecuteNonQuery()
            trans.Commit()
            Return True
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            trans.Rollback()
            Return False
        Finally
            cmd.Transaction = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Adds a flag column and sets it to 1 for every municipality whose IDRegione is 4. Both
    ''' statements run in one transaction.
    ''' </summary>
    Private Function AggiornamentoDBsqlce_v216(ByVal cmd As SqlServerCe.SqlCeCommand) As Boolean
        Dim trans As SqlServerCe.SqlCeTransaction = cmd.Connection.BeginTransaction(IsolationLevel.ReadCommitted)
        Try
            cmd.Transaction = trans
            cmd.CommandText = "ALTER TABLE Comune ADD COLUMN [StazioneProvincia] BIT NOT NULL Default 0"
            cmd.ExecuteNonQuery()
            cmd.CommandText = String.Format("UPDATE [Comune] SET [StazioneProvincia]=1 WHERE IDRegione = {0}", 4)
            cmd.ExecuteNonQuery()
            trans.Commit()
            Return True
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            trans.Rollback()
            Return False
        Finally
            cmd.Transaction = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Imports generator rows into Caldaie from a side database. On the internal path that side
    ''' database is first built from a larger archive filtered by brand. Steps 218, 219 and 224
    ''' share this pattern: build if missing and allowed, fail if still missing, copy every Caldaie
    ''' row through the transaction, then delete the side file unless it is kept.
    ''' </summary>
    Private Function AggiornamentoDBsqlce_v217(ByVal cmd As SqlServerCe.SqlCeCommand) As Boolean
        Dim trans As SqlServerCe.SqlCeTransaction = cmd.Connection.BeginTransaction(IsolationLevel.ReadCommitted)
        Dim fileArchivio As String = IO.Path.Combine(Programma.Folder_Archivi, "ArchivioFONDITAL.sdf")
        Dim fileSDF As String = IO.Path.Combine(Programma.Folder_Archivi, "FONDITAL.sdf")
        If Not IO.File.Exists(fileSDF) AndAlso Programma.isLogicalInterno(False) Then PreparaDbGeneratori(fileArchivio, "FONDITAL", 0)
        If Not IO.File.Exists(fileSDF) Then trans.Rollback() : Return False
        Dim cnn As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnection(fileSDF)
        Try
            cmd.Transaction = trans
            CopiaSingoloRecordGeneratori(cnn, cmd)
            trans.Commit()
            If Not Programma.isLogicalInterno(False) Then IO.File.Delete(fileSDF)
            Return True
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            trans.Rollback()
            Return False
        Finally
            cmd.Transaction = Nothing
            ' ChiudiDB closes the side connection on every path, including after a failed copy.
            clHelperDBSqlCE.ChiudiDB(cnn)
        End Try
    End Function

    ''' <summary>
    ''' PreparaDbGeneratori names its output after the brand, so on the internal path the result is
    ''' renamed to the file this step reads. idMinimo 6980 leaves out source generators with smaller
    ''' ids.
    ''' </summary>
    Private Function AggiornamentoDBsqlce_v218(ByVal cmd As SqlServerCe.SqlCeCommand) As Boolean
        Dim trans As SqlServerCe.SqlCeTransaction = cmd.Connection.BeginTransaction(IsolationLevel.ReadCommitted)
        Dim fileArchivio As String = IO.Path.Combine(Programma.Folder_Archivi, "ArchivioDAIKIN.sdf")
        Dim fileSDF As String = IO.Path.Combine(Programma.Folder_Archivi, "DAIKIN ALTHERMA.sdf")
        If Not IO.File.Exists(fileSDF) AndAlso Programma.isLogicalInterno(False) Then
            PreparaDbGeneratori(fileArchivio, "DAIKIN", 6980)
            If IO.File.Exists(IO.Path.Combine(Programma.Folder_Archivi, "DAIKIN.sdf")) Then IO.File.Move(IO.Path.Combine(Programma.Folder_Archivi, "DAIKIN.sdf"), fileSDF)
        End If
        If Not IO.File.Exists(fileSDF) Then trans.Rollback() : Return False
        Dim cnn As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnection(fileSDF)
        Try
            cmd.Transaction = trans
            CopiaSingoloRecordGeneratori(cnn, cmd)
            trans.Commit()
            If Not Programma.isLogicalInterno(False) Then IO.File.Delete(fileSDF)
            Return True
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            trans.Rollback()
            Return False
        Finally
            cmd.Transaction = Nothing
            clHelperDBSqlCE.ChiudiDB(cnn)
        End Try
    End Function

    Private Function AggiornamentoDBsqlce_v219(ByVal cmd As SqlServerCe.SqlCeCommand) As Boolean
        Dim trans As SqlServerCe.SqlCeTransaction = cmd.Connection.BeginTransaction(IsolationLevel.ReadCommitted)
        Dim fileArchivio As String = IO.Path.Combine(Programma.Folder_Archivi, "ArchivioIMMERGAS.sdf")
        Dim fileSDF As String = IO.Path.Combine(Programma.Folder_Archivi, "IMMERGAS.sdf")
        If Not IO.File.Exists(fileSDF) AndAlso Programma.isLogicalInterno(False) Then PreparaDbGeneratori(fileArchivio, "IMMERGAS", 0)
        If Not IO.File.Exists(fileSDF) Then trans.Rollback() : Return False
        Dim cnn As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnection(fileSDF)
        Try
            cmd.Transaction = trans
            ' Rows of this brand with either of two Autore values are deleted first, so the import
            ' replaces them rather than adding rows beside them. The delete is part of the
            ' transaction and is undone if the copy fails.
            cmd.CommandText = "DELETE FROM Caldaie WHERE marca='IMMERGAS' AND (Autore='47927' or Autore='230256')"
            cmd.ExecuteNonQuery()
            CopiaSingoloRecordGeneratori(cnn, cmd)
            trans.Commit()
            If Not Programma.isLogicalInterno(False) Then IO.File.Delete(fileSDF)
            Return True
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            trans.Rollback()
            Return False
        Finally
            cmd.Transaction = Nothing
            clHelperDBSqlCE.ChiudiDB(cnn)
        End Try
    End Function

    ''' <summary>
    ''' Imports photovoltaic panels from four side databases, and all four must exist or the step
    ''' fails before any copy. The four copies share one transaction, so a failure in any of them
    ''' leaves none applied. The side files are deleted together only after commit unless kept.
    ''' </summary>
    Private Function AggiornamentoDBsqlce_v220(ByVal cmd As SqlServerCe.SqlCeCommand) As Boolean
        Dim trans As SqlServerCe.SqlCeTransaction = cmd.Connection.BeginTransaction(IsolationLevel.ReadCommitted)
        Dim fileViessmann As String = IO.Path.Combine(Programma.Folder_Archivi, "pannelli_viessmann.sdf")
        Dim sdfViessmann As String = IO.Path.Combine(Programma.Folder_Archivi, "VIESSMANN.sdf")
        If Not IO.File.Exists(sdfViessmann) AndAlso Programma.isLogicalInterno(False) Then PreparaDbPannelliFoto(fileViessmann, "VIESSMANN", 4553)
        If Not IO.File.Exists(sdfViessmann) Then trans.Rollback() : Return False

        Dim fileFuturaSun As String = IO.Path.Combine(Programma.Folder_Archivi, "pannelli_futurasun.sdf")
        Dim sdfFuturaSun As String = IO.Path.Combine(Programma.Folder_Archivi, "FuturaSun.sdf")
        If Not IO.File.Exists(sdfFuturaSun) AndAlso Programma.isLogicalInterno(False) Then PreparaDbPannelliFoto(fileFuturaSun, "FuturaSun", 0)
        If Not IO.File.Exists(sdfFuturaSun) Then trans.Rollback() : Return False

        Dim fileVGS As String = IO.Path.Combine(Programma.Folder_Archivi, "pannelli_VGS.sdf")
        Dim sdfVGS As String = IO.Path.Combine(Programma.Folder_Archivi, "VGS Italian PV Solutions.sdf")
        If Not IO.File.Exists(sdfVGS) AndAlso Programma.isLogicalInterno(False) Then PreparaDbPannelliFoto(fileVGS, "VGS Italian PV Solutions", 0)
        If Not IO.File.Exists(sdfVGS) Then trans.Rollback() : Return False

        Dim fileGeosolar As String = IO.Path.Combine(Programma.Folder_Archivi, "pannelli_geosolar.sdf")
        Dim sdfGeosolar As String = IO.Path.Combine(Programma.Folder_Archivi, "GEOSOLAR.sdf")
        If Not IO.File.Exists(sdfGeosolar) AndAlso Programma.isLogicalInterno(False) Then PreparaDbPannelliFoto(fileGeosolar, "GEOSOLAR", 0)
        If Not IO.File.Exists(sdfGeosolar) Then trans.Rollback() : Return False

        Dim cnnViessmann As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnection(sdfViessmann)
        Dim cnnFuturaSun As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnection(sdfFuturaSun)
        Dim cnnVGS As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnection(sdfVGS)
        Dim cnnGeosolar As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnection(sdfGeosolar)
        Try
            cmd.Transaction = trans
            CopiaSingoloRecordPannelliFoto(cnnViessmann, cmd)
            CopiaSingoloRecordPannelliFoto(cnnFuturaSun, cmd)
            CopiaSingoloRecordPannelliFoto(cnnVGS, cmd)
            CopiaSingoloRecordPannelliFoto(cnnGeosolar, cmd)
            trans.Commit()
            If Not Programma.isLogicalInterno(False) Then
                IO.File.Delete(sdfViessmann)
                IO.File.Delete(sdfFuturaSun)
                IO.File.Delete(sdfVGS)
                IO.File.Delete(sdfGeosolar)
            End If
            Return True
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            trans.Rollback()
            Return False
        Finally
            cmd.Transaction = Nothing
            clHelperDBSqlCE.ChiudiDB(cnnViessmann)
            clHelperDBSqlCE.ChiudiDB(cnnFuturaSun)
            clHelperDBSqlCE.ChiudiDB(cnnVGS)
            clHelperDBSqlCE.ChiudiDB(cnnGeosolar)
        End Try
    End Function

    ''' <summary>
    ''' Imports one photovoltaic and one solar-thermal side database. Both Prepara calls write to
    ''' the same brand-based file name, so each result is renamed at once. Otherwise the second call
    ''' would overwrite the first, since PreparaDbPerNuoveDistribuzioni copies over an existing
    ''' target.
    ''' </summary>
    Private Function AggiornamentoDBsqlce_v221(ByVal cmd As SqlServerCe.SqlCeCommand) As Boolean
        Dim trans As SqlServerCe.SqlCeTransaction = cmd.Connection.BeginTransaction(IsolationLevel.ReadCommitted)
        Dim fileFoto As String = IO.Path.Combine(Programma.Folder_Archivi, "atag_fv.sdf")
        Dim sdfFoto As String = IO.Path.Combine(Programma.Folder_Archivi, "ATAG sf.sdf")
        If Not IO.File.Exists(sdfFoto) AndAlso Programma.isLogicalInterno(False) Then
            PreparaDbPannelliFoto(fileFoto, "ATAG Italia srl", 0)
            If IO.File.Exists(IO.Path.Combine(Programma.Folder_Archivi, "ATAG Italia srl.sdf")) Then IO.File.Move(IO.Path.Combine(Programma.Folder_Archivi, "ATAG Italia srl.sdf"), sdfFoto)
        End If
        If Not IO.File.Exists(sdfFoto) Then trans.Rollback() : Return False

        Dim fileTermici As String = IO.Path.Combine(Programma.Folder_Archivi, "atag_ST.sdf")
        Dim sdfTermici As String = IO.Path.Combine(Programma.Folder_Archivi, "ATAG st.sdf")
        If Not IO.File.Exists(sdfTermici) AndAlso Programma.isLogicalInterno(False) Then
            PreparaDbPannelliTermici(fileTermici, "ATAG Italia srl", 0)
            If IO.File.Exists(IO.Path.Combine(Programma.Folder_Archivi, "ATAG Italia srl.sdf")) Then IO.File.Move(IO.Path.Combine(Programma.Folder_Archivi, "ATAG Italia srl.sdf"), sdfTermici)
        End If
        If Not IO.File.Exists(sdfTermici) Then trans.Rollback() : Return False

        Dim cnnFoto As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnection(sdfFoto)
        Dim cnnTermici As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnection(sdfTermici)
        Try
            cmd.Transaction = trans
            CopiaSingoloRecordPannelliFoto(cnnFoto, cmd)
            CopiaSingoloRecordPannelliTermici(cnnTermici, cmd)
            trans.Commit()
            If Not Programma.isLogicalInterno(False) Then
                IO.File.Delete(sdfFoto)
                IO.File.Delete(sdfTermici)
            End If
            Return True
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            trans.Rollback()
            Return False
        Finally
            cmd.Transaction = Nothing
            clHelperDBSqlCE.ChiudiDB(cnnFoto)
            clHelperDBSqlCE.ChiudiDB(cnnTermici)
        End Try
    End Function

    ''' <summary>
    ''' Writes fixed climate values for three municipalities, then adds a new municipality by
    ''' loading an existing one, setting its ID to 0 and giving it a new GUID, name, ISTAT code,
    ''' cadastral code and postcode before writing. The final UPDATE, matched by the new name, sets
    ''' its flags. No transaction is used, so earlier changes remain if a later call fails.
    ''' </summary>
    Private Function AggiornamentoDBsqlce_v222(ByVal cmd As SqlServerCe.SqlCeCommand) As Boolean
        Try
            cmd.CommandText = "UPDATE Comune SET trif = -5.2 WHERE Comune = 'San Fior'"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "UPDATE Comune SET Zona = 4, Gradigiorno = 2290 WHERE Comune = 'Pieve di Teco'"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "UPDATE Comune SET Zona = 4, Gradigiorno = 2105 WHERE Comune = 'Dego'"
            cmd.ExecuteNonQuery()

            Dim comune As New Elementi.Comune
            comune.RetrieveFromDbSqlCE("Trapani", cmd.Connection, True)
            comune.ID = 0
            comune.GUID = "0667656b-cea5-4663-bb5d-2514134996b4"
            comune.Nome = "Misiliscemi"
            comune.Istat = "81025"
            comune.CategoriaCatastale = "M432"
            comune.CAP = "91031"
            comune.WriteOnDB(String.Empty, cmd.Connection, False)
            cmd.CommandText = "UPDATE Comune SET Protetto=1, Calcolato=0, Autore=-1, RicavatoDa=-1 WHERE Comune = 'Misiliscemi'"
            cmd.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Shrinks six caldaie text columns by first cutting values longer than the new size, so the
    ''' ALTER does not meet longer data, and then altering the column. Three REAL columns with
    ''' default 0 are added afterwards. There is no transaction, so a failure part way leaves the
    ''' earlier columns already changed.
    ''' </summary>
    Private Function AggiornamentoDBsqlce_v223(ByVal cmd As SqlServerCe.SqlCeCommand) As Boolean
        Try
            Dim alterColumn As String = "ALTER TABLE caldaie ALTER COLUMN "
            ' Slots: {0} is the column, {1} the maximum length and {2} the start position. Most
            ' columns keep their first characters, but codice gets LEN(codice)-150+1 as its start
            ' and so keeps its last 150. Example: a 160-character codice starts at 11 and keeps
            ' characters 11 to 160.
            Dim tronca As String = "UPDATE caldaie SET {0} = SUBSTRING({0}, {2}, {1}) WHERE LEN({0}) > {1}"
            cmd.CommandText = String.Format(tronca, "materiale", 80, 1)
            cmd.ExecuteNonQuery()
            cmd.CommandText = alterColumn & "materiale  NVARCHAR(80)"
            cmd.ExecuteNonQuery()
            cmd.CommandText = String.Format(tronca, "note", 300, 1)
            cmd.ExecuteNonQuery()
            cmd.CommandText = alterColumn & "note NVARCHAR(300)"
            cmd.ExecuteNonQuery()
            cmd.CommandText = String.Format(tronca, "autore", 20, 1)
            cmd.ExecuteNonQuery()
            cmd.CommandText = alterColumn & "autore NVARCHAR(20)"
            cmd.ExecuteNonQuery()
            cmd.CommandText = String.Format(tronca, "codice", 150, "LEN(codice)-150+1")
            cmd.ExecuteNonQuery()
            cmd.CommandText = alterColumn & "codice NVARCHAR(150)"
            cmd.ExecuteNonQuery()
            cmd.CommandText = String.Format(tronca, "percorso", 150, 1)
            cmd.ExecuteNonQuery()
            cmd.CommandText = alterColumn & "percorso NVARCHAR(150)"
            cmd.ExecuteNonQuery()
            cmd.CommandText = String.Format(tronca, "ricavatoda", 150, 1)
            cmd.ExecuteNonQuery()
            cmd.CommandText = alterColumn & "ricavatoda NVARCHAR(150)"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "ALTER TABLE caldaie ADD COLUMN [kem] REAL NOT NULL Default 0"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "ALTER TABLE caldaie ADD COLUMN [fpnren] REAL NOT NULL Default 0"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "ALTER TABLE caldaie ADD COLUMN [fpren] REAL NOT NULL Default 0"
            cmd.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' PreparaDbGeneratori with an empty brand writes a.sdf, which is renamed to the file name this
    ''' step reads. idMinimo 7125 leaves out source generators with smaller ids.
    ''' </summary>
    Private Function AggiornamentoDBsqlce_v224(ByVal cmd As SqlServerCe.SqlCeCommand) As Boolean
        Dim trans As SqlServerCe.SqlCeTransaction = cmd.Connection.BeginTransaction(IsolationLevel.ReadCommitted)
        Dim fileArchivio As String = IO.Path.Combine(Programma.Folder_Archivi, "archiviogenerale_Generatori_224.sdf")
        Dim fileSDF As String = IO.Path.Combine(Programma.Folder_Archivi, "Generatori 224.sdf")
        If Not IO.File.Exists(fileSDF) AndAlso Programma.isLogicalInterno(False) Then
            PreparaDbGeneratori(fileArchivio, "", 7125)
            If IO.File.Exists(IO.Path.Combine(Programma.Folder_Archivi, "a.sdf")) Then IO.File.Move(IO.Path.Combine(Programma.Folder_Archivi, "a.sdf"), fileSDF)
        End If
        If Not IO.File.Exists(fileSDF) Then trans.Rollback() : Return False
        Dim cnn As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnection(fileSDF)
        Try
            cmd.Transaction = trans
            CopiaSingoloRecordGeneratori(cnn, cmd)
            trans.Commit()
            If Not Programma.isLogicalInterno(False) Then IO.File.Delete(fileSDF)
            Return True
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            trans.Rollback()
            Return False
        Finally
            cmd.Transaction = Nothing
            clHelperDBSqlCE.ChiudiDB(cnn)
        End Try
    End Function

    ''' <summary>
    ''' Copies pntarga into [100Pu1] where pntarga is positive and [100Pu1] is 0. Step 226 covers
    ''' the opposite case.
    ''' </summary>
    Private Function AggiornamentoDBsqlce_v225(ByVal cmd As SqlServerCe.SqlCeCommand) As Boolean
        Try
            cmd.CommandText = "UPDATE Caldaie SET [100Pu1]=pntarga WHERE Pntarga>0 AND [100Pu1]=0"
            cmd.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            Return False
        End Try
    End Function

    Private Function AggiornamentoDBsqlce_v226(ByVal cmd As SqlServerCe.SqlCeCommand) As Boolean
        Try
            cmd.CommandText = "UPDATE Caldaie SET pntarga=[100Pu1] WHERE [100Pu1]>0 AND Pntarga=0"
            cmd.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Creates two merged municipalities. For each, it loads an existing record by its old name,
    ''' sets ID to 0, renames it and writes it; it then sets the new records' codes and renames the
    ''' old records with a suffix. The loads use the old names, so the renames must follow both
    ''' writes. Any failed load or write returns False before the renames run, and no transaction is
    ''' used.
    ''' </summary>
    Private Function AggiornamentoDBsqlce_v227(ByVal cmd As SqlServerCe.SqlCeCommand) As Boolean
        Try
            cmd.CommandText = "UPDATE Comune SET CAP = '20005' WHERE Comune = 'Pogliano Milanese'"
            cmd.ExecuteNonQuery()

            Dim comune As New Elementi.Comune
            If Not comune.RetrieveFromDbSqlCE("Tonengo", cmd.Connection, True) Then Return False
            comune.ID = 0
            comune.Nome = "Moransengo-Tonengo"
            If Not comune.WriteOnDB(String.Empty, cmd.Connection, False) Then Return False

            If Not comune.RetrieveFromDbSqlCE("Bregano", cmd.Connection, True) Then Return False
            comune.ID = 0
            comune.Nome = "Bardello con Malgesso e Bregano"
            If Not comune.WriteOnDB(String.Empty, cmd.Connection, False) Then Return False

            ' The inner Try logs and returns False for failures in the rename phase, while the
            ' records already written stay in the table.
            Try
                cmd.CommandText = "UPDATE Comune SET Istat = 5122, Categoria_Catastale = 'M434', CAP = '14027', Abitanti = 394 WHERE Comune = 'Moransengo-Tonengo'"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "UPDATE Comune SET Comune = 'Moransengo (soppresso)' WHERE Comune = 'Moransengo'"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "UPDATE Comune SET Comune = 'Tonengo (soppresso)' WHERE Comune = 'Tonengo'"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "UPDATE Comune SET Istat = 12144, Categoria_Catastale = 'M433', CAP = '21009', Abitanti = 3617 WHERE Comune = 'Bardello con Malgesso e Bregano'"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "UPDATE Comune SET Comune = 'Bardello (soppresso)' WHERE Comune = 'Bardello'"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "UPDATE Comune SET Comune = 'Bregano (soppresso)' WHERE Comune = 'Bregano'"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "UPDATE Comune SET Comune = 'Malgesso (soppresso)' WHERE Comune = 'Malgesso'"
                cmd.ExecuteNonQuery()
                Return True
            Catch exUpdate As Exception
                LogWriter.Log.WriteException(exUpdate)
                Return False
            End Try
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sets tipologia to 4 for caldaie rows whose tipologia is -1 and whose sistemagenerazione is
    ''' 3; other rows are unaffected.
    ''' </summary>
    Private Function AggiornamentoDBsqlce_v228(ByVal cmd As SqlServerCe.SqlCeCommand) As Boolean
        Try
            cmd.CommandText = "UPDATE Caldaie SET tipologia=4 WHERE tipologia=-1 AND sistemagenerazione=3"
            cmd.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Fills SupAssorbente for panels where it is zero or negative. Rows are read through a
    ''' connection from getConnection() called without a file name, and written through the shared
    ''' transactional command.
    ''' </summary>
    Private Function AggiornamentoDBsqlce_v229(ByVal cmd As SqlServerCe.SqlCeCommand) As Boolean
        Dim trans As SqlServerCe.SqlCeTransaction = cmd.Connection.BeginTransaction(IsolationLevel.ReadCommitted)
        Dim sqlUpdate As String = "UPDATE PannelliFotovoltaici SET SupAssorbente={1} WHERE ID={0}"
        Dim cnn As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnection()
        Try
            cmd.Transaction = trans
            Using cmdLettura As SqlServerCe.SqlCeCommand = cnn.CreateCommand
                cmdLettura.CommandText = "SELECT ID,SupAssorbente,Base,Altezza FROM PannelliFotovoltaici WHERE SupAssorbente <= 0"
                Dim base, altezza, superficie As Double
                Dim rs As SqlServerCe.SqlCeDataReader = cmdLettura.ExecuteReader
                While rs.Read
                    base = CDbl(rs("Base"))
                    altezza = CDbl(rs("Altezza"))
                    ' Each dimension is divided by 1000, the two are multiplied, then multiplied
                    ' by 0.9 and rounded to three decimals. Example: Base 1000 and Altezza 1650
                    ' give 1 × 1.65 × 0.9 = 1.485.
                    superficie = base / 1000 * altezza / 1000 * 0.9
                    cmd.CommandText = String.Format(sqlUpdate, rs("ID"), Str(Math.Round(superficie, 3)))
                    cmd.ExecuteNonQuery()
                End While
                rs.Close()
            End Using
            trans.Commit()
            Return True
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            trans.Rollback()
            Return False
        Finally
            cmd.Transaction = Nothing
            cnn.Close()
            cnn = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Recomputes deltaa and deltau as 200 divided by MuA and MuU for materials with Tipo not 0 and
    ''' a positive value in the id column added by step 214. A zero or negative mu gives 500000
    ''' instead. Example: MuA 50 gives deltaa 4, and MuU 0 gives deltau 500000.
    ''' </summary>
    Private Function AggiornamentoDBsqlce_v230(ByVal cmd As SqlServerCe.SqlCeCommand) As Boolean
        Dim trans As SqlServerCe.SqlCeTransaction = cmd.Connection.BeginTransaction(IsolationLevel.ReadCommitted)
        Dim sqlUpdate As String = "UPDATE Materiali SET deltaa={1},deltau={2} WHERE IdMateriale={0}"
        Dim cnn As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnection()
        Try
            cmd.Transaction = trans
            Using cmdLettura As SqlServerCe.SqlCeCommand = cnn.CreateCommand
                cmdLettura.CommandText = "SELECT IdMateriale,MuA,MuU FROM Materiali WHERE IDCasaClima > 0 AND Tipo<>0"
                Dim muA, muU, deltaA, deltaU As Double
                Dim rs As SqlServerCe.SqlCeDataReader = cmdLettura.ExecuteReader
                While rs.Read
                    muA = CDbl(rs("MuA"))
                    If muA > 0 Then
                        deltaA = 200 / muA
                    Else
                        deltaA = 500000
                    End If
                    muU = CDbl(rs("MuU"))
                    If muU > 0 Then
                        deltaU = 200 / muU
                    Else
                        deltaU = 500000
                    End If
                    ' Str writes the decimal point regardless of regional settings, so the SQL
                    ' literals parse the same on every machine.
                    cmd.CommandText = String.Format(sqlUpdate, rs("IdMateriale"), Str(deltaA), Str(deltaU))
                    cmd.ExecuteNonQuery()
                End While
                rs.Close()
            End Using
            trans.Commit()
            Return True
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            trans.Rollback()
            Return False
        Finally
            cmd.Transaction = Nothing
            cnn.Close()
            cnn = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Multiplies [Capacità] by 4.184 for materials with one fixed Autore value and each listed
    ''' Norma, only where the value is below 1. Example: 0.24 becomes 1.00416. All sixteen updates
    ''' share one transaction.
    ''' </summary>
    Private Function AggiornamentoDBsqlce_v231(ByVal cmd As SqlServerCe.SqlCeCommand) As Boolean
        Dim trans As SqlServerCe.SqlCeTransaction = cmd.Connection.BeginTransaction(IsolationLevel.ReadCommitted)
        Dim sqlUpdate As String = "UPDATE Materiali SET [Capacità]=[Capacità]*4.184 WHERE Autore='107192' AND Norma='{0}' AND [Capacità]<1"
        Try
            cmd.Transaction = trans
            cmd.CommandText = String.Format(sqlUpdate, "URSA")
            cmd.ExecuteNonQuery()
            cmd.CommandText = String.Format(sqlUpdate, "STIFERITE")
            cmd.ExecuteNonQuery()
            cmd.CommandText = String.Format(sqlUpdate, "SOPREMA")
            cmd.ExecuteNonQuery()
            cmd.CommandText = String.Format(sqlUpdate, "YTONG")
            cmd.ExecuteNonQuery()
            cmd.CommandText = String.Format(sqlUpdate, "ROTHOBLAAS")
            cmd.ExecuteNonQuery()
            cmd.CommandText = String.Format(sqlUpdate, "PRIMATE")
            cmd.ExecuteNonQuery()
            cmd.CommandText = String.Format(sqlUpdate, "PORON")
            cmd.ExecuteNonQuery()
            cmd.CommandText = String.Format(sqlUpdate, "NATURALIA-BAU")
            cmd.ExecuteNonQuery()
            cmd.CommandText = String.Format(sqlUpdate, "KNAUF INSULATION")
            cmd.ExecuteNonQuery()
            cmd.CommandText = String.Format(sqlUpdate, "KERAKOLL")
            cmd.ExecuteNonQuery()
            cmd.CommandText = String.Format(sqlUpdate, "TECNASFALTI-ISOLMAN")
            cmd.ExecuteNonQuery()
            cmd.CommandText = String.Format(sqlUpdate, "INDEX")
            cmd.ExecuteNonQuery()
            cmd.CommandText = String.Format(sqlUpdate, "FERMACELL")
            cmd.ExecuteNonQuery()
            cmd.CommandText = String.Format(sqlUpdate, "EDILTEC")
            cmd.ExecuteNonQuery()
            cmd.CommandText = String.Format(sqlUpdate, "CLIMACELL")
            cmd.ExecuteNonQuery()
            cmd.CommandText = String.Format(sqlUpdate, "CELENIT")
            cmd.ExecuteNonQuery()
            trans.Commit()
            Return True
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            trans.Rollback()
            Return False
        Finally
            cmd.Transaction = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Rewrites layer strings for code COP05 in CTIR15. {0} is the current value matched exactly
    ''' and {1} its replacement; for example, "1;4;6;(4+12+4)" becomes "(4+12+4);6;4;1". Rows
    ''' already in the new order do not match and are left alone.
    ''' </summary>
    Private Function AggiornamentoDBsqlce_v232(ByVal cmd As SqlServerCe.SqlCeCommand) As Boolean
        Dim trans As SqlServerCe.SqlCeTransaction = cmd.Connection.BeginTransaction(IsolationLevel.ReadCommitted)
        Dim sqlUpdate As String = "UPDATE CTIR15 SET spessore='{1}' WHERE codice='COP05' AND spessore='{0}'"
        Try
            cmd.Transaction = trans
            cmd.CommandText = String.Format(sqlUpdate, "1;4;6;(4+12+4)", "(4+12+4);6;4;1")
            cmd.ExecuteNonQuery()
            cmd.CommandText = String.Format(sqlUpdate, "1;4;6;(4+16+4)", "(4+16+4);6;4;1")
            cmd.ExecuteNonQuery()
            cmd.CommandText = String.Format(sqlUpdate, "1;4;6;(4+18+4)", "(4+18+4);6;4;1")
            cmd.ExecuteNonQuery()
            cmd.CommandText = String.Format(sqlUpdate, "1;4;6;(4+20+4)", "(4+20+4);6;4;1")
            cmd.ExecuteNonQuery()
            cmd.CommandText = String.Format(sqlUpdate, "1;4;6;(4+22+4)", "(4+22+4);6;4;1")
            cmd.ExecuteNonQuery()
            trans.Commit()
            Return True
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            trans.Rollback()
            Return False
        Finally
            cmd.Transaction = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Imports materials from a side database built from the materials archive with idMinimo 7355.
    ''' PreparaDbMateriali names its output after the norma argument, so on the internal path that
    ''' file is renamed to the name this step reads.
    ''' </summary>
    Private Function AggiornamentoDBsqlce_v233(ByVal cmd As SqlServerCe.SqlCeCommand) As Boolean
        Dim trans As SqlServerCe.SqlCeTransaction = cmd.Connection.BeginTransaction(IsolationLevel.ReadCommitted)
        Dim fileArchivio As String = IO.Path.Combine(Programma.Folder_Archivi, "ArchivioMATERIALI.sdf")
        Dim fileSDF As String = IO.Path.Combine(Programma.Folder_Archivi, "MaterialiWizard.sdf")
        If Not IO.File.Exists(fileSDF) AndAlso Programma.isLogicalInterno(False) Then
            PreparaDbMateriali(fileArchivio, "TERMOLOG", 7355)
            IO.File.Move(IO.Path.Combine(Programma.Folder_Archivi, "TERMOLOG.sdf"), fileSDF)
        End If
        If Not IO.File.Exists(fileSDF) Then trans.Rollback() : Return False
        Dim cnn As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnection(fileSDF)
        Try
            cmd.Transaction = trans
            Using cmdLettura As SqlServerCe.SqlCeCommand = cnn.CreateCommand
                cmdLettura.CommandText = "SELECT * FROM Materiali"
                Dim rs As SqlServerCe.SqlCeDataReader = cmdLettura.ExecuteReader
                While rs.Read
                    Elementi.clCollezioneMateriali.copiaSingoloRecord(rs, cmd, True)
                End While
                rs.Close()
            End Using
            trans.Commit()
            If Not Programma.isLogicalInterno(False) Then IO.File.Delete(fileSDF)
            Return True
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            trans.Rollback()
            Return False
        Finally
            cmd.Transaction = Nothing
            cnn.Close()
            cnn = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Fills only missing deltas. A row is read when either value is 0, and each value is
    ''' recomputed only if it is itself 0, using the same 200-over-mu rule and 500000 fallback as
    ''' step 230; a nonzero value is written back unchanged. datamodifica is set to the current time
    ''' as well.
    ''' </summary>
    Private Function AggiornamentoDBsqlce_v234(ByVal cmd As SqlServerCe.SqlCeCommand) As Boolean
        Dim trans As SqlServerCe.SqlCeTransaction = cmd.Connection.BeginTransaction(IsolationLevel.ReadCommitted)
        Dim sqlUpdate As String = "UPDATE Materiali SET deltaa={1},deltau={2},datamodifica=getdate() WHERE IdMateriale={0}"
        Dim cnn As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnection()
        Try
            cmd.Transaction = trans
            Using cmdLettura As SqlServerCe.SqlCeCommand = cnn.CreateCommand
                cmdLettura.CommandText = "SELECT IdMateriale,deltaa,deltau,MuA,MuU FROM Materiali WHERE Tipo<>0 AND (deltaa=0 OR deltau=0)"
                Dim muA, muU, deltaA, deltaU As Double
                Dim rs As SqlServerCe.SqlCeDataReader = cmdLettura.ExecuteReader
                While rs.Read
                    deltaA = CDbl(rs("deltaa"))
                    If deltaA = 0 Then
                        muA = CDbl(rs("MuA"))
                        If muA > 0 Then
                            deltaA = 200 / muA
                        Else
                            deltaA = 500000
                        End If
                    End If
                    deltaU = CDbl(rs("deltau"))
                    If deltaU = 0 Then
                        muU = CDbl(rs("MuU"))
                        If muU > 0 Then
                            deltaU = 200 / muU
                        Else
                            deltaU = 500000
                        End If
                    End If
                    cmd.CommandText = String.Format(sqlUpdate, rs("IdMateriale"), Str(deltaA), Str(deltaU))
                    cmd.ExecuteNonQuery()
                End While
                rs.Close()
            End Using
            trans.Commit()
            Return True
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            trans.Rollback()
            Return False
        Finally
            cmd.Transaction = Nothing
            cnn.Close()
            cnn = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same capacity scaling as step 231 for one more Norma value, with a different Autore filter,
    ''' in its own transaction.
    ''' </summary>
    Private Function AggiornamentoDBsqlce_v235(ByVal cmd As SqlServerCe.SqlCeCommand) As Boolean
        Dim trans As SqlServerCe.SqlCeTransaction = cmd.Connection.BeginTransaction(IsolationLevel.ReadCommitted)
        Dim sqlUpdate As String = "UPDATE Materiali SET [Capacità]=[Capacità]*4.184 WHERE Autore='' AND Norma='{0}' AND [Capacità]<1"
        Try
            cmd.Transaction = trans
            cmd.CommandText = String.Format(sqlUpdate, "RIWEGA")
            cmd.ExecuteNonQuery()
            trans.Commit()
            Return True
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            trans.Rollback()
            Return False
        Finally
            cmd.Transaction = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Imports one manufacturer's materials. PreparaDbMateriali already names its output after the
    ''' norma string, which matches fileSDF here, so no rename is needed.
    ''' </summary>
    Private Function AggiornamentoDBsqlce_v236(ByVal cmd As SqlServerCe.SqlCeCommand) As Boolean
        Dim trans As SqlServerCe.SqlCeTransaction = cmd.Connection.BeginTransaction(IsolationLevel.ReadCommitted)
        Dim fileArchivio As String = IO.Path.Combine(Programma.Folder_Archivi, "ArchivioMATERIALI.sdf")
        Dim fileSDF As String = IO.Path.Combine(Programma.Folder_Archivi, "Rockwool Italia s.p.a..sdf")
        If Not IO.File.Exists(fileSDF) AndAlso Programma.isLogicalInterno(False) Then PreparaDbMateriali(fileArchivio, "Rockwool Italia s.p.a.", 0)
        If Not IO.File.Exists(fileSDF) Then trans.Rollback() : Return False
        Dim cnn As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnection(fileSDF)
        Try
            cmd.Transaction = trans
            Using cmdLettura As SqlServerCe.SqlCeCommand = cnn.CreateCommand
                cmdLettura.CommandText = "SELECT * FROM Materiali"
                Dim rs As SqlServerCe.SqlCeDataReader = cmdLettura.ExecuteReader
                While rs.Read
                    Elementi.clCollezioneMateriali.copiaSingoloRecord(rs, cmd, True)
                End While
                rs.Close()
            End Using
            trans.Commit()
            If Not Programma.isLogicalInterno(False) Then IO.File.Delete(fileSDF)
            Return True
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            trans.Rollback()
            Return False
        Finally
            cmd.Transaction = Nothing
            cnn.Close()
            cnn = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Moves an existing municipality to a different region and a province looked up by its
    ''' two-letter code in Programma.Nome_db. It also sets new degree days, ISTAT code, postcode and
    ''' altitude. Unlike steps 222 and 227, the ID is not reset before WriteOnDB.
    ''' </summary>
    Private Function AggiornamentoDBsqlce_v237(ByVal cmd As SqlServerCe.SqlCeCommand) As Boolean
        Try
            Dim comune As New Elementi.Comune
            If Not comune.RetrieveFromDbSqlCE("Montecopiolo", cmd.Connection, True) Then Return False
            comune.IDRegione = Elementi.Comune.E_ID_REGIONE.Emilia_Romagna
            comune.IDProvincia = ArchivioGenerale.DAComune.GetIDProvincia(Programma.Nome_db, "RN")
            comune.GradiGiorno = 2813
            comune.Istat = "99030"
            comune.CAP = "47868"
            comune.Altezza = 915
            If Not comune.WriteOnDB(String.Empty, cmd.Connection, False) Then Return False
            Return True
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Ensures the fire-protection materials table exists, creating it from the query supplied by
    ''' Antincendio.Materiale when missing. It checks again so that a failed creation fails the
    ''' step. It then loads the collection from an XML file in the archives folder and writes it
    ''' through a new connection built from the same connection string.
    ''' </summary>
    Private Function AggiornamentoDBsqlce_v238(ByVal cmd As SqlServerCe.SqlCeCommand) As Boolean
        Try
            ' The table name comes from the description attached to the enum member, so the
            ' existence checks follow that description.
            Dim nomeTabella As String = LOGICAL_Strumenti.Utility.Enumeratori.Enumeratori.GetEnumDescription(LOGICAL_Strumenti.Enumeratori.Archivio.TABELLA.MATERIALI_ANTINCENDIO)
            Dim nomeFile As String
            Dim materiali As Antincendio.MaterialiCollection
            Dim query As String
            If Not LOGICAL_ArchivioBase.SQL.Tabella.Tabella.Esiste(cmd.Connection.ConnectionString, nomeTabella) Then
                query = Antincendio.Materiale.QueryCreazione()
                cmd.CommandText = query
                cmd.ExecuteNonQuery()
            End If
            If Not LOGICAL_ArchivioBase.SQL.Tabella.Tabella.Esiste(cmd.Connection.ConnectionString, nomeTabella) Then Return False

            nomeFile = IO.Path.Combine(Programma.Folder_Archivi, "012_MaterialiAntincendio.xml")
            If Not IO.File.Exists(nomeFile) Then Return False

            materiali = New Antincendio.MaterialiCollection
            ' Each loaded item gets ID 0, the protected flag and a trimmed name before the
            ' collection is written.
            materiali = CType(materiali.ReadFromXML(nomeFile), Antincendio.MaterialiCollection)
            materiali.ForEach(Sub(x As Antincendio.Materiale)
                                  x.ID = 0
                                  x.Protetto = True
                                  x.Nome = x.Nome.Trim
                              End Sub)
            materiali.SettaConnessione(New LOGICAL_ArchivioBase.SQL.Connessione(cmd.Connection.ConnectionString))
            materiali.WriteOnDB(Nothing)
            Return True
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Uses the same read-then-write pattern and progress counter as step 205. Each heat pump's XML
    ''' yields one power: the nominal cooling power when its service is C, otherwise the nominal
    ''' useful power. That value goes into both [100Pu1] and PnTarga, so a heat pump whose chosen
    ''' power is 0 ends with both set to 0.
    ''' </summary>
    Private Function AggiornamentoDBsqlce_v239(ByVal cmd As SqlServerCe.SqlCeCommand) As Boolean
        Dim frm As New frmStatus
        frm.TopMost = True
        frm.Show()
        frm.AnnullaAbilitato = False
        Dim potenze As Dictionary(Of Integer, Double)
        Dim rs As SqlServerCe.SqlCeDataReader
        Dim conta As Integer, avanzamento As Integer
        Dim potenza As Double
        Dim pdc As clPompaDiCalore
        Try
            cmd.CommandText = "select count(*) from caldaie where pompacalore IS NOT NULL"
            frm.Maximum = CInt(cmd.ExecuteScalar)
            cmd.CommandText = "SELECT id,PompaCalore FROM Caldaie WHERE PompaCalore IS NOT NULL"
            potenze = New Dictionary(Of Integer, Double)
            rs = cmd.ExecuteReader
            conta = 25
            While rs.Read
                If Not potenze.ContainsKey(CInt(rs("id").ToString)) AndAlso Not String.IsNullOrEmpty(rs("PompaCalore").ToString) AndAlso rs("PompaCalore").ToString <> "0" Then
                    pdc = New clPompaDiCalore("", "", clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)
                    pdc.FromXMLNew(rs("PompaCalore").ToString)
                    potenza = 0
                    If pdc.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C Then
                        potenza = pdc.RAFF_PotNom
                    Else
                        potenza = pdc.PUtileNominale
                    End If
                    potenze.Add(CInt(rs("id").ToString), potenza)
                End If
                If Not conta > 0 Then
                    avanzamento += 25
                    frm.Avanza(avanzamento, "Ottimizzazione in corso...")
                    conta = 25
                    Application.DoEvents()
                Else
                    conta -= 1
                End If
            End While
            rs.Close()
            For Each item As KeyValuePair(Of Integer, Double) In potenze
                ' Str keeps a period as decimal separator, and the same value fills both columns
                ' in a single UPDATE per id.
                cmd.CommandText = String.Format("UPDATE Caldaie SET [100Pu1]={0}, PnTarga={0} WHERE id={1}", Str(item.Value), item.Key)
                cmd.ExecuteNonQuery()
            Next
            frm.Dispose()
            Return True
        Catch ex As Exception
            frm.Dispose()
            LogWriter.Log.WriteException(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds a side database from a spreadsheet. It copies the main archive to the spreadsheet's
    ''' name with .sdf, keeps only an emptied Materiali table, and reads the named sheet. Each row
    ''' becomes a protected material whose properties are set column by column. Reading stops at the
    ''' first row with a null or empty Codice, and errors are swallowed by Resume Next.
    ''' </summary>
    Private Sub PreparaDbMaterialiXLS(ByVal fileXLS As String, ByVal tab As String)
        On Error Resume Next
        If String.IsNullOrEmpty(fileXLS) OrElse Not IO.File.Exists(fileXLS) Then Exit Sub
        Dim nomeDB As String = IO.Path.Combine(Programma.Folder_Archivi, IO.Path.GetFileNameWithoutExtension(fileXLS) & ".sdf")
        PreparaDbPerNuoveDistribuzioni(nomeDB, "Materiali")
        Dim tabella As DataTable = RensaTra.Excel.CSVReader.Excel_toTable(fileXLS, tab, True)
        If tabella.Rows.Count = 0 Then Exit Sub
        Dim collezione As New Elementi.clCollezioneMateriali
        For Each riga As DataRow In tabella.Rows
            If IsDBNull(riga("Codice")) OrElse String.IsNullOrEmpty(CStr(riga("Codice"))) Then Exit For
            Dim materiale As New Elementi.Materiale
            For Each colonna As DataColumn In riga.Table.Columns
                ' Every column is offered to SetProperty under its lower-cased, trimmed name. The
                ' protection flag, author, name and capacity are then set explicitly and replace
                ' whatever the generic mapping assigned.
                RensaTra.Convertitore.Convertitore.SetProperty(materiale, colonna.ColumnName.ToLower.Trim, riga(colonna))
            Next
            materiale.Protetto = True
            materiale.Autore = CStr(Programma.CodiceClienteLogical)
            materiale.Nome = CStr(riga("Descrizione"))
            materiale.Capacita = CSng(riga("Capacità"))
            collezione.Add(materiale)
        Next
        ' The collection is written in one call to the new side file after all rows are built; an
        ' empty sheet exits earlier and leaves the emptied copy in place.
        collezione.WriteOnDBRelazione(nomeDB)
    End Sub

    ''' <summary>
    ''' Copies materials from an archive .sdf into a file named after norma. Ids below idMinimo are
    ''' skipped, and each kept material is reloaded by id and then written with ID 0, the protected
    ''' flag, CodiceClienteLogical as author and the norma tag. Example: idMinimo 100 skips id 99
    ''' and keeps id 100.
    ''' </summary>
    Private Sub PreparaDbMateriali(ByVal fileSDF As String, ByVal norma As String, Optional ByVal idMinimo As Integer = 0)
        On Error Resume Next
        If String.IsNullOrEmpty(fileSDF) OrElse Not IO.File.Exists(fileSDF) Then Exit Sub
        Dim nomeDB As String = IO.Path.Combine(Programma.Folder_Archivi, norma & ".sdf")
        PreparaDbPerNuoveDistribuzioni(nomeDB, "Materiali")
        Dim collezione As New Elementi.clCollezioneMateriali
        collezione.RetrieveFromDBFastLite(fileSDF, False, Today, False, "")
        If collezione.Count = 0 Then Exit Sub
        For Each materiale As Elementi.Materiale In collezione
            If materiale.Id < idMinimo Then Continue For
            Dim nuovo As New Elementi.Materiale
            nuovo.RetrieveFromId(fileSDF, materiale.Id, False)
            nuovo.Id = 0
            nuovo.Protetto = True
            nuovo.Autore = CStr(Programma.CodiceClienteLogical)
            nuovo.Norma = norma
            nuovo.writeOnDB(nomeDB, False, False, Nothing)
        Next
    End Sub

    ''' <summary>
    ''' Copies generators of one brand from an archive .sdf into a file named after the brand, or
    ''' a.sdf when the brand is empty. Each generator with an id not below idMinimo is reloaded by
    ''' id and written with ID 0, the protected flag and CodiceClienteLogical as author.
    ''' </summary>
    Private Sub PreparaDbGeneratori(ByVal fileSDF As String, ByVal marca As String, Optional ByVal idMinimo As Integer = 0)
        On Error Resume Next
        If String.IsNullOrEmpty(fileSDF) OrElse Not IO.File.Exists(fileSDF) Then Exit Sub
        Dim nomeDB As String = IO.Path.Combine(Programma.Folder_Archivi, IIf(String.IsNullOrEmpty(marca), "a", marca) & ".sdf")
        PreparaDbPerNuoveDistribuzioni(nomeDB, "Caldaie")
        Dim collezione As New Elementi.clCollezioneGeneratori
        collezione.retrieveFromDBFast(fileSDF, marca, Elementi.clCollezioneGeneratori.E_SORT.MODELLO, False, False)
        If collezione.Count = 0 Then Exit Sub
        For Each generatore As Elementi.Generatore In collezione
            If generatore.Id < idMinimo Then Continue For
            Dim nuovo As New Elementi.Generatore
            nuovo.RetrieveFromId(fileSDF, generatore.Id)
            nuovo.Id = 0
            nuovo.Protetto = True
            nuovo.Autore = CStr(Programma.CodiceClienteLogical)
            nuovo.WriteOnDB(nomeDB, 0, True, False)
        Next
    End Sub

    ''' <summary>
    ''' Streams every Caldaie row of a side database into the target through copiaSingoloRecord. The
    ''' command passed in carries the caller's transaction, so this helper neither commits nor rolls
    ''' back.
    ''' </summary>
    Private Sub CopiaSingoloRecordGeneratori(ByRef cnn As SqlServerCe.SqlCeConnection, ByRef cmd As SqlServerCe.SqlCeCommand)
        Using cmdLettura As SqlServerCe.SqlCeCommand = cnn.CreateCommand
            cmdLettura.CommandText = "SELECT * FROM Caldaie"
            Dim rs As SqlServerCe.SqlCeDataReader = cmdLettura.ExecuteReader
            While rs.Read
                Elementi.clCollezioneGeneratori.copiaSingoloRecord(rs, cmd, True)
            End While
            rs.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Reads the panels of one brand from the source through a read connection and closes it. Each
    ''' panel with idDB not below idMinimo then gets idDB 0, the protected flag and
    ''' CodiceClienteLogical as author, and is written into the brand-named file through a write
    ''' connection.
    ''' </summary>
    Private Sub PreparaDbPannelliFoto(ByVal fileSDF As String, ByVal marca As String, Optional ByVal idMinimo As Integer = 0)
        On Error Resume Next
        If String.IsNullOrEmpty(fileSDF) OrElse Not IO.File.Exists(fileSDF) Then Exit Sub
        Dim nomeDB As String = IO.Path.Combine(Programma.Folder_Archivi, marca & ".sdf")
        PreparaDbPerNuoveDistribuzioni(nomeDB, "PannelliFotovoltaici")
        Dim collezione As New Elementi.clCollezione_PannelliFotovoltaici
        collezione.OrdinaMarcaModello = True
        Dim cnnLettura As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnection(fileSDF)
        collezione.readFromDB(cnnLettura, marca, False, False, 0, 0, " ASC")
        clHelperDBSqlCE.ChiudiDB(cnnLettura)
        If collezione.Count = 0 Then Exit Sub
        Dim cnnScrittura As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomeDB)
        For Each pannello As Elementi.clPannelloFotovoltaico In collezione
            If pannello.idDB < idMinimo Then Continue For
            pannello.idDB = 0
            pannello.Protetto = True
            pannello.Autore = CStr(Programma.CodiceClienteLogical)
            pannello.writeOnDB(cnnScrittura, False, False)
        Next
        clHelperDBSqlCE.ChiudiDB(cnnScrittura)
    End Sub

    ''' <summary>
    ''' Copies every PannelliFotovoltaici row of the side database through the caller's
    ''' transactional command; commit and rollback stay with the caller.
    ''' </summary>
    Private Sub CopiaSingoloRecordPannelliFoto(ByRef cnn As SqlServerCe.SqlCeConnection, ByRef cmd As SqlServerCe.SqlCeCommand)
        Using cmdLettura As SqlServerCe.SqlCeCommand = cnn.CreateCommand
            cmdLettura.CommandText = "SELECT * FROM PannelliFotovoltaici"
            Dim rs As SqlServerCe.SqlCeDataReader = cmdLettura.ExecuteReader
            While rs.Read
                Elementi.clCollezione_PannelliFotovoltaici.copiaSingoloRecord(rs, cmd, True)
            End While
            rs.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Same as the photovoltaic preparation, but for solar-thermal panels and the PannelliSolari
    ''' table.
    ''' </summary>
    Private Sub PreparaDbPannelliTermici(ByVal fileSDF As String, ByVal marca As String, Optional ByVal idMinimo As Integer = 0)
        On Error Resume Next
        If String.IsNullOrEmpty(fileSDF) OrElse Not IO.File.Exists(fileSDF) Then Exit Sub
        Dim nomeDB As String = IO.Path.Combine(Programma.Folder_Archivi, marca & ".sdf")
        PreparaDbPerNuoveDistribuzioni(nomeDB, "PannelliSolari")
        Dim collezione As New Elementi.clCollezione_PannelliSolari
        collezione.OrdinaMarcaModello = True
        Dim cnnLettura As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnection(fileSDF)
        collezione.readFromDB(cnnLettura, marca, False, False, 0, 0, " ASC")
        clHelperDBSqlCE.ChiudiDB(cnnLettura)
        If collezione.Count = 0 Then Exit Sub
        Dim cnnScrittura As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomeDB)
        For Each pannello As Elementi.clPannelloSolare In collezione
            If pannello.idDB < idMinimo Then Continue For
            pannello.idDB = 0
            pannello.Protetto = True
            pannello.Autore = CStr(Programma.CodiceClienteLogical)
            pannello.writeOnDB(cnnScrittura, False, False)
        Next
        clHelperDBSqlCE.ChiudiDB(cnnScrittura)
    End Sub

    ''' <summary>
    ''' Copies every PannelliSolari row through the caller's transactional command, in the same way
    ''' as the photovoltaic copy above.
    ''' </summary>
    Private Sub CopiaSingoloRecordPannelliTermici(ByRef cnn As SqlServerCe.SqlCeConnection, ByRef cmd As SqlServerCe.SqlCeCommand)
        Using cmdLettura As SqlServerCe.SqlCeCommand = cnn.CreateCommand
            cmdLettura.CommandText = "SELECT * FROM PannelliSolari"
            Dim rs As SqlServerCe.SqlCeDataReader = cmdLettura.ExecuteReader
            While rs.Read
                Elementi.clCollezione_PannelliSolari.copiaSingoloRecord(rs, cmd, True)
            End While
            rs.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Creates a side database by copying the main archive over any existing file. It then empties
    ''' each table named in tables and drops every other table. Names are matched with
    ''' case-sensitive string equality, so a name given with different casing is dropped rather than
    ''' kept. Errors are logged and the connection is closed afterwards.
    ''' </summary>
    Private Sub PreparaDbPerNuoveDistribuzioni(ByVal nomeDB As String, ByVal ParamArray tables() As String)
        IO.File.Copy(Programma.Nome_db, nomeDB, True)
        Dim cnn As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomeDB)
        Dim tabelle As List(Of String)
        Dim rs As SqlServerCe.SqlCeDataReader
        Try
            tabelle = New List(Of String)
            Using cmdLettura As SqlServerCe.SqlCeCommand = cnn.CreateCommand
                ' All table names are collected before any change, so the DROP statements do not
                ' alter the set being read.
                cmdLettura.CommandText = "SELECT TABLE_NAME FROM INFORMATION_SCHEMA.TABLES"
                rs = cmdLettura.ExecuteReader
                While rs.Read
                    tabelle.Add(rs("TABLE_NAME").ToString)
                End While
            End Using
            If tabelle.Count > 0 Then
                Using cmdModifica As SqlServerCe.SqlCeCommand = cnn.CreateCommand
                    For Each tabella As String In tabelle
                        If tables.Contains(tabella) Then
                            cmdModifica.CommandText = "DELETE FROM " & tabella
                            cmdModifica.ExecuteNonQuery()
                        Else
                            cmdModifica.CommandText = "DROP TABLE " & tabella
                            cmdModifica.ExecuteNonQuery()
                        End If
                    Next
                End Using
            End If
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try
        clHelperDBSqlCE.ChiudiDB(cnn)
    End Sub

    ''' <summary>
    ''' Updates kem, fpren and fpnren in Caldaie from a semicolon-separated file, matching each
    ''' row's gestore column to Marca and its Territorio column to Modello. Quotes in the two text
    ''' keys are doubled, while the three numbers go in as their text form. Exit Sub inside Try
    ''' still runs Finally, so the connection is closed when the file is empty too.
    ''' </summary>
    Public Sub Teleriscaldamento_Sistemakem()
        Dim fileCSV As String = "C:\Users\devuser\Downloads\archivi_tlr.csv"
        Dim cmd As SqlServerCe.SqlCeCommand
        Dim cnn As New SqlServerCe.SqlCeConnection(clHelperDBSqlCE.getConnectionString("C:\Users\devuser\Downloads\Generatori 224.sdf"))
        cnn.Open()
        Try
            cmd = cnn.CreateCommand
            Dim tabella As DataTable = RensaTra.Excel.CSVReader.Excel_toTable(fileCSV, ";", True)
            If tabella.Rows.Count = 0 Then Exit Sub
            Dim sqlUpdate As String = "UPDATE Caldaie SET kem={0}, fpren={1},fpnren={2} WHERE Marca='{3}' AND Modello='{4}'"
            Dim sql As String
            For Each riga As DataRow In tabella.Rows
                sql = String.Format(sqlUpdate, riga("kem"), riga("fpren"), riga("fpnren"), riga("gestore").ToString.Replace("'", "''"), riga("Territorio").ToString.Replace("'", "''"))
                cmd.CommandText = sql
                cmd.ExecuteNonQuery()
            Next
        Finally
            cnn.Close()
        End Try
    End Sub

End Module
