' Fills a report section template with the data of the first generator in the global chimney
' project: its flue channel, its flue chimney, their air-side counterparts and the chimney cap.
' The constructor fixes the chapter number, the template path and the output path. Stampa must
' then be called: it loads the template into an off-screen TX Text Control and walks its
' application fields. For each recognised field it writes values into column 2 of the table
' holding that field, then adds header and footer and saves to the temp folder. Both routines run
' under On Error Resume Next, so a failing statement is skipped instead of raised.
Imports TERMOLOG.Archivi

Namespace TERMOLOG.CanneFumarie
''' <summary>
''' Builds one printable section per instance. All values come from
''' Globale.ilProgettoCanna.Generatori(0), not from constructor arguments. A project with more
''' generators still prints only the first one.
''' </summary>
Public Class DatiCanali_PerStampa

    ''' <summary>
    ''' Chapter number written into the "ncap" field by Stampa. The constructor turns an empty value
    ''' into "1".
    ''' </summary>
    Private p_Capitolo As String
    ''' <summary>
    ''' Folder where Stampa saves the finished document; it is also the base of _nomeFileFinale.
    ''' </summary>
    Private p_cartellaTEMP As String
    Private _risultati As System.Collections.Generic.List(Of cl_calcola_risultati)
    ''' <summary>
    ''' Template path fixed once by the constructor through nomeTemplate(). Stampa reads this cached
    ''' value, so it does not call nomeTemplate again.
    ''' </summary>
    Private _nomeTemplate As String = ""

    ''' <summary>
    ''' Picks the template from _bilanciato: the coaxial template when True, the plain flue-channel
    ''' template otherwise. Both are taken from the program's templates folder. Because it reads
    ''' _bilanciato, it gives the right answer only after the constructor has stored that flag.
    ''' </summary>
    Public Function nomeTemplate() As String
        If _bilanciato Then
            Return (System.IO.Path.Combine(Strumenti.Programma.Folder_Templates(), "CAMINI_Relazione_canalefumocoassiale.docx"))
        Else
            Return (System.IO.Path.Combine(Strumenti.Programma.Folder_Templates(), "CAMINI_Relazione_canalefumo.docx"))
        End If
    End Function

    ''' <summary>
    ''' Full path of the document Stampa writes, so callers can find it afterwards. The file name is
    ''' fixed, so two instances built on the same temp folder point at the same path.
    ''' </summary>
    Public ReadOnly Property nomeFileFinale() As String
        Get
            Return _nomeFileFinale
        End Get
    End Property
    Private _nomeFileFinale As String
    Private _datigenerali As ctrDatiGenerali
    ''' <summary>
    ''' When True, the coaxial template is chosen. The same field loop in Stampa serves both
    ''' templates, so each template decides which of the tables it contains.
    ''' </summary>
    Private _bilanciato As Boolean

    ''' <summary>
    ''' Stores settings only; no document work happens here. The datigenerali argument is accepted
    ''' but not stored by the code shown. With On Error Resume Next, a failing statement moves on to
    ''' the next one, so the constructor does not throw to its caller.
    ''' </summary>
    Public Sub New(ByVal cartellaTEMP As String, ByVal datigenerali As ctrDatiGenerali, Optional ByVal capitolo As String = "", Optional ByVal bilanciato As Boolean = False)
        On Error Resume Next
        ' Must come before the call to nomeTemplate() below, which reads this field. Swapping the
        ' two would always pick the plain template, because the flag would still be False.
        _bilanciato = bilanciato
        ' An omitted or empty chapter becomes "1"; any other text, such as "3", is kept unchanged
        ' and later shown in the ncap field.
        If capitolo = "" Then capitolo = "1"
        p_Capitolo = capitolo
        p_cartellaTEMP = cartellaTEMP

        ' For example, with bilanciato True this yields the templates folder combined with
        ' "CAMINI_Relazione_canalefumocoassiale.docx".
        _nomeTemplate = nomeTemplate()
        ' Output file name is constant; only the folder varies between instances.
        _nomeFileFinale = System.IO.Path.Combine(p_cartellaTEMP, "CAMINI_canali.doc")

    End Sub

    ''' <summary>
    ''' Produces the document: load the template, fill every recognised application field, add
    ''' header and footer, save to _nomeFileFinale, dispose the control. Call it only after the
    ''' constructor, since it relies on _nomeTemplate and _nomeFileFinale. Each call rebuilds the
    ''' document from the template, so repeated calls do not pile values onto earlier output.
    ''' </summary>
    Public Sub Stampa()
        ' Any exception moves on to the next statement. If a table or a project value cannot be
        ' reached, that cell is left as the template has it and the rest of the document is still
        ' produced and saved.
        On Error Resume Next
        Dim newTX As New TXTextControl.TextControl
        ' Forces creation of the control's window handle, so it can load and edit a document
        ' without being placed on a form.
        newTX.CreateControl()
        StampaGenerica.CaricaFile(newTX, _nomeTemplate, False)

        Dim listadominiArchivio As New System.Collections.Generic.List(Of Windows.Forms.TreeNode)
        Dim listadominirisultato As New System.Collections.Generic.List(Of Windows.Forms.TreeNode)
        Dim indice As Integer = 0

        Dim modelloDIS_checked As Boolean = False

        ' Application fields act as named markers in the template. A field that matches none of
        ' the cases below is left untouched.
        For Each myfield As TXTextControl.ApplicationField In newTX.ApplicationFields

            ' The field name in Parameters(0) and each case label are both upper-cased, so the
            ' match ignores case. For example, a field named "tabcanale" becomes "TABCANALE" and
            ' matches the TabCanale case.
            Select Case myfield.Parameters(0).ToUpper

                Case "ncap".ToUpper
                    ' Only this field has its own text replaced; the table cases write into the
                    ' surrounding table instead.
                    myfield.Text = p_Capitolo

                Case "TabCanale".ToUpper
                    ' Moving the input position to the field's start lets the parameterless
                    ' Tables.GetItem() below return the table at that position. The marker field
                    ' must therefore sit inside the table it refers to.
                    newTX.InputPosition = New TXTextControl.InputPosition(myfield.Start)
                    Dim tb As TXTextControl.Table
                    tb = newTX.Tables.GetItem()
                    Dim riga_t, ind_val As Integer

                    ' Sets the font at the current selection, which is where the field sits,
                    ' before the cell writes begin.
                    newTX.Selection.FontName = "Arial"
                    ' Values go in column 2, starting at row 2, so row 1 keeps the template's own
                    ' content. This table expects 17 value rows, 2 to 18, in this order: brand,
                    ' model, material, shape, diameter, angle, L, H, Sp, Rt, r, Z, pressure, then
                    ' the four percentages PercCentrale, PercZR, PercZNC and PercEsterno.
                    riga_t = 2
                    ind_val = 0

                    StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb, riga_t, 2, Globale.ilProgettoCanna.Generatori(0).CanaleFumo.Anagrafica.Marca)
                    riga_t = riga_t + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb, riga_t, 2, Globale.ilProgettoCanna.Generatori(0).CanaleFumo.Anagrafica.Modello)
                    riga_t = riga_t + 1
                    ' Turns the material enum into display text. A value matching no case leaves
                    ' mater empty, and an empty cell is written, so the row order stays aligned.
                    Dim mater As String = ""
                    Select Case Globale.ilProgettoCanna.Generatori(0).CanaleFumo.Materiale
                        Case Archivi.CanneFumarie.Canale.E_MATERIALE.ACCIAIO_SALDATO
                            mater = "Acciaio saldato"
                        Case Archivi.CanneFumarie.Canale.E_MATERIALE.Alluminio
                            mater = "Alluminio"
                        Case Archivi.CanneFumarie.Canale.E_MATERIALE.Cemento
                            mater = "Cemento"
                        Case Archivi.CanneFumarie.Canale.E_MATERIALE.Ceramica
                            mater = "Ceramica"
                        Case Archivi.CanneFumarie.Canale.E_MATERIALE.Fibrocemento
                            mater = "Fibrocemento"
                        Case Archivi.CanneFumarie.Canale.E_MATERIALE.Mattoni
                            mater = "Mattoni"
                        Case Archivi.CanneFumarie.Canale.E_MATERIALE.METALLO_CORRUGATO
                            mater = "Metallo corrugato"
                        Case Archivi.CanneFumarie.Canale.E_MATERIALE.METALLO_SALDATO
                            mater = "Metallo saldato"
                        Case Archivi.CanneFumarie.Canale.E_MATERIALE.Muratura
                            mater = "Muratura"
                        Case Archivi.CanneFumarie.Canale.E_MATERIALE.Plastica
                            mater = "Plastica"
                        Case Archivi.CanneFumarie.Canale.E_MATERIALE.Vetro
                            mater = "Vetro"
                    End Select


                    StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb, riga_t, 2, mater)
                    riga_t = riga_t + 1
                    ' An unmatched shape writes nothing here, but riga_t is still advanced after
                    ' the Select, so the next value still lands on the diameter row.
                    Select Case Globale.ilProgettoCanna.Generatori(0).CanaleFumo.Forma
                        Case Archivi.CanneFumarie.Canale.E_FORMA.Circolare
                            StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb, riga_t, 2, "Circolare")
                        Case Archivi.CanneFumarie.Canale.E_FORMA.Ellittica
                            StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb, riga_t, 2, "Ellittica")
                        Case Archivi.CanneFumarie.Canale.E_FORMA.Rettangolare
                            StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb, riga_t, 2, "Rettangolare")
                    End Select
                    riga_t = riga_t + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb, riga_t, 2, CStr(Globale.ilProgettoCanna.Generatori(0).CanaleFumo.Diametro))
                    riga_t = riga_t + 1
                    ' An angle of 0 is printed as "--" rather than "0"; any other value is printed
                    ' as it is.
                    If Globale.ilProgettoCanna.Generatori(0).CanaleFumo.Angolo = 0 Then
                        StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb, riga_t, 2, "--")
                    Else
                        StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb, riga_t, 2, CStr(Globale.ilProgettoCanna.Generatori(0).CanaleFumo.Angolo))
                    End If
                    riga_t = riga_t + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb, riga_t, 2, CStr(Globale.ilProgettoCanna.Generatori(0).CanaleFumo.L))
                    riga_t = riga_t + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb, riga_t, 2, CStr(Globale.ilProgettoCanna.Generatori(0).CanaleFumo.H))
                    riga_t = riga_t + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb, riga_t, 2, CStr(Globale.ilProgettoCanna.Generatori(0).CanaleFumo.Sp))
                    riga_t = riga_t + 1
                    ' Rt is formatted with five decimals, for example 0.1234567 becomes "0.12346".
                    ' The other numeric rows use CStr, which keeps full precision. Both follow the
                    ' current culture's decimal separator.
                    StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb, riga_t, 2, Format(Globale.ilProgettoCanna.Generatori(0).CanaleFumo.Rt, "0.00000"))
                    riga_t = riga_t + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb, riga_t, 2, CStr(Globale.ilProgettoCanna.Generatori(0).CanaleFumo.r))
                    riga_t = riga_t + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb, riga_t, 2, CStr(Globale.ilProgettoCanna.Generatori(0).CanaleFumo.Z))
                    riga_t = riga_t + 1

                    StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb, riga_t, 2, CStr(Globale.ilProgettoCanna.Generatori(0).CanaleFumo.Pressione))
                    riga_t = riga_t + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb, riga_t, 2, CStr(Globale.ilProgettoCanna.Generatori(0).CanaleFumo.PercCentrale))
                    riga_t = riga_t + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb, riga_t, 2, CStr(Globale.ilProgettoCanna.Generatori(0).CanaleFumo.PercZR))
                    riga_t = riga_t + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb, riga_t, 2, CStr(Globale.ilProgettoCanna.Generatori(0).CanaleFumo.PercZNC))
                    riga_t = riga_t + 1
                    ' Last row of this table (row 18); no further increment is needed because the
                    ' table is complete.
                    StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb, riga_t, 2, CStr(Globale.ilProgettoCanna.Generatori(0).CanaleFumo.PercEsterno))


                ' The air-side channel table has a shorter layout of 7 rows, 2 to 8: material,
                ' shape, diameter, angle, Sp, Rt, r. It has no brand, model, L, H, Z, pressure or
                ' percentage rows, so the row counter starts straight at the material.
                Case "TabCanaleAria".ToUpper
                    newTX.InputPosition = New TXTextControl.InputPosition(myfield.Start)
                    Dim tb3 As TXTextControl.Table
                    tb3 = newTX.Tables.GetItem()
                    Dim riga_a3, ind_val3 As Integer

                    newTX.Selection.FontName = "Arial"
                    riga_a3 = 2
                    ind_val3 = 0

                    Dim mater As String = ""
                    ' Same text mapping as the flue channel, applied to CanaleAria. It uses the
                    ' Canale enums, as the flue channel does.
                    Select Case Globale.ilProgettoCanna.Generatori(0).CanaleAria.Materiale
                        Case Archivi.CanneFumarie.Canale.E_MATERIALE.ACCIAIO_SALDATO
                            mater = "Acciaio saldato"
                        Case Archivi.CanneFumarie.Canale.E_MATERIALE.Alluminio
                            mater = "Alluminio"
                        Case Archivi.CanneFumarie.Canale.E_MATERIALE.Cemento
                            mater = "Cemento"
                        Case Archivi.CanneFumarie.Canale.E_MATERIALE.Ceramica
                            mater = "Ceramica"
                        Case Archivi.CanneFumarie.Canale.E_MATERIALE.Fibrocemento
                            mater = "Fibrocemento"
                        Case Archivi.CanneFumarie.Canale.E_MATERIALE.Mattoni
                            mater = "Mattoni"
                        Case Archivi.CanneFumarie.Canale.E_MATERIALE.METALLO_CORRUGATO
                            mater = "Metallo corrugato"
                        Case Archivi.CanneFumarie.Canale.E_MATERIALE.METALLO_SALDATO
                            mater = "Metallo saldato"
                        Case Archivi.CanneFumarie.Canale.E_MATERIALE.Muratura
                            mater = "Muratura"
                        Case Archivi.CanneFumarie.Canale.E_MATERIALE.Plastica
                            mater = "Plastica"
                        Case Archivi.CanneFumarie.Canale.E_MATERIALE.Vetro
                            mater = "Vetro"
                    End Select
                    StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb3, riga_a3, 2, mater)
                    riga_a3 = riga_a3 + 1
                    Select Case Globale.ilProgettoCanna.Generatori(0).CanaleAria.Forma
                        Case Archivi.CanneFumarie.Canale.E_FORMA.Circolare
                            StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb3, riga_a3, 2, "Circolare")
                        Case Archivi.CanneFumarie.Canale.E_FORMA.Ellittica
                            StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb3, riga_a3, 2, "Ellittica")
                        Case Archivi.CanneFumarie.Canale.E_FORMA.Rettangolare
                            StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb3, riga_a3, 2, "Rettangolare")
                    End Select
                    riga_a3 = riga_a3 + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb3, riga_a3, 2, CStr(Globale.ilProgettoCanna.Generatori(0).CanaleAria.Diametro))
                    riga_a3 = riga_a3 + 1
                    ' Same rule as the flue channel: an angle of 0 prints as "--".
                    If Globale.ilProgettoCanna.Generatori(0).CanaleAria.Angolo = 0 Then
                        StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb3, riga_a3, 2, "--")
                    Else
                        StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb3, riga_a3, 2, CStr(Globale.ilProgettoCanna.Generatori(0).CanaleAria.Angolo))
                    End If
                    riga_a3 = riga_a3 + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb3, riga_a3, 2, CStr(Globale.ilProgettoCanna.Generatori(0).CanaleAria.Sp))
                    riga_a3 = riga_a3 + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb3, riga_a3, 2, Format(Globale.ilProgettoCanna.Generatori(0).CanaleAria.Rt, "0.00000"))
                    riga_a3 = riga_a3 + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb3, riga_a3, 2, CStr(Globale.ilProgettoCanna.Generatori(0).CanaleAria.r))


                ' The flue chimney table uses the same 17-row layout as TabCanale, but reads
                ' CaminoFumo and uses the Camino enums instead of the Canale ones.
                Case "TabCamino".ToUpper '--------------------------------
                    newTX.InputPosition = New TXTextControl.InputPosition(myfield.Start)
                    Dim tb2 As TXTextControl.Table
                    tb2 = newTX.Tables.GetItem()
                    Dim riga, ind_val2 As Integer

                    newTX.Selection.FontName = "Arial"
                    riga = 2
                    ind_val2 = 0
                    StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb2, riga, 2, Globale.ilProgettoCanna.Generatori(0).CaminoFumo.Anagrafica.Marca)
                    riga = riga + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb2, riga, 2, Globale.ilProgettoCanna.Generatori(0).CaminoFumo.Anagrafica.Modello)
                    riga = riga + 1
                    Dim mater As String = ""
                    ' Camino.E_MATERIALE has the same member names as the Canale enum, so the
                    ' printed texts match between the two tables.
                    Select Case Globale.ilProgettoCanna.Generatori(0).CaminoFumo.Materiale
                        Case Archivi.CanneFumarie.Camino.E_MATERIALE.ACCIAIO_SALDATO
                            mater = "Acciaio saldato"
                        Case Archivi.CanneFumarie.Camino.E_MATERIALE.Alluminio
                            mater = "Alluminio"
                        Case Archivi.CanneFumarie.Camino.E_MATERIALE.Cemento
                            mater = "Cemento"
                        Case Archivi.CanneFumarie.Camino.E_MATERIALE.Ceramica
                            mater = "Ceramica"
                        Case Archivi.CanneFumarie.Camino.E_MATERIALE.Fibrocemento
                            mater = "Fibrocemento"
                        Case Archivi.CanneFumarie.Camino.E_MATERIALE.Mattoni
                            mater = "Mattoni"
                        Case Archivi.CanneFumarie.Camino.E_MATERIALE.METALLO_CORRUGATO
                            mater = "Metallo corrugato"
                        Case Archivi.CanneFumarie.Camino.E_MATERIALE.METALLO_SALDATO
                            mater = "Metallo saldato"
                        Case Archivi.CanneFumarie.Camino.E_MATERIALE.Muratura
                            mater = "Muratura"
                        Case Archivi.CanneFumarie.Camino.E_MATERIALE.Plastica
                            mater = "Plastica"
                        Case Archivi.CanneFumarie.Camino.E_MATERIALE.Vetro
                            mater = "Vetro"
                    End Select

                    StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb2, riga, 2, mater)
                    riga = riga + 1
                    ' The Camino shape enum names its elliptical member ELLITTICO, while the
                    ' Canale enum uses Ellittica. Both are printed as "Ellittica", so the report
                    ' reads the same for either component.
                    Select Case Globale.ilProgettoCanna.Generatori(0).CaminoFumo.Forma
                        Case Archivi.CanneFumarie.Camino.E_FORMA.Circolare
                            StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb2, riga, 2, "Circolare")
                        Case Archivi.CanneFumarie.Camino.E_FORMA.ELLITTICO
                            StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb2, riga, 2, "Ellittica")
                        Case Archivi.CanneFumarie.Camino.E_FORMA.Rettangolare
                            StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb2, riga, 2, "Rettangolare")
                    End Select
                    riga = riga + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb2, riga, 2, CStr(Globale.ilProgettoCanna.Generatori(0).CaminoFumo.Diametro))
                    riga = riga + 1
                    ' An angle of 0 prints as "--", the same as in the channel tables.
                    If Globale.ilProgettoCanna.Generatori(0).CaminoFumo.Angolo = 0 Then
                        StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb2, riga, 2, "--")
                    Else
                        StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb2, riga, 2, CStr(Globale.ilProgettoCanna.Generatori(0).CaminoFumo.Angolo))
                    End If

                    riga = riga + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb2, riga, 2, CStr(Globale.ilProgettoCanna.Generatori(0).CaminoFumo.L))
                    riga = riga + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb2, riga, 2, CStr(Globale.ilProgettoCanna.Generatori(0).CaminoFumo.H))
                    riga = riga + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb2, riga, 2, CStr(Globale.ilProgettoCanna.Generatori(0).CaminoFumo.Sp))
                    riga = riga + 1

                    ' Same five-decimal Rt formatting as the other tables.
                    StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb2, riga, 2, Format(Globale.ilProgettoCanna.Generatori(0).CaminoFumo.Rt, "0.00000"))
                    riga = riga + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb2, riga, 2, CStr(Globale.ilProgettoCanna.Generatori(0).CaminoFumo.r))
                    riga = riga + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb2, riga, 2, CStr(Globale.ilProgettoCanna.Generatori(0).CaminoFumo.Z))
                    riga = riga + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb2, riga, 2, CStr(Globale.ilProgettoCanna.Generatori(0).CaminoFumo.Pressione))
                    riga = riga + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb2, riga, 2, CStr(Globale.ilProgettoCanna.Generatori(0).CaminoFumo.PercCentrale))
                    riga = riga + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb2, riga, 2, CStr(Globale.ilProgettoCanna.Generatori(0).CaminoFumo.PercZR))
                    riga = riga + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb2, riga, 2, CStr(Globale.ilProgettoCanna.Generatori(0).CaminoFumo.PercZNC))
                    riga = riga + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb2, riga, 2, CStr(Globale.ilProgettoCanna.Generatori(0).CaminoFumo.PercEsterno))

                ' The air-side chimney table uses the same 7-row layout as TabCanaleAria
                ' (material, shape, diameter, angle, Sp, Rt, r), read from CaminoAria with the
                ' Camino enums.
                Case "TabCaminoAria".ToUpper '--------------------------------
                    newTX.InputPosition = New TXTextControl.InputPosition(myfield.Start)
                    Dim tb4 As TXTextControl.Table
                    tb4 = newTX.Tables.GetItem()
                    Dim riga_a, ind_val4 As Integer

                    newTX.Selection.FontName = "Arial"
                    riga_a = 2
                    ind_val4 = 0

                    Dim mater As String = ""
                    ' Same material texts as the other tables, taken from the Camino enum.
                    Select Case Globale.ilProgettoCanna.Generatori(0).CaminoAria.Materiale
                        Case Archivi.CanneFumarie.Camino.E_MATERIALE.ACCIAIO_SALDATO
                            mater = "Acciaio saldato"
                        Case Archivi.CanneFumarie.Camino.E_MATERIALE.Alluminio
                            mater = "Alluminio"
                        Case Archivi.CanneFumarie.Camino.E_MATERIALE.Cemento
                            mater = "Cemento"
                        Case Archivi.CanneFumarie.Camino.E_MATERIALE.Ceramica
                            mater = "Ceramica"
                        Case Archivi.CanneFumarie.Camino.E_MATERIALE.Fibrocemento
                            mater = "Fibrocemento"
                        Case Archivi.CanneFumarie.Camino.E_MATERIALE.Mattoni
                            mater = "Mattoni"
                        Case Archivi.CanneFumarie.Camino.E_MATERIALE.METALLO_CORRUGATO
                            mater = "Metallo corrugato"
                        Case Archivi.CanneFumarie.Camino.E_MATERIALE.METALLO_SALDATO
                            mater = "Metallo saldato"
                        Case Archivi.CanneFumarie.Camino.E_MATERIALE.Muratura
                            mater = "Muratura"
                        Case Archivi.CanneFumarie.Camino.E_MATERIALE.Plastica
                            mater = "Plastica"
                        Case Archivi.CanneFumarie.Camino.E_MATERIALE.Vetro
                            mater = "Vetro"
                    End Select
                    StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb4, riga_a, 2, mater)
                    riga_a = riga_a + 1
                    Select Case Globale.ilProgettoCanna.Generatori(0).CaminoAria.Forma
                        Case Archivi.CanneFumarie.Camino.E_FORMA.Circolare
                            StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb4, riga_a, 2, "Circolare")
                        Case Archivi.CanneFumarie.Camino.E_FORMA.ELLITTICO
                            StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb4, riga_a, 2, "Ellittica")
                        Case Archivi.CanneFumarie.Camino.E_FORMA.Rettangolare
                            StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb4, riga_a, 2, "Rettangolare")
                    End Select
                    riga_a = riga_a + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb4, riga_a, 2, CStr(Globale.ilProgettoCanna.Generatori(0).CaminoAria.Diametro))
                    riga_a = riga_a + 1
                    ' An angle of 0 prints as "--" here as well.
                    If Globale.ilProgettoCanna.Generatori(0).CaminoAria.Angolo = 0 Then
                        StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb4, riga_a, 2, "--")
                    Else
                        StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb4, riga_a, 2, CStr(Globale.ilProgettoCanna.Generatori(0).CaminoAria.Angolo))
                    End If
                    riga_a = riga_a + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb4, riga_a, 2, CStr(Globale.ilProgettoCanna.Generatori(0).CaminoAria.Sp))
                    riga_a = riga_a + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb4, riga_a, 2, Format(Globale.ilProgettoCanna.Generatori(0).CaminoAria.Rt, "0.00000"))
                    riga_a = riga_a + 1
                    StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb4, riga_a, 2, CStr(Globale.ilProgettoCanna.Generatori(0).CaminoAria.r))
                ' The chimney cap table has 6 value rows, 2 to 7: material, H, Sp, Rt, r, Z. It
                ' has no shape, diameter or angle rows.
                Case "TabComignolo".ToUpper '--------------------------------
                    newTX.InputPosition = New TXTextControl.InputPosition(myfield.Start)
                    Dim tb5 As TXTextControl.Table
                    tb5 = newTX.Tables.GetItem()
                    Dim riga5, ind_val5 As Integer

                    newTX.Selection.FontName = "Arial"
                    riga5 = 2
                    ind_val5 = 0

                    ' The Comignolo flag says whether a cap is present. When it is False, every
                    ' row gets "--" instead of the cap's stored values, so the table never shows
                    ' figures for an absent cap.
                    If Globale.ilProgettoCanna.Generatori(0).Comignolo.Comignolo Then
                        Dim mater As String = ""
                        ' The cap's material uses the Camino material enum and the same texts as
                        ' the other tables.
                        Select Case Globale.ilProgettoCanna.Generatori(0).Comignolo.Materiale
                            Case Archivi.CanneFumarie.Camino.E_MATERIALE.ACCIAIO_SALDATO
                                mater = "Acciaio saldato"
                            Case Archivi.CanneFumarie.Camino.E_MATERIALE.Alluminio
                                mater = "Alluminio"
                            Case Archivi.CanneFumarie.Camino.E_MATERIALE.Cemento
                                mater = "Cemento"
                            Case Archivi.CanneFumarie.Camino.E_MATERIALE.Ceramica
                                mater = "Ceramica"
                            Case Archivi.CanneFumarie.Camino.E_MATERIALE.Fibrocemento
                                mater = "Fibrocemento"
                            Case Archivi.CanneFumarie.Camino.E_MATERIALE.Mattoni
                                mater = "Mattoni"
                            Case Archivi.CanneFumarie.Camino.E_MATERIALE.METALLO_CORRUGATO
                                mater = "Metallo corrugato"
                            Case Archivi.CanneFumarie.Camino.E_MATERIALE.METALLO_SALDATO
                                mater = "Metallo saldato"
                            Case Archivi.CanneFumarie.Camino.E_MATERIALE.Muratura
                                mater = "Muratura"
                            Case Archivi.CanneFumarie.Camino.E_MATERIALE.Plastica
                                mater = "Plastica"
                            Case Archivi.CanneFumarie.Camino.E_MATERIALE.Vetro
                                mater = "Vetro"
                        End Select
                        StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb5, riga5, 2, mater)
                        riga5 = riga5 + 1
                        StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb5, riga5, 2, CStr(Globale.ilProgettoCanna.Generatori(0).Comignolo.H))
                        riga5 = riga5 + 1
                        StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb5, riga5, 2, CStr(Globale.ilProgettoCanna.Generatori(0).Comignolo.Sp))
                        riga5 = riga5 + 1
                        ' Same five-decimal format for Rt as in the other tables.
                        StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb5, riga5, 2, Format(Globale.ilProgettoCanna.Generatori(0).Comignolo.Rt, "0.00000"))
                        riga5 = riga5 + 1
                        StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb5, riga5, 2, CStr(Globale.ilProgettoCanna.Generatori(0).Comignolo.r))
                        riga5 = riga5 + 1
                        StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb5, riga5, 2, CStr(Globale.ilProgettoCanna.Generatori(0).Comignolo.Z))
                    Else
                        ' Writes "--" into exactly six rows, 2 to 7, one for each row of the
                        ' present-cap branch, so the table is filled the same way in both cases.
                        StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb5, riga5, 2, "--")
                        riga5 = riga5 + 1
                        StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb5, riga5, 2, "--")
                        riga5 = riga5 + 1
                        StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb5, riga5, 2, "--")
                        riga5 = riga5 + 1
                        StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb5, riga5, 2, "--")
                        riga5 = riga5 + 1
                        StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb5, riga5, 2, "--")
                        riga5 = riga5 + 1
                        StampaGenerica.ScriviCella_TabelleVariabili(newTX, tb5, riga5, 2, "--")

                    End If
            End Select
        Next
        'TABELLE VARIABILI
        StampaGenerica.Aggiungi_Intestazione_PieDiPagina(newTX, True, "")
        ' Saving happens only after every field has been processed and the header and footer have
        ' been added on the line above. The result always goes to the fixed file name in the temp
        ' folder.
        StampaGenerica.SalvaDOC(newTX, _nomeFileFinale)
        ' Releases the off-screen control. Under On Error Resume Next this line is still reached
        ' when an earlier step, saving included, has failed.
        newTX.Dispose()
    End Sub

End Class
End Namespace
