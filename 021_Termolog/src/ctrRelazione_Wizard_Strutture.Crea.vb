' Turns the structure choices made in the wizard into stored precalculated structures, one for
' each wizard slot whose combo box is enabled. Crea first runs Registra(False) and stops with
' False if that check fails. Otherwise it deletes the old precalculated entries from the database,
' so each run rebuilds the set instead of adding to it. Each enabled slot then gets a new
' Precalcolata filled from its own combo box, thickness spinner and U and Y text boxes, written to
' ClGlobal.File_DB, and its Id is saved in ClGlobal.prog.Wizard.ID_Struttura under that slot's
' STRUTTURA_WIZARD key.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports System.Data.SqlServerCe
Partial Public Class ctrRelazione_Wizard_Strutture
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Returns False only when Registra(False) fails; every other path reaches the final Return
    ''' True, so True means the blocks ran, not that each write succeeded.
    ''' </summary>
    Public Function Crea() As Boolean
        ' Any runtime error in the rest of the method, such as a text that cannot be converted or
        ' a failed database write, is passed over and execution goes on with the next statement,
        ' so no exception reaches the caller.
        On Error Resume Next
        ' A single id is shared by every block below; each block assigns it from s.Id just before
        ' storing it, so it only carries a value between two lines of the same block.
        Dim id As Int32

        'Verifico se la compilazione del wizard è andata a buon fine
        Dim ret As Boolean = Registra(False)

        ' Returning here happens before the delete and before any write, so a failed check leaves
        ' the existing stored structures and the ID_Struttura slots untouched.
        If ret = False Then Return False

        ' PRECALCOLATE TOGLIERE LE VECCHIE PER SICUREZZA PRIMA DI RICREARE LE NUOVE
        Termolog.Archivi.Elementi.clCollezionePrecalcolate.Elimina(ClGlobal.File_DB, -1, Nothing)


        'PARETI

        'Esterno
        If cmbPareti_Esterno.Enabled = True Then
            ' A new object is built for every slot, so the settings of one structure never carry
            ' into the next; it takes the current project and the temporary folder.
            Dim s As New Precalcolata(ClGlobal.prog, ClGlobal.folderTemp)
            ' Normalizza is called before the fields are set, so the explicit values assigned
            ' below are applied after it and are the ones written.
            s.Normalizza(TERMOLOG.Strumenti.Abilitazione.CodiceClienteStrong)
            s.Nome = cmbPareti_Esterno.Text & " vs esterno"
            ' The spinner value is multiplied by 10 before storing, e.g. a spinner at 30 gives
            ' Spessore = 300; every block uses the same factor.
            s.Spessore = (NumericUpDown_Pareti_Esterno.Value * 10)
            ' U and Yie are taken straight from the text boxes; if a text cannot be converted to
            ' the property's type, the error is skipped and the property keeps the value it had.
            s.U = txtPareti_U_Esterno.Text
            s.Yie = txtPareti_Y_Esterno.Text
            s.Autore = TERMOLOG.Strumenti.Abilitazione.CodiceClienteStrong
            ' DisperdeVerso is the label of what the structure faces; across the blocks it takes
            ' one of "Esterno", "Zona non riscaldata", "Edificio confinante riscaldato" or
            ' "Terreno".
            s.DisperdeVerso = "Esterno"
            s.Anno_Struttura = ClGlobal.prog.AnnoCostruzione
            s.Tipo = Precalcolata.E_TIPO_PRECALCOLATA.PARETE
            ' Walls, ceilings and floors all record the same source standard; only the door block
            ' differs.
            s.ValoreRicavatoDa = "UNITR 11552:2014"
            ' Walls, ceilings and floors all get Capacita 50, while the door gets 30.
            s.Capacita = 50
            s.Colore = ClGlobal.prog.Wizard.ColoreFinitura
            ' The write must come before reading s.Id on the next line, because the Id is read
            ' from the object after it has been saved.
            s.writeOnDB(ClGlobal.File_DB, False, False, Nothing)
            id = s.Id
            ' The Id is saved under the slot key so that later wizard steps can find the structure
            ' created for this slot.
            ClGlobal.prog.Wizard.ID_Struttura(STRUTTURA_WIZARD.PARETI_ESTERNO) = id
        End If

        'Vano 1
        If cmbPareti_Vano1.Enabled = True Then
            Dim s As New Precalcolata(ClGlobal.prog, ClGlobal.folderTemp)
            s.Normalizza(TERMOLOG.Strumenti.Abilitazione.CodiceClienteStrong)
            ' Vano 1 and Vano 2 both face "Zona non riscaldata"; only the name suffix tells them
            ' apart ("vs vano scala" here, "vs locale non riscaldato" for Vano 2).
            s.Nome = cmbPareti_Vano1.Text & " vs vano scala"
            s.Spessore = (NumericUpDown_Pareti_Vano1.Value * 10)
            s.U = txtPareti_U_Vano1.Text
            s.Yie = txtPareti_Y_Vano1.Text
            s.Autore = TERMOLOG.Strumenti.Abilitazione.CodiceClienteStrong
            s.DisperdeVerso = "Zona non riscaldata"
            s.Anno_Struttura = ClGlobal.prog.AnnoCostruzione
            s.Tipo = Precalcolata.E_TIPO_PRECALCOLATA.PARETE
            s.ValoreRicavatoDa = "UNITR 11552:2014"
            s.Capacita = 50
            s.Colore = ClGlobal.prog.Wizard.ColoreFinitura
            s.writeOnDB(ClGlobal.File_DB, False, False, Nothing)
            id = s.Id
            ClGlobal.prog.Wizard.ID_Struttura(STRUTTURA_WIZARD.PARETI_VANO1) = id
        End If

        'Vano 2
        If cmbPareti_Vano2.Enabled = True Then
            Dim s As New Precalcolata(ClGlobal.prog, ClGlobal.folderTemp)
            s.Normalizza(TERMOLOG.Strumenti.Abilitazione.CodiceClienteStrong)
            s.Nome = cmbPareti_Vano2.Text & " vs locale non riscaldato"
            s.Spessore = (NumericUpDown_Pareti_Vano2.Value * 10)
            s.U = txtPareti_U_Vano2.Text
            s.Yie = txtPareti_Y_Vano2.Text
            s.Autore = TERMOLOG.Strumenti.Abilitazione.CodiceClienteStrong
            s.DisperdeVerso = "Zona non riscaldata"
            s.Anno_Struttura = ClGlobal.prog.AnnoCostruzione
            s.Tipo = Precalcolata.E_TIPO_PRECALCOLATA.PARETE
            s.ValoreRicavatoDa = "UNITR 11552:2014"
            s.Capacita = 50
            s.Colore = ClGlobal.prog.Wizard.ColoreFinitura
            s.writeOnDB(ClGlobal.File_DB, False, False, Nothing)
            id = s.Id
            ClGlobal.prog.Wizard.ID_Struttura(STRUTTURA_WIZARD.PARETI_VANO2) = id
        End If

        'EC 
        If cmbPareti_EC.Enabled = True Then
            Dim s As New Precalcolata(ClGlobal.prog, ClGlobal.folderTemp)
            s.Normalizza(TERMOLOG.Strumenti.Abilitazione.CodiceClienteStrong)
            ' Heated neighbouring building: the name suffix and DisperdeVerso both point to the
            ' adjoining building.
            s.Nome = cmbPareti_EC.Text & " vs edificio confinante"
            s.Spessore = (NumericUpDown_Pareti_EC.Value * 10)
            s.U = txtPareti_U_EC.Text
            s.Yie = txtPareti_Y_EC.Text
            s.Autore = TERMOLOG.Strumenti.Abilitazione.CodiceClienteStrong
            s.DisperdeVerso = "Edificio confinante riscaldato"
            s.Anno_Struttura = ClGlobal.prog.AnnoCostruzione
            s.Tipo = Precalcolata.E_TIPO_PRECALCOLATA.PARETE
            s.ValoreRicavatoDa = "UNITR 11552:2014"
            s.Capacita = 50
            s.Colore = ClGlobal.prog.Wizard.ColoreFinitura
            s.writeOnDB(ClGlobal.File_DB, False, False, Nothing)
            id = s.Id
            ClGlobal.prog.Wizard.ID_Struttura(STRUTTURA_WIZARD.PARETI_EC) = id
        End If
        'SOFFITTI

        'Esterno
        If cmbSoffitto_Esterno.Enabled = True Then
            Dim s As New Precalcolata(ClGlobal.prog, ClGlobal.folderTemp)
            s.Normalizza(TERMOLOG.Strumenti.Abilitazione.CodiceClienteStrong)
            ' The ceiling blocks repeat the wall pattern with Tipo set to SOFFITTO and their own
            ' controls and slot keys.
            s.Nome = cmbSoffitto_Esterno.Text & " vs esterno"
            s.Spessore = (NumericUpDown_Soffitto_Esterno.Value * 10)
            s.U = txtSoffitto_U_Esterno.Text
            s.Yie = txtSoffitto_Y_Esterno.Text
            s.Autore = TERMOLOG.Strumenti.Abilitazione.CodiceClienteStrong
            s.DisperdeVerso = "Esterno"
            s.Anno_Struttura = ClGlobal.prog.AnnoCostruzione
            s.Tipo = Precalcolata.E_TIPO_PRECALCOLATA.SOFFITTO
            s.ValoreRicavatoDa = "UNITR 11552:2014"
            s.Capacita = 50
            s.Colore = ClGlobal.prog.Wizard.ColoreFinitura
            s.writeOnDB(ClGlobal.File_DB, False, False, Nothing)
            id = s.Id
            ClGlobal.prog.Wizard.ID_Struttura(STRUTTURA_WIZARD.SOFFITTO_ESTERNO) = id
        End If

        'Sotto tetto
        If cmbSoffitto_Sottotetto.Enabled = True Then
            Dim s As New Precalcolata(ClGlobal.prog, ClGlobal.folderTemp)
            s.Normalizza(TERMOLOG.Strumenti.Abilitazione.CodiceClienteStrong)
            ' A ceiling toward the attic is treated as facing an unheated zone.
            s.Nome = cmbSoffitto_Sottotetto.Text & " vs sottotetto"
            s.Spessore = (NumericUpDown_Soffitto_SottoTetto.Value * 10)
            s.U = txtSoffitto_U_Sottotetto.Text
            s.Yie = txtSoffitto_Y_SottoTetto.Text
            s.Autore = TERMOLOG.Strumenti.Abilitazione.CodiceClienteStrong
            s.DisperdeVerso = "Zona non riscaldata"
            s.Anno_Struttura = ClGlobal.prog.AnnoCostruzione
            s.Tipo = Precalcolata.E_TIPO_PRECALCOLATA.SOFFITTO
            s.ValoreRicavatoDa = "UNITR 11552:2014"
            s.Capacita = 50
            s.Colore = ClGlobal.prog.Wizard.ColoreFinitura
            s.writeOnDB(ClGlobal.File_DB, False, False, Nothing)
            id = s.Id
            ClGlobal.prog.Wizard.ID_Struttura(STRUTTURA_WIZARD.SOFFITTO_SOTTOTETTO) = id
        End If

        'Interno 2
        If cmbSoffitto_interno.Enabled = True Then
            Dim s As New Precalcolata(ClGlobal.prog, ClGlobal.folderTemp)
            s.Normalizza(TERMOLOG.Strumenti.Abilitazione.CodiceClienteStrong)
            ' This ceiling shares the suffix " vs edificio confinante" with the wall block; the
            ' floor block below checks whether this combo is enabled.
            s.Nome = cmbSoffitto_interno.Text & " vs edificio confinante"
            s.Spessore = (NumericUpDown_Soffitto_interno.Value * 10)
            s.U = txtSoffitto_U_interno.Text
            s.Yie = txtSoffitto_Y_interno.Text
            s.Autore = TERMOLOG.Strumenti.Abilitazione.CodiceClienteStrong
            s.DisperdeVerso = "Edificio confinante riscaldato"
            s.Anno_Struttura = ClGlobal.prog.AnnoCostruzione
            s.Tipo = Precalcolata.E_TIPO_PRECALCOLATA.SOFFITTO
            s.ValoreRicavatoDa = "UNITR 11552:2014"
            s.Capacita = 50
            s.Colore = ClGlobal.prog.Wizard.ColoreFinitura
            s.writeOnDB(ClGlobal.File_DB, False, False, Nothing)
            id = s.Id
            ClGlobal.prog.Wizard.ID_Struttura(STRUTTURA_WIZARD.SOFFITTO_INTERNO) = id
        End If

        'PAVIMENTI

        'Esterno
        If cmbPavimento_Esterno.Enabled = True Then
            Dim s As New Precalcolata(ClGlobal.prog, ClGlobal.folderTemp)
            s.Normalizza(TERMOLOG.Strumenti.Abilitazione.CodiceClienteStrong)
            ' The floor blocks repeat the same pattern with Tipo set to PAVIMENTO.
            s.Nome = cmbPavimento_Esterno.Text & " vs esterno"
            s.Spessore = (NumericUpDown_Pavimento_Esterno.Value * 10)
            s.U = txtPavimento_U_Esterno.Text
            s.Yie = txtPavimento_Y_Esterno.Text
            s.Autore = TERMOLOG.Strumenti.Abilitazione.CodiceClienteStrong
            s.DisperdeVerso = "Esterno"
            s.Anno_Struttura = ClGlobal.prog.AnnoCostruzione
            s.Tipo = Precalcolata.E_TIPO_PRECALCOLATA.PAVIMENTO
            s.ValoreRicavatoDa = "UNITR 11552:2014"
            s.Capacita = 50
            s.Colore = ClGlobal.prog.Wizard.ColoreFinitura
            s.writeOnDB(ClGlobal.File_DB, False, False, Nothing)
            id = s.Id
            ClGlobal.prog.Wizard.ID_Struttura(STRUTTURA_WIZARD.PAVIMENTO_ESTERNO) = id
        End If

        'Terreno esterno
        If cmbPavimento_Terreno.Enabled = True Then
            Dim s As New Precalcolata(ClGlobal.prog, ClGlobal.folderTemp)
            s.Normalizza(TERMOLOG.Strumenti.Abilitazione.CodiceClienteStrong)
            ' This is the only block that sets DisperdeVerso to "Terreno".
            s.Nome = cmbPavimento_Terreno.Text & " vs terreno"
            s.Spessore = (NumericUpDown_Pavimento_Terreno.Value * 10)
            s.U = txtPavimento_U_Terreno.Text
            s.Yie = txtPavimento_Y_Terreno.Text
            s.Autore = TERMOLOG.Strumenti.Abilitazione.CodiceClienteStrong
            s.DisperdeVerso = "Terreno"
            s.Anno_Struttura = ClGlobal.prog.AnnoCostruzione
            s.Tipo = Precalcolata.E_TIPO_PRECALCOLATA.PAVIMENTO
            s.ValoreRicavatoDa = "UNITR 11552:2014"
            s.Capacita = 50
            s.Colore = ClGlobal.prog.Wizard.ColoreFinitura
            s.writeOnDB(ClGlobal.File_DB, False, False, Nothing)
            id = s.Id
            ClGlobal.prog.Wizard.ID_Struttura(STRUTTURA_WIZARD.PAVIMENTO_TERRENO) = id
        End If

        'Interno 2
        If cmbPavimento_interno.Enabled = True Then
            Dim s As New Precalcolata(ClGlobal.prog, ClGlobal.folderTemp)
            s.Normalizza(TERMOLOG.Strumenti.Abilitazione.CodiceClienteStrong)
            s.Nome = cmbPavimento_interno.Text & " vs edificio confinante"
            ' The check reads the Enabled state of the ceiling combo, not whether the ceiling
            ' block saved anything. With both enabled, the floor is named "<text> vs interno 2";
            ' DisperdeVerso stays "Edificio confinante riscaldato" either way.
            If cmbSoffitto_interno.Enabled = True Then
                'In questo caso se lavoro su un pavimento con edificio confinante riscaldato
                'opero come se mano a mano che affronto gli elementi, io esce dallo stesso teoricanebte da tutti gli elementi solidali
                'al terreno e verso edificio confinante, pertanto non voglio vedere una doppia temperatura per aggiunta
                'di condizioni
                s.Nome = cmbPavimento_interno.Text & " vs interno 2"
            End If

            s.Spessore = (NumericUpDown_Pavimento_interno.Value * 10)
            s.U = txtPavimento_U_interno.Text
            s.Yie = txtPavimento_Y_interno.Text
            s.Autore = TERMOLOG.Strumenti.Abilitazione.CodiceClienteStrong
            s.DisperdeVerso = "Edificio confinante riscaldato"
            s.Anno_Struttura = ClGlobal.prog.AnnoCostruzione
            s.Tipo = Precalcolata.E_TIPO_PRECALCOLATA.PAVIMENTO
            s.ValoreRicavatoDa = "UNITR 11552:2014"
            s.Capacita = 50
            s.Colore = ClGlobal.prog.Wizard.ColoreFinitura
            s.writeOnDB(ClGlobal.File_DB, False, False, Nothing)
            id = s.Id
            ClGlobal.prog.Wizard.ID_Struttura(STRUTTURA_WIZARD.PAVIMENTO_INTERNO) = id
        End If

        'Garage
        If cmbPavimento_Garage.Enabled = True Then
            Dim s As New Precalcolata(ClGlobal.prog, ClGlobal.folderTemp)
            s.Normalizza(TERMOLOG.Strumenti.Abilitazione.CodiceClienteStrong)
            ' Garage and cellar floors both face "Zona non riscaldata" and differ only in name
            ' suffix and slot key.
            s.Nome = cmbPavimento_Garage.Text & " vs garage"
            s.Spessore = (NumericUpDown_Pavimento_Garage.Value * 10)
            s.U = txtPavimento_U_Garage.Text
            s.Yie = txtPavimento_Y_Garage.Text
            s.Autore = TERMOLOG.Strumenti.Abilitazione.CodiceClienteStrong
            s.DisperdeVerso = "Zona non riscaldata"
            s.Anno_Struttura = ClGlobal.prog.AnnoCostruzione
            s.Tipo = Precalcolata.E_TIPO_PRECALCOLATA.PAVIMENTO
            s.ValoreRicavatoDa = "UNITR 11552:2014"
            s.Capacita = 50
            s.Colore = ClGlobal.prog.Wizard.ColoreFinitura
            s.writeOnDB(ClGlobal.File_DB, False, False, Nothing)
            id = s.Id
            ClGlobal.prog.Wizard.ID_Struttura(STRUTTURA_WIZARD.PAVIMENTO_GARAGE) = id
        End If

        'Interno Cantina 
        If cmbPavimento_Cantina.Enabled = True Then
            Dim s As New Precalcolata(ClGlobal.prog, ClGlobal.folderTemp)
            s.Normalizza(TERMOLOG.Strumenti.Abilitazione.CodiceClienteStrong)
            s.Nome = cmbPavimento_Cantina.Text & " vs cantina"
            s.Spessore = (NumericUpDown_Pavimento_Cantina.Value * 10)
            s.U = txtPavimento_U_Cantina.Text
            s.Yie = txtPavimento_Y_Cantina.Text
            s.Autore = TERMOLOG.Strumenti.Abilitazione.CodiceClienteStrong
            s.DisperdeVerso = "Zona non riscaldata"
            s.Anno_Struttura = ClGlobal.prog.AnnoCostruzione
            s.Tipo = Precalcolata.E_TIPO_PRECALCOLATA.PAVIMENTO
            s.ValoreRicavatoDa = "UNITR 11552:2014"
            s.Capacita = 50
            s.Colore = ClGlobal.prog.Wizard.ColoreFinitura
            s.writeOnDB(ClGlobal.File_DB, False, False, Nothing)
            id = s.Id
            ClGlobal.prog.Wizard.ID_Struttura(STRUTTURA_WIZARD.PAVIMENTO_CANTINA) = id
        End If

        'PORTA
        If cmbPorta.Enabled = True Then
            Dim s As New Precalcolata(ClGlobal.prog, ClGlobal.folderTemp)
            ' Unlike the other blocks, the door name is built from a fixed text plus the
            ' insulation choice, not from the combo box text.
            s.Normalizza(TERMOLOG.Strumenti.Abilitazione.CodiceClienteStrong)
            s.Nome = "Porta ingresso"
            ' The wizard type stored for the entrance-door slot picks the suffix: 0 gives "Porta
            ' ingresso non isolata", any other value gives "Porta ingresso isolata".
            s.Nome &= IIf(ClGlobal.prog.Wizard.Tipo_Struttura(STRUTTURA_WIZARD.PORTA_INGRESSO) = 0, " non isolata", " isolata")
            ' VersoPorta 0 makes the door face outside; any other value makes it face an unheated
            ' zone.
            If ClGlobal.prog.Wizard.VersoPorta = 0 Then
                s.DisperdeVerso = "Esterno"
            Else
                s.DisperdeVerso = "Zona non riscaldata"
            End If
            s.Spessore = (NumericUpDown_Porta.Value * 10)
            s.U = txtPorta_U.Text
            s.Yie = txtPorta_Y.Text
            s.Autore = TERMOLOG.Strumenti.Abilitazione.CodiceClienteStrong
            s.Anno_Struttura = ClGlobal.prog.AnnoCostruzione
            s.Tipo = Precalcolata.E_TIPO_PRECALCOLATA.Porta
            s.ValoreRicavatoDa = ""
            ' The door gets a lower Capacita (30) than the opaque structures (50).
            s.Capacita = 30
            s.Colore = ClGlobal.prog.Wizard.ColoreFinitura
            s.writeOnDB(ClGlobal.File_DB, False, False, Nothing)
            id = s.Id
            ' The same slot key used above to read the insulation type now stores the new door's
            ' Id.
            ClGlobal.prog.Wizard.ID_Struttura(STRUTTURA_WIZARD.PORTA_INGRESSO) = id
        End If

        ' Reached whenever the check passed, including when statements inside the blocks were
        ' skipped because of errors.
        Return True
    End Function

End Class
