' Runs a first-start wizard that shows one panel per step. It lets the user choose between the
' blank archives shipped beside the executable and archives imported from the pathMy12 or pathMy13
' document folders, and it collects cloud and integration credentials. pStep holds the current
' step: Controlla shows the matching panel, and PanelPallini_Paint draws progress dots. The
' buttons skip steps 3 to 5, so the reachable path is 1, 2, 6. Finishing runs Registra, which
' copies or converts the archives into the pathMy15 Archivi folder, saves the credentials and
' writes the onboarding.xml marker that FormClosing checks before letting the user leave.
Imports System.IO
Imports Microsoft.VisualBasic.FileIO
Imports System.Data.SqlServerCe
Imports RensaTra
Imports TERMOLOG.Archivi
Imports TERMOLOG.Computi
Imports WebServiceRalvaLin

Public Class frmMain
    Inherits LogicalForm
    ''' <summary>
    ''' Current wizard step, 1-based; the navigation handlers keep it between 1 and pStepTot and
    ''' never leave it on 3, 4 or 5.
    ''' </summary>
    Private pStep As Integer = 1
    ''' <summary>
    ''' Number of panels; reaching this step turns the forward button into the finishing action.
    ''' </summary>
    Private pStepTot As Integer = 6

#Region "generali"
    ''' <summary>
    ''' Syncs the UI to pStep: it enables Back only after step 1, relabels the forward button on the
    ''' last step, hides all six panels and reveals just the current one.
    ''' </summary>
    Private Sub Controlla()
        On Error Resume Next

        btnIndietro.Enabled = pStep > 1

        If pStep = pStepTot Then
            btnAvanti.Text = "CONCLUDI"
        Else
            btnAvanti.Text = "AVANTI"
        End If

        Panel_1.Visible = False
        Panel_2.Visible = False
        Panel_3.Visible = False
        Panel_4.Visible = False
        Panel_5.Visible = False
        Panel_6.Visible = False

        Select Case pStep
            Case 1
                Panel_1.Visible = True
            Case 2
                Panel_2.Visible = True
            Case 3
                Panel_3.Visible = True
            Case 4
                Panel_4.Visible = True
            Case 5
                Panel_5.Visible = True
            Case 6
                Panel_6.Visible = True
        End Select
        ' Forces a repaint so the dot for the new step is highlighted at once.
        PanelPallini.Refresh()
    End Sub
    ''' <summary>
    ''' Runs from the constructor after InitializeComponent, because each reader fills controls that
    ''' must already exist.
    ''' </summary>
    Private Sub initForm()

        Integrazioni_Leggi()
        abilitazione_Leggi()
        versionePrecedenteLeggi()
    End Sub
    Public Sub New_Load()


    End Sub
    ''' <summary>
    ''' Applies every choice in order: archives first, then cloud, integrations and licence. Resume
    ''' Next lets a failing step fall through to the next one.
    ''' </summary>
    Sub Registra()
        On Error Resume Next

        Archivi_Registra()
        Cloud_Registra()
        Integrazioni_Registra()
        abilitazione_Registra()

        ' The marker is written even when an earlier step failed; frmMain_FormClosing only checks
        ' that the file exists, not its content.
        Dim path As String = System.IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_INI(), "onboarding.xml")
        IO.File.WriteAllText(path, "0")
    End Sub
    ''' <summary>
    ''' Blocks leaving step 2 until one archive option is chosen, because versionePrecedenteLeggi
    ''' starts with both radios cleared.
    ''' </summary>
    Private Function Verifica() As Boolean
        If radioArchivioImporta.Checked = False AndAlso radioArchvioNuovo.Checked = False Then
            Dim msg = "Scegli quale archivio usare"
            MsgBox(msg, vbInformation, "Attenzione")
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Saves the typed email and password as cloud login, keeping the other stored settings (_test,
    ''' _ws, _password, _nomeSoftware, _urlServer) as they were loaded.
    ''' </summary>
    Private Sub Cloud_Registra()
        On Error Resume Next

        ' Blank email or password means the user skipped cloud login, so nothing is overwritten.
        If txtEmail.Text.Trim() = "" OrElse txtPwd.Text.Trim() = "" Then Return

        Dim _test As Boolean = False
        Dim _ws As String = String.Empty
        Dim _password As String = String.Empty
        Dim _nomeSoftware As String = String.Empty
        Dim _urlServer As String = String.Empty

        ' When no login file exists for the current install, the stored settings are read from the
        ' pathMy12 location instead.
        If (TERMOLOG.Strumenti.Abilitazione.Cloud_EsisteFile("")) Then
            TERMOLOG.Strumenti.Abilitazione.Cloud_CaricaInfoLogin("", "", _test, _ws, _password, _nomeSoftware, _urlServer, "")
        Else
            TERMOLOG.Strumenti.Abilitazione.Cloud_CaricaInfoLogin("", "", _test, _ws, _password, _nomeSoftware, _urlServer, pathMy12)
        End If

        TERMOLOG.Strumenti.Abilitazione.Cloud_SalvaInfoLogin(txtEmail.Text, txtPwd.Text, _test, _ws, _password, _nomeSoftware, _urlServer)
    End Sub
    ''' <summary>
    ''' Folder names under the user's Documents; pathMy15 is the destination, and the other two are
    ''' import sources.
    ''' </summary>
    Const pathMy15 As String = "My TERMOLOG 15"
    Const pathMy13 As String = "My TERMOLOG 13"
    Const pathMy12 As String = "My TERMOLOG 12"

    ''' <summary>
    ''' Enables the import option only when a complete older archive set exists. Checking and then
    ''' unchecking radioArchvioNuovo leaves no option in that group selected, so the user must pick
    ''' one explicitly.
    ''' </summary>
    Private Sub versionePrecedenteLeggi()
        On Error Resume Next

        radioArchvioNuovo.Checked = True

        radioArchivioImporta.Enabled = Scopri12() OrElse Scopri13()

        radioArchvioNuovo.Checked = False
    End Sub

    ''' <summary>
    ''' True only if the Archivi folder under pathMy13 exists and holds both archiviogenerale.sdf
    ''' and archiviotesti.sdf; any missing file clears trovato.
    ''' </summary>
    Private Shared Function Scopri13() As Boolean

        Dim percorso As String = Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "My TERMOLOG 13\Archivi")


        Dim trovato As Boolean = System.IO.Directory.Exists(percorso)
        If trovato = True Then
            Dim file As String = System.IO.Path.Combine(percorso, "archiviogenerale.sdf")
            If (System.IO.File.Exists(file) = False) Then trovato = False
            file = System.IO.Path.Combine(percorso, "archiviotesti.sdf")
            If (System.IO.File.Exists(file) = False) Then trovato = False
        End If
        Return trovato
    End Function
    ''' <summary>
    ''' Same test as Scopri13 for the pathMy12 folder, which must also contain termolog.mdb; all
    ''' three files are required.
    ''' </summary>
    Private Shared Function Scopri12() As Boolean
        Dim percorso As String = Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "My TERMOLOG 12\Archivi")
        Dim trovato As Boolean = System.IO.Directory.Exists(percorso)
        If trovato = True Then
            Dim file As String = System.IO.Path.Combine(percorso, "termolog.mdb")
            If (System.IO.File.Exists(file) = False) Then trovato = False
            file = System.IO.Path.Combine(percorso, "archiviogenerale.sdf")
            If (System.IO.File.Exists(file) = False) Then trovato = False
            file = System.IO.Path.Combine(percorso, "archiviotesti.sdf")
            If (System.IO.File.Exists(file) = False) Then trovato = False
        End If

        Return trovato
    End Function
    ''' <summary>
    ''' Import prefers the pathMy13 archives when both older sets are present. If import is chosen
    ''' but neither check passes, no archive is copied.
    ''' </summary>
    Public Sub Archivi_Registra()
        If (radioArchivioImporta.Checked) Then
            If (Scopri13()) Then
                Archivi_UsaTERMOLOG13()
            ElseIf (Scopri12()) Then
                Archivi_UsaTERMOLOG12()
            End If
        Else
            Archivi_UsaInstallati()
        End If
    End Sub
    ''' <summary>
    ''' Installs the shipped archives: general archive, then texts, then the report archive if it is
    ''' still missing.
    ''' </summary>
    Public Sub Archivi_UsaInstallati()
        On Error Resume Next
        Archivi_UsaInstallati_ArchGen()
        Archivi_UsaInstallati_ArchTesti()
        Archivi_CreaRELAZIONESDF()
    End Sub

    ''' <summary>
    ''' Replaces the destination texts archive with the copy shipped in the executable's Archivi
    ''' folder, after moving any existing file aside.
    ''' </summary>
    Public Sub Archivi_UsaInstallati_ArchTesti()

        On Error Resume Next

        Dim f1 As String
        Dim f2 As String
        Dim fr As String = System.IO.Path.Combine(My.Application.Info.DirectoryPath, "Archivi")
        Dim dp As String = System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "My TERMOLOG 15\Archivi")

        f1 = System.IO.Path.Combine(fr, "archiviotesti.sdf")
        f2 = System.IO.Path.Combine(dp, "archiviotesti.sdf")

        ' The existing file is deleted only after its backup is confirmed on disk; under Resume
        ' Next a failed backup copy just leaves the original in place.
        If (System.IO.File.Exists(f2) = True) Then
            Dim old = Archivi_calcolaOld(f2)
            IO.File.Copy(f2, old)
            If (System.IO.File.Exists(old)) Then
                System.IO.File.Delete(f2)
            End If
        End If

        ' File.Copy does not overwrite, so if the old file could not be removed this copy fails
        ' and the existing archive stays.
        IO.File.Copy(f1, f2)


    End Sub
    ''' <summary>
    ''' Same backup-and-replace as the texts archive, then runs dbaccess.exe on the destination
    ''' folder.
    ''' </summary>
    Public Sub Archivi_UsaInstallati_ArchGen()

        On Error Resume Next

        Dim f1 As String
        Dim f2 As String
        Dim fr As String = System.IO.Path.Combine(My.Application.Info.DirectoryPath, "Archivi")
        Dim dp As String = System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "My TERMOLOG 15\Archivi")

        f1 = System.IO.Path.Combine(fr, "archiviogenerale.sdf")
        f2 = System.IO.Path.Combine(dp, "archiviogenerale.sdf")

        If (System.IO.File.Exists(f2) = True) Then
            Dim old = Archivi_calcolaOld(f2)
            IO.File.Copy(f2, old)
            If (System.IO.File.Exists(old)) Then
                System.IO.File.Delete(f2)
            End If
        End If

        IO.File.Copy(f1, f2)

        Dim direttorio_Relazione As String = System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "My TERMOLOG 15\Archivi")
        Dim pTBBG As New Process()
        pTBBG.StartInfo.FileName = System.IO.Path.Combine(My.Application.Info.DirectoryPath, "traduci\dbaccess.exe")
        ' Builds the argument string 5 "<folder>" "<folder>", with the same folder given twice;
        ' quoting keeps paths with spaces as one argument each.
        pTBBG.StartInfo.Arguments = "5 " & Chr(34) & direttorio_Relazione & Chr(34) & " " & Chr(34) & direttorio_Relazione & Chr(34)
        pTBBG.Start()
        ' Waits so later steps, such as creating Relazione.sdf in the same folder, start only
        ' after the tool has finished.
        pTBBG.WaitForExit()
    End Sub
    ''' <summary>
    ''' Returns a free backup name next to nf. For archivio.sdf it tries archivio.sdf.old first; if
    ''' that exists it tries archivio.sdf.old1, then .old2, and so on, returning the first name that
    ''' is free.
    ''' </summary>
    Private Shared Function Archivi_calcolaOld(ByVal nf As String) As String

        On Error Resume Next

        Dim nomeFileOld As String = nf & ".old"
        For i As Integer = 1 To 1000
            If (IO.File.Exists(nomeFileOld) = False) Then Return nomeFileOld
            'se il file esiste già, cambio nome all'arch attuale e gli metto anche il numero progressivo
            ' contenuto nella variabile i
            nomeFileOld = nf & ".old" & i.ToString()
        Next
        Return nomeFileOld
    End Function
    ''' <summary>
    ''' Imports the pathMy12 archives. It copies the general archive and upgrades its schema and
    ''' data in place, copies the texts archive, runs dbaccess.exe on both folders, ensures
    ''' Relazione.sdf exists and mirrors the jdk-11 folder.
    ''' </summary>
    Public Function Archivi_UsaTERMOLOG12() As Boolean

        On Error Resume Next

        Dim f1 As String
        Dim f2 As String
        Dim dp As String = System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "My TERMOLOG 12\Archivi")
        Dim df As String = System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "My TERMOLOG 15\Archivi")
        Dim alterCommand As String = ""

        Dim ris As Boolean = True

        f1 = System.IO.Path.Combine(dp, "archiviogenerale.sdf")
        f2 = System.IO.Path.Combine(df, "archiviogenerale.sdf")

        ' Unlike the texts archive below, a general archive whose backup cannot be confirmed stops
        ' the import with a message and returns False, keeping the current file.
        If (System.IO.File.Exists(f2) = True) Then
            Dim nomeOld As String = Archivi_calcolaOld(f2)
            IO.File.Copy(f2, nomeOld)
            If (System.IO.File.Exists(nomeOld) = False) Then
                MsgBox("Non riesco a creare una copia di sicurezza dell'archivio presente", MsgBoxStyle.Information, "Attenzione")
                Return False
            End If
            IO.File.Delete(f2)
        End If

        IO.File.Copy(f1, f2)


        alterCommand = "1"


        '3
        Dim conn = New SqlCeConnection(TERMOLOG.Archivi.clHelperDBSqlCE.getConnectionStringWrite(f2))
        conn.Open()

        Dim comm = conn.CreateCommand()

        ' The Soggetto column acts as the upgrade flag; once it exists the whole block is skipped,
        ' so running the import twice does not re-add columns.
        comm.CommandText = "SELECT count(*) FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Anagrafica' AND COLUMN_NAME = 'Soggetto'"
        If (comm.ExecuteScalar() = 0) Then

            comm.CommandText = "ALTER TABLE Anagrafica ADD COLUMN [Soggetto] tinyint DEFAULT(0)"
            comm.ExecuteNonQuery()
            comm.CommandText = "ALTER TABLE Anagrafica ADD COLUMN [Ruolo] tinyint DEFAULT(0)"
            comm.ExecuteNonQuery()
            comm.CommandText = "ALTER TABLE Anagrafica ADD COLUMN [DatiUguali] bit DEFAULT(0)"
            comm.ExecuteNonQuery()

            ' Because Soggetto was just set to 0 on every row, the Soggetto <> 2 filters match all
            ' rows: a row with Impresa = 1 gets Ruolo 1 and a row with Impresa = 0 gets Ruolo 0.
            comm.CommandText = "UPDATE Anagrafica SET [Soggetto] = 0"
            comm.ExecuteNonQuery()
            comm.CommandText = "UPDATE Anagrafica SET [Ruolo] = 1 WHERE Impresa = 1 AND Soggetto <> 2"
            comm.ExecuteNonQuery()
            comm.CommandText = "UPDATE Anagrafica SET [Ruolo] = 0 WHERE Impresa = 0 AND Soggetto <> 2"
            comm.ExecuteNonQuery()
            comm.CommandText = "UPDATE Anagrafica SET [DatiUguali] = 0"
            comm.ExecuteNonQuery()
        End If

        '3b
        comm.CommandText = "SELECT COUNT(*) FROM Comune WHERE Comune='Fubine (soppresso)'"
        ' Runs only while no row named 'Fubine (soppresso)' exists, so the rename of idcomune 2947
        ' and the insert below happen once per archive.
        If (comm.ExecuteScalar() = 0) Then
            comm.CommandText = "UPDATE Comune SET Comune='Fubine Monferrato' WHERE idcomune=2947"
            comm.ExecuteNonQuery()

            comm.CommandText = "INSERT INTO Comune (Comune,IDRegione,IDProvincia,CAP,IDProvRiferimento,IDProvRiferimento2,Altezza,Zona,GradiGiorno,Trif,Dal,Al,VelVento,DirVento,Abitanti,LatitudineG,LatitudineM,LatitudineS,LongitudineG,LongitudineM,LongitudineS,ZonaVento,Protetto,ZonaGeografica,Calcolato,TMax,DeltaTMax,N_GG_Riscaldamento,E_Una_Provincia,Istat,IDStazione,Categoria_Catastale,GUID,Cloud,DataModifica,Autore,Percorso,Visibile,Bloccato,Programma,RicavatoDa,Preferito,TMax_2013,DeltaTMax_2013,VelVento_2013,DirVento_2013,ZonaVento_2013,Calcolato_2013,WMO,Nazione,TimeZone,EventoSismico,Montano,Infrazione) VALUES ('Fubine (soppresso)',1,2,'15043',2,7,192,4,2643,-9.00000000000000,'10/15/1994 12:00:00','04/15/1994 12:00:00',1.20000004768372,6,1679,44,57,0,8,25,0,0,1,'ITALIA SETTENTRIONALE CISPADANA',0,30.50000000000000,11.00000000000000,183,0,6076,59,'D814','cf8697e6-429d-41be-8757-93de6a2374c8',0,'02/01/2016 09:30:39',-1,'',1,0,7,-1,0,0.00000000000000,0.00000000000000,0.00000000000000,6,0,0,'','Italia',1.00,0,0,1)"
            comm.ExecuteNonQuery()

        End If

        ' The connection is closed before the external tool and the file copies touch the archive
        ' folders.
        conn.Close()


        f1 = System.IO.Path.Combine(dp, "archiviotesti.sdf")
        f2 = System.IO.Path.Combine(df, "archiviotesti.sdf")

        ' Here the backup is not verified before the delete.
        If (System.IO.File.Exists(f2) = True) Then
            System.IO.File.Copy(f2, Archivi_calcolaOld(f2))
            System.IO.File.Delete(f2)
        End If

        System.IO.File.Copy(f1, f2)

        ' alterCommand is always "1" at this point, so the tool runs with 1 "<df>" "<dp>":
        ' destination folder first, source folder second.
        If alterCommand <> "" Then
            alterCommand = alterCommand & " "

            Dim procVersion As New Process()
            procVersion.StartInfo.FileName = System.IO.Path.Combine(My.Application.Info.DirectoryPath, "traduci\dbaccess.exe")
            procVersion.StartInfo.Arguments = alterCommand & Chr(34) & df & Chr(34) & " " & Chr(34) & dp & Chr(34)
            procVersion.Start()
            procVersion.WaitForExit()
        End If

        Archivi_CreaRELAZIONESDF()

        ' copio jdk-11 su TERMOLOG15
        dp = System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, pathMy12, "CENED2", "jdk-11")
        df = System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, pathMy15, "CENED2", "jdk-11")
        If (System.IO.Directory.Exists(dp)) Then
            If (System.IO.Directory.Exists(df)) Then System.IO.Directory.Delete(df, True)
            System.IO.Directory.CreateDirectory(df)
            Microsoft.VisualBasic.FileIO.FileSystem.CopyDirectory(dp, df)
        End If

        Return True
    End Function
    ''' <summary>
    ''' Imports the pathMy13 archives with the same backup and copy rules as the version 12 import,
    ''' but without the schema upgrade or the dbaccess.exe step that uses argument 1.
    ''' </summary>
    Public Function Archivi_UsaTERMOLOG13() As Boolean

        On Error Resume Next

        Dim f1 As String
        Dim f2 As String
        Dim dp As String = System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "My TERMOLOG 13\Archivi")
        Dim df As String = System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "My TERMOLOG 15\Archivi")
        Dim alterCommand As String = ""

        f1 = System.IO.Path.Combine(dp, "archiviogenerale.sdf")
        f2 = System.IO.Path.Combine(df, "archiviogenerale.sdf")

        If (System.IO.File.Exists(f2) = True) Then
            Dim nomeOld As String = Archivi_calcolaOld(f2)
            IO.File.Copy(f2, nomeOld)
            If (System.IO.File.Exists(nomeOld) = False) Then
                MsgBox("Non riesco a creare una copia di sicurezza dell'archivio presente", MsgBoxStyle.Information, "Attenzione")
                Return False
            End If
            IO.File.Delete(f2)
        End If

        IO.File.Copy(f1, f2)


        f1 = System.IO.Path.Combine(dp, "archiviotesti.sdf")
        f2 = System.IO.Path.Combine(df, "archiviotesti.sdf")

        If (System.IO.File.Exists(f2) = True) Then
            System.IO.File.Copy(f2, Archivi_calcolaOld(f2))
            System.IO.File.Delete(f2)
        End If

        System.IO.File.Copy(f1, f2)


        ' Ensures Relazione.sdf exists, then mirrors the jdk-11 folder from pathMy13 exactly as
        ' the version 12 import does.
        Archivi_CreaRELAZIONESDF()

        ' copio jdk-11 su TERMOLOG15
        dp = System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, pathMy13, "CENED2", "jdk-11")
        df = System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, pathMy15, "CENED2", "jdk-11")
        If (System.IO.Directory.Exists(dp)) Then
            If (System.IO.Directory.Exists(df)) Then System.IO.Directory.Delete(df, True)
            System.IO.Directory.CreateDirectory(df)
            Microsoft.VisualBasic.FileIO.FileSystem.CopyDirectory(dp, df)
        End If

        Return True
    End Function
    ''' <summary>
    ''' Creates Relazione.sdf in the destination folder by running dbaccess.exe with 4
    ''' "&lt;folder&gt;". It returns at once when the file already exists, so the several import
    ''' paths that call it create it only once.
    ''' </summary>
    Public Function Archivi_CreaRELAZIONESDF() As Boolean

        On Error Resume Next

        Dim percorso As String = System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "My TERMOLOG 15\Archivi")
        Dim nf As String = System.IO.Path.Combine(percorso, "Relazione.sdf")
        If (System.IO.File.Exists(nf) = True) Then Return True

        Dim pTBBG As New Process()
        pTBBG.StartInfo.FileName = System.IO.Path.Combine(My.Application.Info.DirectoryPath, "traduci\dbaccess.exe")
        pTBBG.StartInfo.Arguments = "4 " & Chr(34) & percorso & Chr(34)
        pTBBG.Start()
        pTBBG.WaitForExit()
    End Function
    ''' <summary>
    ''' Loads the saved integration login into the CIC fields and chkCPM. licenza is read back after
    ''' the call, so the helper is expected to fill it.
    ''' </summary>
    Private Sub Integrazioni_Leggi()
        Dim licenza As Integer = 0
        Dim login_APriCloudPrima As Boolean

        TERMOLOG.Computi.LoginCloud.HelperLogin.LoginGetCredenziali(licenza, txtCIC_email.Text, txtCIC_password.Text, chkCPM.Checked, login_APriCloudPrima)
        ' Str puts a leading space before non-negative numbers (5 becomes " 5");
        ' Integrazioni_Registra reads it back with Val, which ignores that space.
        txtCIC_licenza.Text = Str(licenza)
    End Sub
    ''' <summary>
    ''' Val turns empty or non-numeric text into 0, so a blank licence field is saved as 0; the last
    ''' flag is always saved as False.
    ''' </summary>
    Private Sub Integrazioni_Registra()
        Dim licenza As Integer = Val(txtCIC_licenza.Text)
        TERMOLOG.Computi.LoginCloud.HelperLogin.LoginSetCredenziali(licenza, txtCIC_email.Text, txtCIC_password.Text, chkCPM.Checked, False)
    End Sub
#End Region

#Region "tabs"
    Private Sub abilitazione_Leggi()

        ' prodottoSoft must be set before New_Load, which initialises the licence control.
        CtrLicenza1.prodottoSoft = "Termolog"
        CtrLicenza1.New_Load()

    End Sub
    Private Sub abilitazione_Registra()


    End Sub
#End Region

#Region "Office Interaction"
    ''' <summary>
    ''' Leaving step 2 backwards also requires an archive choice. Going back from 6 lands on 5 and
    ''' is redirected to 2, mirroring the forward jump.
    ''' </summary>
    Private Sub btnIndietro_Click(sender As Object, e As EventArgs) Handles btnIndietro.Click
        On Error Resume Next
        If (pStep = 2) Then
            If (Verifica() = False) Then
                Exit Sub
            End If
        End If
        If pStep > 1 Then pStep -= 1
        If (pStep = 5) Then pStep = 2
        Controlla()
    End Sub

    ''' <summary>
    ''' Only step 2 is validated. Step 6 calls Finito, which ends the process, so the increment
    ''' below is never reached from the last step.
    ''' </summary>
    Private Sub btnAvanti_Click(sender As Object, e As EventArgs) Handles btnAvanti.Click
        Select Case pStep
            Case 1
            Case 2
                If (Verifica() = False) Then Exit Sub
            Case 3
            Case 4
            Case 5
            Case 6
                Finito()
        End Select


        If pStep < pStepTot Then pStep += 1

        ' Forward from 2 lands on 3 and jumps straight to 6, so panels 3 to 5 are never shown.
        If (pStep = 3) Then pStep = 6
        Controlla()

    End Sub

    ''' <summary>
    ''' Closing raises FormClosing, which asks for confirmation while onboarding.xml is missing.
    ''' </summary>
    Private Sub Annulla()
        Me.Close()

    End Sub

    ''' <summary>
    ''' Saves every choice, launches the main program from the executable folder, then ends this
    ''' process at once.
    ''' </summary>
    Private Sub Finito()
        On Error Resume Next

        Registra()
        System.Diagnostics.Process.Start(System.IO.Path.Combine(My.Application.Info.DirectoryPath, "TERMOLOG-EpiX.exe"))

        End
    End Sub

#End Region


    ''' <summary>
    ''' Rejects a page change when no archive option is selected, by setting e.Cancel.
    ''' </summary>
    Private Sub Wizard1_WizardPageChanging(sender As Object, e As DevComponents.DotNetBar.WizardCancelPageChangeEventArgs)

        If radioArchivioImporta.Checked = False AndAlso radioArchvioNuovo.Checked = False Then
            Dim msg = "Devi scegliere quale archivio desideri usare. Se non hai mai utilizzato TERMOLOG, oppure hai solo usato la versione in prova e vuoi partire con una installazione pulita, scegli l'opzione 'Usa gli archivi di TERMOLOG 14'."
            MsgBox(msg, vbInformation, "Attenzione")
            e.Cancel = True
        End If

    End Sub


    ''' <summary>
    ''' Draws one small dot for each reachable step (1, 2 and 6) in a row centred in the panel; the
    ''' current step is gray and the others silver.
    ''' </summary>
    Private Sub PanelPallini_Paint(sender As Object, e As PaintEventArgs) Handles PanelPallini.Paint
        On Error Resume Next

        Dim pallino As New RectangleF
        Dim wp As Single = 100 'Larghezza dell'intera ruota  100= 2*50
        Dim ws As Single = 12
        Dim wp2 As Single = 5  ' Larghezza del singolo pallino
        ' Example: on a panel 200 wide and 20 high, x = 100 - 50 + 12 = 62 and y = 10 - 2.5 = 7.5,
        ' so the dots sit at x 62, 79 and 96, each wp2 + ws = 17 apart.
        Dim x As Single = (PanelPallini.Width / 2) - (wp / 2)
        x += ws
        Dim y As Single = (PanelPallini.Height / 2) - (wp2 / 2)
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        For i = 1 To pStepTot
            If i = 3 Then Continue For
            If i = 4 Then Continue For
            If i = 5 Then Continue For
            pallino = New RectangleF(x, y, wp2, wp2)
            If i = pStep Then
                e.Graphics.FillEllipse(Brushes.Gray, pallino)
            Else
                e.Graphics.FillEllipse(Brushes.Silver, pallino)
            End If
            x += wp2 + ws
        Next i
    End Sub

    ''' <summary>
    ''' Without the marker written by Registra the user must confirm leaving. Confirming, or an
    ''' existing marker, ends the whole application rather than only this form.
    ''' </summary>
    Private Sub frmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        On Error Resume Next

        Dim path As String = System.IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_INI(), "onboarding.xml")
        If (System.IO.File.Exists(path) = False) Then
            Dim result = MsgBox("Per avviare TERMOLOG 15 è necessario completare la procedura. Vuoi abbandonare?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Attenzione")
            If result = MsgBoxResult.No Then
                e.Cancel = True
                Exit Sub
            End If
        End If

        Application.Exit()
    End Sub

    ''' <summary>
    ''' Sends a password reminder to the typed address, and only when the email field is not blank.
    ''' </summary>
    Private Sub LinkForgotPassword_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkForgotPassword.LinkClicked
        On Error Resume Next

        If (Trim(txtEmail.Text) = "") Then
            MsgBox("Devi inserire l'indirizzo email", MsgBoxStyle.Exclamation, "Attenzione")
            txtEmail.Focus()
            Return
        End If
        clWS.InviaEMailDimenticataPW(txtEmail.Text, False)
    End Sub
    ''' <summary>
    ''' Pre-fills the cloud fields only when no email is shown yet, preferring the current install's
    ''' login file and falling back to the pathMy12 location.
    ''' </summary>
    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error Resume Next
        If (txtEmail.Text.Trim() = "") Then
            Dim _ws As String = String.Empty
            Dim _password As String = String.Empty
            Dim _test As Boolean = False
            Dim _nomeSoftware As String = String.Empty
            Dim _urlServer As String = String.Empty

            If (TERMOLOG.Strumenti.Abilitazione.Cloud_EsisteFile("")) Then
                TERMOLOG.Strumenti.Abilitazione.Cloud_CaricaInfoLogin(_ws, _password, _test, "", "", "", "", "")
            Else
                TERMOLOG.Strumenti.Abilitazione.Cloud_CaricaInfoLogin(_ws, _password, _test, "", "", "", "", pathMy12)
            End If
            ' When IsProva() is true, the credentials from Cloud_Credenziali_Get replace the ones
            ' just loaded.
            If (TERMOLOG.Strumenti.Programma.IsProva()) Then
                TERMOLOG.Strumenti.Abilitazione.Cloud_Credenziali_Get(_ws, _password)
            End If
            txtEmail.Text = _ws
            txtPwd.Text = _password
        End If
    End Sub

    ''' <summary>
    ''' Keeps chkCIC and chkCPM mutually exclusive. Clearing the other box raises its handler, but
    ''' its condition is then false, so the two handlers do not loop.
    ''' </summary>
    Private Sub chkCIC_CheckedChanged(sender As Object, e As EventArgs) Handles chkCIC.CheckedChanged
        If (chkCIC.Checked = True AndAlso chkCPM.Checked = True) Then chkCPM.Checked = False
    End Sub

    Private Sub chkCPM_CheckedChanged(sender As Object, e As EventArgs) Handles chkCPM.CheckedChanged
        If (chkCPM.Checked = True AndAlso chkCIC.Checked = True) Then chkCIC.Checked = False
    End Sub
    Private Sub frmMain_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    ''' <summary>
    ''' initForm must follow InitializeComponent, because its readers write into the
    ''' designer-created controls.
    ''' </summary>
    Public Sub New()
        ' La chiamata è richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent()
        initForm()

    End Sub

End Class
