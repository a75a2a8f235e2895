''' <summary>
''' Presents a section form of prohibitions and requirements for vehicle parking areas as sixteen
''' checkboxes, each paired with a ctrDeroga control, and keeps them in step with a
''' CompilazioneSezione75_6_5_5 object. Init_Controllo builds the pairs and SettaSezione stores the
''' section object. ReLoad copies the object's Boolean fields into the checkboxes and loads each
''' deroga with section code "V.6.5.5" and its own item code. Controlla copies the checkbox states
''' back into the same object before deferring to the base check. Registra adds nothing of its own,
''' so edits reach the object only through Controlla.
''' </summary>
Public Class ctr75_Sezione_6_5_5
    Inherits ctrCompilazioneBase

    'Controlli
    Private chkFumo, chkFiamme, chkManutenzione, chkFluidi, chkMiscele, chkSerbatoi, chkPerdite As CompilaCheckBox
    ''' <summary>
    ''' Parking prohibitions, whose derogations get item codes 1.h to 1.n in ReLoad.
    ''' </summary>
    Private chkParcamentoSostanze, chkParcamentoNum, chkParcamentoGPL, chkParcamentoGPL6m, chkParcamentoEndotermici As CompilaCheckBox
    ''' <summary>
    ''' These four close the section under item codes 2.o to 2.r and are worded as requirements to
    ''' be met rather than prohibitions.
    ''' </summary>
    Private chkPostiDistinti, chkRicarica, chkRegolamento, chkCartelloni As CompilaCheckBox

    'Deroghe
    Private derogaFumo, derogaFiamme, derogaManutenzione, derogaFluidi, derogaMiscele, derogaSerbatoi, derogaPerdite As ctrDeroga
    ''' <summary>
    ''' Each deroga field pairs with the checkbox of the same suffix: the two are passed together to
    ''' Aggiungi, and ReLoad gives the deroga its item code.
    ''' </summary>
    Private derogaParcamentoSostanze, derogaParcamentoNum, derogaParcamentoGPL, derogaParcamentoGPL6m, derogaParcamentoEndotermici As ctrDeroga
    Private derogaPostiDistinti, derogaRicarica, derogaRegolamento, derogaCartelloni As ctrDeroga

    'Campi della sezione
    Private Sezione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione75_6_5_5

    ''' <summary>
    ''' Base setup runs first. Each checkbox is then created with False passed to its constructor,
    ''' given its statement text and handed to Aggiungi together with its deroga, so the pairs reach
    ''' Aggiungi in the order written here.
    ''' </summary>
    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        chkFumo = New CompilaCheckBox(False)
        chkFumo.Testo = "E' vietato fumare"
        derogaFumo = New ctrDeroga
        Aggiungi(chkFumo, derogaFumo)

        chkFiamme = New CompilaCheckBox(False)
        chkFiamme.Testo = "E' vietato l'uso di fiamme libere o l'esecuzione di lavorazioni a caldo e l'effettuazione di lavorazioni pericolose ai fini dell'incendio"
        derogaFiamme = New ctrDeroga
        Aggiungi(chkFiamme, derogaFiamme)

        chkManutenzione = New CompilaCheckBox(False)
        chkManutenzione.Testo = "E' vietato eseguire manutenzione, riparazione dei veicoli o prove di motori al di fuori delle aree TB"
        derogaManutenzione = New ctrDeroga
        Aggiungi(chkManutenzione, derogaManutenzione)

        chkFluidi = New CompilaCheckBox(False)
        chkFluidi.Testo = "E' vietato il deposito o il travaso di fluidi infiammabili"
        derogaFluidi = New ctrDeroga
        Aggiungi(chkFluidi, derogaFluidi)

        chkMiscele = New CompilaCheckBox(False)
        chkMiscele.Testo = "E' vietata la presenza di sostanze o miscele pericolose in quantità significative"
        derogaMiscele = New ctrDeroga
        Aggiungi(chkMiscele, derogaMiscele)

        chkSerbatoi = New CompilaCheckBox(False)
        chkSerbatoi.Testo = "E' vietato il riempimento o svuotamento di serbatoi di carburante"
        derogaSerbatoi = New ctrDeroga
        Aggiungi(chkSerbatoi, derogaSerbatoi)

        chkPerdite = New CompilaCheckBox(False)
        chkPerdite.Testo = "E' vietato l'accesso o il parcamento di veicoli con perdite di carburante"
        derogaPerdite = New ctrDeroga
        Aggiungi(chkPerdite, derogaPerdite)

        chkParcamentoSostanze = New CompilaCheckBox(False)
        chkParcamentoSostanze.Testo = "E' vietato il parcamento di veicoli trasportanti sostanze o miscele pericolose se non in presenza di specifica valutazione del rischio"
        derogaParcamentoSostanze = New ctrDeroga
        Aggiungi(chkParcamentoSostanze, derogaParcamentoSostanze)

        chkParcamentoNum = New CompilaCheckBox(False)
        chkParcamentoNum.Testo = "E' vietato il parcamento di un numero di veicoli superiore a quello previsto"
        derogaParcamentoNum = New ctrDeroga
        Aggiungi(chkParcamentoNum, derogaParcamentoNum)

        chkParcamentoGPL = New CompilaCheckBox(False)
        chkParcamentoGPL.Testo = "E' vietato il parcamento degli autoveicoli alimentati a GPL privi del sistema di sicurezza conforme al regolamento ECE/ONU 67-01 ai piani interrati"
        derogaParcamentoGPL = New ctrDeroga
        Aggiungi(chkParcamentoGPL, derogaParcamentoGPL)

        chkParcamentoGPL6m = New CompilaCheckBox(False)
        chkParcamentoGPL6m.Testo = "E' vietato il parcamento degli autoveicoli alimentati a GPL privi del sistema di sicurezza conforme al regolamento ECE/ONU 67-01 ai piani a quota inferiore a -6 m"
        derogaParcamentoGPL6m = New ctrDeroga
        Aggiungi(chkParcamentoGPL6m, derogaParcamentoGPL6m)

        chkParcamentoEndotermici = New CompilaCheckBox(False)
        chkParcamentoEndotermici.Testo = "E' vietato il parcamento di veicoli con motori endotermici non in regola con gli obblighi di revisione periodica a meno dono siano provvisti di quantiativi limitati di carburante"
        derogaParcamentoEndotermici = New ctrDeroga
        Aggiungi(chkParcamentoEndotermici, derogaParcamentoEndotermici)

        chkPostiDistinti = New CompilaCheckBox(False)
        chkPostiDistinti.Testo = "I posti auto sono distinti per tipologia"
        derogaPostiDistinti = New ctrDeroga
        Aggiungi(chkPostiDistinti, derogaPostiDistinti)

        chkRicarica = New CompilaCheckBox(False)
        chkRicarica.Testo = "E' indicata la presenza di infrastutture per la ricarica di veicoli elettrici o impianti similari"
        derogaRicarica = New ctrDeroga
        Aggiungi(chkRicarica, derogaRicarica)

        chkRegolamento = New CompilaCheckBox(False)
        chkRegolamento.Testo = "In presenza di montauto è esposto all'esterno in prossimità del vano di caricameto il regolamento per l'utilizzazione dell'impianto con limitazioni e prescrizioni di esercizio"
        derogaRegolamento = New ctrDeroga
        Aggiungi(chkRegolamento, derogaRegolamento)

        chkCartelloni = New CompilaCheckBox(False)
        chkCartelloni.Testo = "E' predisposta idonea cartellonistica o segnaletica riferia agli specifici divieti ed obblighi da osservare"
        derogaCartelloni = New ctrDeroga
        Aggiungi(chkCartelloni, derogaCartelloni)
    End Sub

    ''' <summary>
    ''' The base-typed argument is assigned to the section-specific field by implicit conversion, so
    ''' an object of any other section type raises InvalidCastException here and Sezione is left
    ''' unchanged.
    ''' </summary>
    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione)
        Sezione = SezioneInCompilazione
    End Sub

    ''' <summary>
    ''' Checkbox values are written only after the base reload, and the derogations are loaded after
    ''' the checkboxes, all under the same section code.
    ''' </summary>
    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()

        'Scrive nel controllo i dati memorizzati in registro
        Me.ScriviCampiNelControllo()

        ' Item codes follow the checkbox order: 1.a is smoking, 1.b open flames, and so on through
        ' 1.g for fuel leaks.
        derogaFumo.New_Load("V.6.5.5", "1.a")
        derogaFiamme.New_Load("V.6.5.5", "1.b")
        derogaManutenzione.New_Load("V.6.5.5", "1.c")
        derogaFluidi.New_Load("V.6.5.5", "1.d")
        derogaMiscele.New_Load("V.6.5.5", "1.e")
        derogaSerbatoi.New_Load("V.6.5.5", "1.f")
        derogaPerdite.New_Load("V.6.5.5", "1.g")
        derogaParcamentoSostanze.New_Load("V.6.5.5", "1.h")
        derogaParcamentoNum.New_Load("V.6.5.5", "1.i")
        ' The sequence goes from 1.i straight to 1.l, so no derogation uses the codes 1.j or 1.k.
        derogaParcamentoGPL.New_Load("V.6.5.5", "1.l")
        derogaParcamentoGPL6m.New_Load("V.6.5.5", "1.m")
        derogaParcamentoEndotermici.New_Load("V.6.5.5", "1.n")
        ' The prefix switches to 2 while the letters continue from 1.n, giving 2.o through 2.r for
        ' the last four pairs.
        derogaPostiDistinti.New_Load("V.6.5.5", "2.o")
        derogaRicarica.New_Load("V.6.5.5", "2.p")
        derogaRegolamento.New_Load("V.6.5.5", "2.q")
        derogaCartelloni.New_Load("V.6.5.5", "2.r")
    End Sub

    ''' <summary>
    ''' The checkbox states are copied into Sezione before the base check runs. The object is
    ''' therefore updated even when the method returns False.
    ''' </summary>
    Public Overrides Function Controlla() As Boolean

        'Prende i valori dei campi dal controllo
        Me.LeggiCampiDalControllo()

        Return MyBase.Controlla()

    End Function

    ''' <summary>
    ''' No field copying happens here, so values are saved as they stood after the last Controlla
    ''' call.
    ''' </summary>
    Public Overrides Sub Registra()

        MyBase.Registra()

    End Sub

    Private Sub ScriviCampiNelControllo()

        ' Any failing assignment is skipped silently. For example, if Sezione is Nothing, every
        ' line fails and all sixteen checkboxes keep their previous state.
        On Error Resume Next

        ' Obj refers to the same section object as Sezione, so reads and writes through it act on
        ' the stored object.
        Dim Obj As TERMOLOG.Archivi.Antincendio.CompilazioneSezione75_6_5_5 = Sezione


        chkFumo.Checked = Obj.Fumo
        chkFiamme.Checked = Obj.Fiamme
        chkManutenzione.Checked = Obj.Manutenzione
        chkFluidi.Checked = Obj.Fluidi
        chkMiscele.Checked = Obj.Miscele
        chkSerbatoi.Checked = Obj.Serbatoi
        chkPerdite.Checked = Obj.Perdite

        chkParcamentoSostanze.Checked = Obj.ParcamentoSostanze
        chkParcamentoNum.Checked = Obj.ParcamentoNum
        chkParcamentoGPL.Checked = Obj.ParcamentoGPL
        chkParcamentoGPL6m.Checked = Obj.ParcamentoGPL6m
        chkParcamentoEndotermici.Checked = Obj.ParcamentoEndotermici

        chkPostiDistinti.Checked = Obj.PostiDistinti
        chkRicarica.Checked = Obj.Ricarica
        chkRegolamento.Checked = Obj.Regolamento
        chkCartelloni.Checked = Obj.Cartelloni

        ' Clearing Obj only drops the local reference; Sezione still holds the object.
        Obj = Nothing

    End Sub

    Private Sub LeggiCampiDalControllo()

        ' As in ScriviCampiNelControllo, an error on one line only skips that field, so a partial
        ' copy raises no error to Controlla.
        On Error Resume Next

        Dim Obj As TERMOLOG.Archivi.Antincendio.CompilazioneSezione75_6_5_5 = Sezione

        Obj.Fumo = chkFumo.Checked()
        Obj.Fiamme = chkFiamme.Checked()
        Obj.Manutenzione = chkManutenzione.Checked()
        Obj.Fluidi = chkFluidi.Checked()
        Obj.Miscele = chkMiscele.Checked()
        Obj.Serbatoi = chkSerbatoi.Checked()
        Obj.Perdite = chkPerdite.Checked()

        Obj.ParcamentoSostanze = chkParcamentoSostanze.Checked()
        Obj.ParcamentoNum = chkParcamentoNum.Checked()
        Obj.ParcamentoGPL = chkParcamentoGPL.Checked()
        Obj.ParcamentoGPL6m = chkParcamentoGPL6m.Checked()
        Obj.ParcamentoEndotermici = chkParcamentoEndotermici.Checked()

        Obj.PostiDistinti = chkPostiDistinti.Checked()
        Obj.Ricarica = chkRicarica.Checked()
        Obj.Regolamento = chkRegolamento.Checked()
        Obj.Cartelloni = chkCartelloni.Checked()

        Obj = Nothing

    End Sub

End Class
