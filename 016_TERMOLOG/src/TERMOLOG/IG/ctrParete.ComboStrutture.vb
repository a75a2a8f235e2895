Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ElementiGrafici
Imports devDept.Eyeshot.Translators
Imports devDept.Graphics
Imports devDept.Geometry
Imports devDept.Eyeshot
Imports System.Math
Imports System.Xml.Serialization
Imports Syncfusion.Windows.Forms.Grid
Imports System.Data.SqlServerCe
Imports Syncfusion.Grouping
Imports TERMOLOG.Archivi.Elementi
Imports DevComponents.Editors.DateTimeAdv

Namespace TERMOLOG.IG
Partial Public Class ctrParete
    Inherits System.Windows.Forms.UserControl

#Region "Dichiarazione variabili"
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '
    ' DICHIARAZIONE DELLE VARIABILI
    '
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Delegate Sub AggiornaEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub RipetiSuCollezioneEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub SalvaUndoEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub SelezionaElementoEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)

#End Region


#Region "Riempi combo dell'ambiente confinante"
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '
    ' RIEMPI COMBO STRUTTURE
    '
    ' 
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub RiempiComboStrutture()
        ' With Resume Next, a failing Items.Add skips only that entry, and execution still reaches
        ' EndUpdate, so the combo is not left suspended.
        On Error Resume Next

        With cmbStruttura
            .BeginUpdate()


            .DropDownWidth = 250
            ' The combo is cleared before filling because this routine runs again after a new
            ' window is saved, and entries would otherwise be duplicated.
            .Items.Clear()

            ' The element type picks the source list. A type with no Case here, such as
            ' VETRO_FINESTRA, leaves the combo empty. Each item keeps the id, name, direction, its
            ' abbreviated form, U and thickness.
            Select Case _Struttura.Tipo

                Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.PARETE
                    For Each e As TERMOLOG.Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE In prog.IstanzaProprieta.ListaPareti
                        With e
                            cmbStruttura.Items.Add(New TERMOLOG.Strumenti.clElementoComboOpaca(.id, .Nome, .verso, ClGlobal.VERSO_DaStringaAStringaAbbreviata(.verso), .U, .spessore))

                        End With
                    Next
                Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.PAVIMENTO
                    For Each e As TERMOLOG.Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE In prog.IstanzaProprieta.ListaPavimenti
                        With e
                            cmbStruttura.Items.Add(New TERMOLOG.Strumenti.clElementoComboOpaca(.id, .Nome, .verso, ClGlobal.VERSO_DaStringaAStringaAbbreviata(.verso), .U, .spessore))
                        End With
                    Next
                ' Ceilings and roofs share one list, as do the door and window thermal bridges
                ' further down.
                Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.SOFFITTO, Struttura.E_TIPO_OGGETTO_DISPERSIONI.COPERTURA
                    For Each e As TERMOLOG.Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE In prog.IstanzaProprieta.ListaSoffittiCoperture
                        With e
                            cmbStruttura.Items.Add(New TERMOLOG.Strumenti.clElementoComboOpaca(.id, .Nome, .verso, ClGlobal.VERSO_DaStringaAStringaAbbreviata(.verso), .U, .spessore))
                        End With
                    Next
                Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.FINESTRA

                    For Each e As TERMOLOG.Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE In prog.IstanzaProprieta.ListaFinestre
                        With e
                            cmbStruttura.Items.Add(New TERMOLOG.Strumenti.clElementoComboOpaca(.id, .Nome, .verso, ClGlobal.VERSO_DaStringaAStringaAbbreviata(.verso), .U, .spessore))

                        End With
                    Next

                Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.PORTA
                    For Each e As TERMOLOG.Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE In prog.IstanzaProprieta.ListaPorte
                        With e
                            cmbStruttura.Items.Add(New TERMOLOG.Strumenti.clElementoComboOpaca(.id, .Nome, .verso, ClGlobal.VERSO_DaStringaAStringaAbbreviata(.verso), .U, .spessore))

                        End With
                    Next
                Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.PONTO_TERMICO_PORTA, Struttura.E_TIPO_OGGETTO_DISPERSIONI.PONTO_TERMICO_FINESTRA
                    For Each e As TERMOLOG.Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE In prog.IstanzaProprieta.ListaPonti
                        With e
                            cmbStruttura.Items.Add(New TERMOLOG.Strumenti.clElementoComboOpaca(.id, .Nome, .verso, ClGlobal.VERSO_DaStringaAStringaAbbreviata(.verso), .U, .spessore))
                        End With
                    Next

            End Select
            .EndUpdate()

        End With

    End Sub
#End Region

#Region "Calcolo Btrg"
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '
    ' CALCOLO Del BTRG
    '
    ' 
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub Btrg()
        On Error Resume Next

        ' Only walls, floors and window glazing change the btrg controls. Any other type returns
        ' with their enabled state unchanged.
        Select Case _Struttura.Tipo
            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.PARETE
                ' Both sides are upper-cased, so the direction text matches whatever its letter
                ' case.
                If cmbDisperdeVerso.Text.ToUpper = "Verso terreno".ToUpper Then
                    ' For a wall towards the ground, the second ambient entry is forced. The
                    ' controls are enabled only when analytic calculation of ground structures is
                    ' off. A wall with any other direction leaves both the selection and the
                    ' enabled state as they were.
                    cmbbtrgAmbienteConfinante_11300.SelectedIndex = 1

                    AbilitaBtrg(Not prog.boolAnalitico_StruttureVersoTerreno)

                    Exit Sub
                End If

            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.PAVIMENTO, Struttura.E_TIPO_OGGETTO_DISPERSIONI.VETRO_FINESTRA
                If cmbDisperdeVerso.Text.ToUpper = "Verso terreno".ToUpper Then
                    AbilitaBtrg(Not prog.boolAnalitico_StruttureVersoTerreno)

                    Exit Sub
                End If
                ' Floors and glazing not towards the ground always have btrg disabled, unlike
                ' walls.
                AbilitaBtrg(False)
        End Select

    End Sub

    ''' <summary>
    ''' Enables or disables the two btrg labels, the ambient combo and the value box together, so
    ''' they never get out of step.
    ''' </summary>
    Private Sub AbilitaBtrg(ByVal valore As Boolean)
        On Error Resume Next

        lblbtrg2.Enabled = valore
        cmbbtrgAmbienteConfinante_11300.Enabled = valore
        txtBtrg_11300.Enabled = valore
        lblbtrg.Enabled = valore

    End Sub
#End Region

#Region "Eventi UI"
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '
    ' EVENTI DELL'UTENTE RIGUARDANTI L'INTERFACCIA UTENTE
    ' RICEVE EVENTI DA "ctrPontiAssociati1"
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next

        ' Nothing selected means no window id to start from, so nothing is done.
        If cmbStruttura.SelectedItem Is Nothing Then Exit Sub
        Dim idFinestra As Integer = CType(cmbStruttura.SelectedItem, TERMOLOG.Strumenti.clElementoComboOpaca).ID
        Dim larghezza As Single = CSng(txtLfin.Value)
        Dim Altezza As Single = CSng(txtHfin.Value)

        Dim f As New Elementi.Finestra(ClGlobal.File_DB, ClGlobal.prog, ClGlobal.folderTemp)
        f.RetrieveFromId(ClGlobal.File_DB, idFinestra, Nothing)

        ' The handler goes on only if the lookup really loaded the requested id, so a failed
        ' retrieval creates nothing.
        If f.Id = idFinestra Then
            ' Stored sizes are 100 times the box values, and a new window is made only when either
            ' side differs by more than 0.1. With stored width 120 and box 1.25, the difference is
            ' 0.05 and nothing is created. With box 1.40, it is 0.2, so a new window is made.
            If Abs(f.primoGeometria.Larghezza / 100 - larghezza) > 0.1F OrElse Abs(f.primoGeometria.Altezza / 100 - Altezza) > 0.1F Then

                ' The id is cleared and a fresh GUID set below, so the copy is stored as a
                ' separate record. If the id is still 0 after writeOnDB, the save is taken to have
                ' failed and the handler stops.
                f.Id = 0
                ' The size is scaled back up and rounded to a whole number through N0 formatting,
                ' e.g. 1.237 gives 123.7, then "124", then 124.
                f.primoGeometria.Larghezza = CDbl((100.0 * larghezza).ToString("N0"))
                f.primoGeometria.Altezza = CDbl((100.0 * Altezza).ToString("N0"))
                ' The unique name is built from the width and height template using the rounded
                ' sizes.
                f.Nome = Elementi.clCollezioneFinestre.GetNomeUnivoco(ClGlobal.File_DB, "[L]x[H]", f.primoGeometria.Larghezza, f.primoGeometria.Altezza)
                f.GUID = Guid.NewGuid.ToString
                f.AutoGenerata = True
                ' The calculation and associated geometry are updated before writing, so the
                ' stored record holds the new values.
                f.Calcolo_Completo()
                f.SistemaGeometriaStruttureAssociate()
                f.writeOnDB(ClGlobal.File_DB, False, False, False, Nothing)
                If f.Id = 0 Then Exit Sub

                ' Structures are refreshed before refilling, because RiempiComboStrutture reads
                ' the lists in prog.IstanzaProprieta.
                clDati.AggiornaStrutture(ClGlobal.folderTemp, ClGlobal.prog, Nothing)


                'riempie le combo in cui deve comparire l'elemento aggiunto
                RiempiComboStrutture()


                ' _Struttura is pointed at the new window only after the combo holds it, so
                ' SettaComboStruttura can select it. The typed width becomes the structure length.
                _Struttura.idDb = f.Id
                _Struttura.Lunghezza = larghezza
                f.U = f.U
                'testo la variazione dell'elemento selezionato nella combo in automatico
                SettaComboStruttura()
                'imposto che c'è stata una variazione nel registro delle strutture
                prog.AggiornaElencoStrutture = True
            End If
        End If

    End Sub


    ''' <summary>
    ''' Passes the child control's selection event on with its original sender and arguments.
    ''' </summary>
    Private Sub ctrPontiAssociati1_SelezionaElemento(sender As Object, e As EventArgs) Handles ctrPontiAssociati1.SelezionaElemento
        RaiseEvent SelezionaElemento(sender, e)
    End Sub

    Private Sub cmbZonaLocale_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbZonaLocale.SelectedIndexChanged, cmbAllineaCodice.SelectedIndexChanged

    End Sub
#End Region


End Class
End Namespace
