' Fills the two structure pickers of the intervention comparison control from the current report's
' SQL CE database, and fills the extension list that goes with the chosen action.
' Strutture_Mostra_StruttureNeiCombo reads the structure type picked in cmbTipoIntervento and
' queries the matching tables. It fills cmbPrima (the before list) and cmbDopo (the after list),
' and beside each one a set of parallel lists that hold id, thickness, L, H, U value, colour and C
' for each combo row. Other code can then read a structure's data by the combo's selected index.
' Strutture_RiempiComboEstensione fills listaEstensione on its own, with the values for the given
' action.
Imports System.Data.SqlServerCe
Imports DevComponents.DotNetBar
Imports TERMOLOG.Archivi.Certificazione

Partial Public Class ctrConfrontaIntervento
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Rebuilds both combos and every parallel list from scratch. cmbPrima can be limited to used
    ''' structures, while cmbDopo always lists every row, so the two lists can differ in length and
    ''' index.
    ''' </summary>
    Private Sub Strutture_Mostra_StruttureNeiCombo()
        'mostro tutte le stutture
        On Error Resume Next
        ' With no type chosen there is nothing to query, so the method returns before the
        ' connection is opened.
        If cmbTipoIntervento.SelectedIndex = -1 Then Exit Sub
        Dim MyConn As SqlCeConnection = Nothing
        Archivi.clHelperDBSqlCE.ApriConnessione(MyConn, Strumenti.Programma.Nome_dbRelazioneCorrente(pFolderTemp), False)
        Dim MyCMD As SqlCeCommand = MyConn.CreateCommand
        Dim MyDr As SqlCeDataReader = Nothing
        cmbPrima.Items.Clear()
        Dim stile As New DevComponents.DotNetBar.ElementStyle
        stile.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far
        cmbDopo.Items.Clear()

        'Per il ponte termico visualizzo il tasto per cancellazione del ponte termico eliminando la struttura esterna che lo disperde
        chkEliminaStruttura.Visible = Strutture_SimulaCmbTipo() = E_CMBTIPO.Ponte_termico
        If pProgettoCorrente.IsLombardia OrElse pProgettoCorrente.SuperBonus Then chkEliminaStruttura.Enabled = False

        ' All lists are cleared together because they are read by combo index. The Prima lists,
        ' ListaArea and ListaDisperdeVerso follow cmbPrima, and the Dopo lists follow cmbDopo.
        ListaIdPrima.Clear()
        ListaIdDopo.Clear()
        ListaHDopo.Clear()
        ListaHPrima.Clear()
        ListaLDopo.Clear()
        ListaLPrima.Clear()
        ListaSpessoreDopo.Clear()
        ListaSpessorePrima.Clear()
        ListaDisperdeVerso.Clear()
        ListaArea.Clear()
        ListaUDopo.Clear()
        ListaUPrima.Clear()
        ListaCDopo.Clear()
        ListaCPrima.Clear()
        ListaColorePrima.Clear()
        ListaColoreDopo.Clear()

        Dim Voce As DevComponents.DotNetBar.ComboBoxItem
        Dim Id As Integer = 0
        ' Tipo is passed to Strutture_Utilizzata to decide whether a structure id is in use for
        ' this kind of structure.
        Dim Tipo As Sostituzione.E_TIPO_STRUTTURAS = Strutture_SimulaCmbTipo_STRUTTURAS()

        ' When checked, only structures in use go into cmbPrima. The after list ignores this, so
        ' any structure can be chosen as the replacement.
        Dim filtro_utilizzate As Boolean = btnFiltraUtilizzate.Checked

        Select Case Strutture_SimulaCmbTipo()
            ' These opaque types are read from two sources: the Struttura table first, then
            ' Precalcolate. The rows of both go into the same combos, so the chosen sort order
            ' holds within each group, not across them.
            Case E_CMBTIPO.Parete, E_CMBTIPO.Copertura, E_CMBTIPO.Porta, E_CMBTIPO.Pavimento, E_CMBTIPO.Cassonetto, E_CMBTIPO.Soffitto

                Dim Filtro As String = String.Empty
                ' {0} takes the WHERE filter and {1} the ORDER BY column.
                Dim SqlDefinitivo As String = "SELECT * FROM Struttura WHERE {0} ORDER BY {1}"
                Select Case Strutture_SimulaCmbTipo()
                    Case E_CMBTIPO.Parete
                        ' Walls and roofs both live in Struttura as Tipo 'Parete'; disposizione
                        ' tells them apart (vertical versus horizontal or inclined).
                        Filtro = " Tipo = 'Parete' AND disposizione='Verticale'"
                    Case E_CMBTIPO.Copertura
                        Filtro = " Tipo = 'Parete' AND (disposizione='Orizzontale' or disposizione='Inclinata')"
                    Case E_CMBTIPO.Porta
                        Filtro = " Tipo = 'Porta'"
                    Case E_CMBTIPO.Pavimento
                        Filtro = " Tipo = 'Pavimento'"
                    Case E_CMBTIPO.Cassonetto
                        Filtro = " Tipo = 'Cassonetto'"
                    Case E_CMBTIPO.Soffitto
                        Filtro = " Tipo = 'Soffitto'"
                End Select
                ' The sort is either by name or by k in descending order, so the highest U value
                ' comes first.
                If chkOrdinaNome.Checked Then
                    SqlDefinitivo = String.Format(SqlDefinitivo, Filtro, "Descrizione")
                Else
                    SqlDefinitivo = String.Format(SqlDefinitivo, Filtro, "k DESC")
                End If

                MyCMD.CommandText = SqlDefinitivo

                MyDr = MyCMD.ExecuteReader

                If Not MyDr.IsClosed Then
                    While MyDr.Read
                        Id = CInt(MyDr.Item("idStruttura"))

                        ' OrElse skips the usage lookup entirely when the filter is off.
                        If (Not filtro_utilizzate) OrElse Strutture_Utilizzata(Id, Tipo) Then
                            Voce = New DevComponents.DotNetBar.ComboBoxItem
                            Voce.Text = MyDr.Item("Descrizione").ToString
                            ' The tag marks the row as coming from Struttura, as opposed to
                            ' "precalc" rows from Precalcolate.
                            Voce.Tag = "opaca"


                            cmbPrima.Items.Add(Voce)
                            ListaIdPrima.Add(Id)
                            ListaSpessorePrima.Add(CSng(MyDr.Item("spessore")))
                            ListaLPrima.Add(CSng(MyDr.Item("L")))
                            ListaHPrima.Add(CSng(MyDr.Item("H")))
                            ListaUPrima.Add(CSng(MyDr.Item("k")))
                            ListaColorePrima.Add(CInt(MyDr.Item("Sfasamento_colore")))
                            ' A NaN Sfasamento_C1 becomes 0 here, and the next check turns that 0
                            ' into 1.
                            If Double.IsNaN(CDbl(MyDr("Sfasamento_C1"))) Then
                                ListaCPrima.Add(0.0F)
                            Else
                                ListaCPrima.Add(CSng(MyDr.Item("Sfasamento_C1")))
                            End If
                            ' C is never stored as 0. For example, C1 = NaN gives 0, which is then
                            ' replaced by 1.0.
                            If ListaCPrima.Item(ListaCPrima.Count - 1) = 0 Then
                                ListaCPrima.Item(ListaCPrima.Count - 1) = 1.0F
                            End If
                            ' Area and dispersion direction are added only in the Prima branch, so
                            ' these two lists line up with cmbPrima alone.
                            ListaArea.Add(CSng(MyDr.Item("AreaImposta")))
                            ListaDisperdeVerso.Add(CStr(MyDr.Item("dovedisperdo")))

                        End If
                        ' The after combo gets every row, whatever the used-structures filter
                        ' says.
                        Voce = New DevComponents.DotNetBar.ComboBoxItem
                        Voce.Text = MyDr.Item("Descrizione").ToString
                        Voce.Tag = "opaca"


                        cmbDopo.Items.Add(Voce)
                        ListaIdDopo.Add(Id)
                        ListaSpessoreDopo.Add(CSng(MyDr.Item("spessore")))
                        ListaLDopo.Add(CSng(MyDr.Item("L")))
                        ListaHDopo.Add(CSng(MyDr.Item("H")))
                        ListaUDopo.Add(CSng(MyDr.Item("k")))
                        ListaColoreDopo.Add(CInt(MyDr.Item("Sfasamento_colore")))
                        If Double.IsNaN(CDbl(MyDr("Sfasamento_C1"))) Then
                            ListaCDopo.Add(0.0F)
                        Else
                            ListaCDopo.Add(CSng(MyDr.Item("Sfasamento_C1")))
                        End If
                        If ListaCDopo.Item(ListaCDopo.Count - 1) = 0 Then
                            ListaCDopo.Item(ListaCDopo.Count - 1) = 1.0F
                        End If

                    End While
                End If
                ' The first reader is closed before the same command is reused for the
                ' Precalcolate query.
                MyDr.Close()

                ' Precalcolate stores the type as a number. Here Parete is 0, Pavimento 1,
                ' Copertura 2, Porta 3, Cassonetto 4 and Soffitto 5.
                Select Case Strutture_SimulaCmbTipo()
                    Case E_CMBTIPO.Parete
                        Filtro = " Tipo=0"
                    Case E_CMBTIPO.Copertura
                        Filtro = " Tipo=2"
                    Case E_CMBTIPO.Porta
                        Filtro = " Tipo=3"
                    Case E_CMBTIPO.Pavimento
                        Filtro = " Tipo=1"
                    Case E_CMBTIPO.Cassonetto
                        Filtro = " Tipo=4"
                    Case E_CMBTIPO.Soffitto
                        Filtro = " Tipo=5"
                End Select
                ' This uses the same {0}/{1} template, now sorted by name or by valore descending.
                SqlDefinitivo = "SELECT * FROM Precalcolate WHERE {0} ORDER BY {1}"

                If chkOrdinaNome.Checked Then
                    SqlDefinitivo = String.Format(SqlDefinitivo, Filtro, "Descrizione")
                Else
                    SqlDefinitivo = String.Format(SqlDefinitivo, Filtro, "valore DESC")
                End If

                MyCMD.CommandText = SqlDefinitivo


                'riempio le pareti
                MyDr = MyCMD.ExecuteReader

                If Not MyDr.IsClosed Then
                    While MyDr.Read
                        Id = CInt(MyDr.Item("id"))

                        If (Not filtro_utilizzate) OrElse Strutture_Utilizzata(Id, Tipo) Then
                            Voce = New DevComponents.DotNetBar.ComboBoxItem
                            Voce.Text = MyDr.Item("Descrizione").ToString
                            Voce.Tag = "precalc"

                            cmbPrima.Items.Add(Voce)
                            ' The id is stored negated, so an entry from Precalcolate can be told
                            ' from a Struttura entry with the same id by its sign.
                            ' Strutture_Utilizzata is still called with the positive id.
                            ListaIdPrima.Add(-Id)
                            ListaSpessorePrima.Add(CSng(MyDr.Item("spessore")))
                            ListaLPrima.Add(CSng(MyDr.Item("L")))
                            ListaHPrima.Add(CSng(MyDr.Item("H")))
                            ListaUPrima.Add(CSng(MyDr.Item("valore")))
                            ListaColorePrima.Add(CInt(MyDr.Item("colore")))
                            ' Here a NaN capacity goes straight to 1.0, and a stored 0 is also
                            ' raised to 1.0 just below.
                            If Double.IsNaN(CDbl(MyDr("Capacita"))) Then
                                ListaCPrima.Add(1.0F)
                            Else
                                ListaCPrima.Add(CSng(MyDr.Item("Capacita")))
                            End If
                            If ListaCPrima.Item(ListaCPrima.Count - 1) = 0 Then
                                ListaCPrima.Item(ListaCPrima.Count - 1) = 1.0F
                            End If
                            ListaArea.Add(CSng(MyDr.Item("AreaImposta")))
                            ListaDisperdeVerso.Add(CStr(MyDr.Item("dovedisperdo")))
                        End If

                        Voce = New DevComponents.DotNetBar.ComboBoxItem
                        Voce.Text = MyDr.Item("Descrizione").ToString
                        Voce.Tag = "precalc"

                        cmbDopo.Items.Add(Voce)
                        ListaIdDopo.Add(-Id)
                        ListaSpessoreDopo.Add(CSng(MyDr.Item("spessore")))
                        ListaLDopo.Add(CSng(MyDr.Item("L")))
                        ListaHDopo.Add(CSng(MyDr.Item("H")))
                        ListaUDopo.Add(CSng(MyDr.Item("valore")))
                        ListaColoreDopo.Add(CInt(MyDr.Item("colore")))
                        If Double.IsNaN(CDbl(MyDr("Capacita"))) Then
                            ListaCDopo.Add(1.0F)
                        Else
                            ListaCDopo.Add(CSng(MyDr.Item("Capacita")))
                        End If
                        If ListaCDopo.Item(ListaCDopo.Count - 1) = 0 Then
                            ListaCDopo.Item(ListaCDopo.Count - 1) = 1.0F
                        End If
                    End While
                End If

            ' Ground floors come from Pavimenti. L, H and colour have no meaning here and are
            ' stored as 0. Htot is used as the U value, and column A as the area.
            Case E_CMBTIPO.Struttura_verso_terreno
                If chkOrdinaNome.Checked Then
                    MyCMD.CommandText = "SELECT * FROM Pavimenti ORDER BY Descrizione"
                Else
                    ' When the sort is by value, ties on htot fall back to sorting by description.
                    MyCMD.CommandText = "SELECT * FROM Pavimenti ORDER BY htot DESC,Descrizione"
                End If

                MyDr = MyCMD.ExecuteReader

                If Not MyDr.IsClosed Then
                    While MyDr.Read
                        Id = CInt(MyDr.Item("idPavimento"))
                        If (Not filtro_utilizzate) OrElse Strutture_Utilizzata(Id, Tipo) Then
                            Voce = New DevComponents.DotNetBar.ComboBoxItem
                            Voce.Text = MyDr.Item("Descrizione").ToString

                            cmbPrima.Items.Add(Voce)
                            ListaIdPrima.Add(Id)
                            ListaSpessorePrima.Add(CSng(MyDr.Item("spessore")))
                            ListaLPrima.Add(0)
                            ListaHPrima.Add(0)
                            ListaUPrima.Add(CSng(MyDr.Item("Htot")))
                            ListaColorePrima.Add(0)
                            ListaCPrima.Add(1.0F)
                            ListaArea.Add(CSng(MyDr("A")))
                            ListaDisperdeVerso.Add(CStr(MyDr.Item("dovedisperdo")))
                        End If

                        Voce = New DevComponents.DotNetBar.ComboBoxItem
                        Voce.Text = MyDr.Item("Descrizione").ToString

                        cmbDopo.Items.Add(Voce)
                        ListaIdDopo.Add(Id)
                        ListaSpessoreDopo.Add(CSng(MyDr.Item("spessore")))
                        ListaLDopo.Add(0)
                        ListaHDopo.Add(0)
                        ListaUDopo.Add(CSng(MyDr.Item("Htot")))
                        ListaColoreDopo.Add(0)
                        ListaCDopo.Add(1.0F)

                    End While
                End If
            ' Windows use the Descriziones column both for the combo text and as the tie-break
            ' sort key.
            Case E_CMBTIPO.Serramento
                If chkOrdinaNome.Checked Then
                    MyCMD.CommandText = "SELECT * FROM Finestre ORDER BY Descriziones"
                Else
                    MyCMD.CommandText = "SELECT * FROM Finestre ORDER BY ttot DESC,Descriziones"
                End If

                MyDr = MyCMD.ExecuteReader

                If Not MyDr.IsClosed Then
                    While MyDr.Read
                        Id = CInt(MyDr.Item("idFinestra"))
                        If (Not filtro_utilizzate) OrElse Strutture_Utilizzata(Id, Tipo) Then
                            Voce = New DevComponents.DotNetBar.ComboBoxItem
                            Voce.Text = MyDr.Item("Descriziones").ToString

                            cmbPrima.Items.Add(Voce)
                            ListaIdPrima.Add(Id)
                            ' Windows carry no thickness, so 0 keeps this list aligned with the
                            ' others.
                            ListaSpessorePrima.Add(0)
                            ListaLPrima.Add(CSng(MyDr.Item("larghezza1")))
                            ListaHPrima.Add(CSng(MyDr.Item("altezza1")))
                            ListaUPrima.Add(CSng(MyDr.Item("TTot")))
                            ListaColorePrima.Add(0)
                            ListaCPrima.Add(1.0F)
                            ' The area is worked out as height times width. For example, altezza1
                            ' = 1.5 and larghezza1 = 1.2 give 1.8.
                            ListaArea.Add(CSng(MyDr("altezza1") * MyDr("larghezza1")))
                            ListaDisperdeVerso.Add(CStr(MyDr.Item("dovedisperdo")))
                        End If
                        Voce = New DevComponents.DotNetBar.ComboBoxItem
                        Voce.Text = MyDr.Item("Descriziones").ToString

                        cmbDopo.Items.Add(Voce)
                        ListaIdDopo.Add(Id)
                        ListaSpessoreDopo.Add(0)
                        ListaLDopo.Add(CSng(MyDr.Item("larghezza1")))
                        ListaHDopo.Add(CSng(MyDr.Item("altezza1")))
                        ListaUDopo.Add(CSng(MyDr.Item("TTot")))
                        ListaColoreDopo.Add(0)
                        ListaCDopo.Add(1.0F)

                    End While
                End If
            ' Thermal bridges are sorted by psie, and psie is also stored as their U value.
            Case E_CMBTIPO.Ponte_termico
                If chkOrdinaNome.Checked Then
                    MyCMD.CommandText = "SELECT * FROM PontiTermici ORDER BY Descrizione"
                Else
                    MyCMD.CommandText = "SELECT * FROM PontiTermici ORDER BY psie DESC,Descrizione"
                End If

                MyDr = MyCMD.ExecuteReader

                If Not MyDr.IsClosed Then
                    While MyDr.Read
                        Id = CInt(MyDr.Item("id"))
                        If (Not filtro_utilizzate) OrElse Strutture_Utilizzata(Id, Tipo) Then
                            Voce = New DevComponents.DotNetBar.ComboBoxItem
                            Voce.Text = MyDr.Item("Descrizione").ToString

                            cmbPrima.Items.Add(Voce)
                            ListaIdPrima.Add(Id)
                            ListaSpessorePrima.Add(0)
                            ListaLPrima.Add(0)
                            ListaHPrima.Add(0)
                            ListaUPrima.Add(CSng(MyDr.Item("psie")))
                            ListaColorePrima.Add(0)
                            ListaCPrima.Add(1.0F)
                            ListaDisperdeVerso.Add(CStr(MyDr.Item("dovedisperdo")))
                            ' A bridge is measured by length, so its area slot is filled with 0
                            ' only to keep the list indexes aligned.
                            ListaArea.Add(0) 'non serve qui è a lunghezza
                        End If
                        Voce = New DevComponents.DotNetBar.ComboBoxItem
                        Voce.Text = MyDr.Item("Descrizione").ToString

                        cmbDopo.Items.Add(Voce)
                        ListaIdDopo.Add(Id)
                        ListaSpessoreDopo.Add(0)
                        ListaLDopo.Add(0)
                        ListaHDopo.Add(0)
                        ListaUDopo.Add(CSng(MyDr.Item("psie")))
                        ListaColoreDopo.Add(0)
                        ListaCDopo.Add(1.0F)

                    End While
                End If
        End Select

        ' This closes whichever reader ran last: the Precalcolate one for opaque types, or the
        ' single reader for the other types.
        MyDr.Close()

        'quindi chiudo la connessione con il database
        Archivi.clHelperDBSqlCE.ChiudiDB(MyConn)

        ' The tooltip shows the sort mode that was just applied.
        If chkOrdinaNome.Checked Then
            btnOrdina.Tooltip = My.Resources.Ordina_alfabeticamente_per_nom
        Else
            btnOrdina.Tooltip = My.Resources.Ordina_per_trasmittanza_decres
        End If
    End Sub
    ''' <summary>
    ''' Refills listaEstensione with the choices that go with the given action.
    ''' </summary>
    Private Sub Strutture_RiempiComboEstensione(quale As Sostituzione.E_AZIONE_INTERVENTO)
        On Error Resume Next
        ' BeginUpdate holds back repainting while the items change. With Resume Next, EndUpdate is
        ' still reached even if an AddRange fails.
        listaEstensione.BeginUpdate()
        listaEstensione.Items.Clear()
        Select Case quale
            Case Sostituzione.E_AZIONE_INTERVENTO.Esposizione
                ' These are the compass orientations, plus "-" as an extra choice.
                Dim lista() As String = {"N", "S", "E", "W", "NE", "NW", "SE", "SW", "-"}
                listaEstensione.Items.AddRange(lista)

            Case Sostituzione.E_AZIONE_INTERVENTO.Gruppo
                ' The groups come from GruppiPresenti, as they stand when this is called.
                listaEstensione.Items.AddRange(Me.GruppiPresenti.ToArray)

            ' For Selezione nothing is added, so the list stays empty after the Clear.
            Case Sostituzione.E_AZIONE_INTERVENTO.Selezione
            'non serve
            Case Sostituzione.E_AZIONE_INTERVENTO.Colore
                ' These are the three colour classes offered for the Colore action.
                Dim lista() As String = {"Chiaro", "Medio", "Scuro"}
                listaEstensione.Items.AddRange(lista)
        End Select
        listaEstensione.EndUpdate()
    End Sub
End Class
