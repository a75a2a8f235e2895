' Builds a printable report section for one gas-network path, from the meter to an appliance. It
' fills a word-processor template and saves the result as a document in a temporary folder. The
' constructor stores the path nodes, the chapter number and the target file name. Stampa then
' loads the template, walks its application fields and fills each one from the node tags,
' including two tables whose row count varies. Equivalent lengths for concentrated losses come
' from calcolaLeq, which uses either an empirical friction formula or CalcolaLambda's Colebrook
' solution.
Imports TERMOLOG.RetiGas.FunzioniAusiliarie
Imports TERMOLOG.Idronico
Imports Newtonsoft.Json
Imports TERMOLOG.RetiGas.FunzioniGrafiche

Namespace TERMOLOG.RetiGas
Public Class Relazione7129_PerStampa
    ''' <summary>
    ''' Chapter number written into the "ncap" field; the constructor sets it to "1" when the caller
    ''' passes an empty string.
    ''' </summary>
    Private p_Capitolo As String

    Private p_cartellaTEMP As String

    Private settings As New JsonSerializerSettings
    ''' <summary>
    ''' Ordered path nodes. Stampa casts the first tag to tContatore, treats the last as the
    ''' appliance, and reads indexes 1 to Count-2 as the intermediate elements.
    ''' </summary>
    Dim _tv As List(Of TreeNode)

    Private _nomeTemplate As String = ""
    ''' <summary>
    ''' Full path of the saved report, built once in the constructor and exposed read-only so the
    ''' caller can find the file after Stampa.
    ''' </summary>
    Private _nomeFileFinale As String
    Public ReadOnly Property nomeFileFinale As String
        Get
            Return _nomeFileFinale
        End Get
    End Property

    Private _datigenerali As ctrDatiGenerali

    ''' <summary>
    ''' Template path is fixed under the program's template folder; the constructor copies it into
    ''' _nomeTemplate and Stampa loads it from there.
    ''' </summary>
    Public Function nomeTemplate() As String
        Return IO.Path.Combine(Strumenti.Programma.Folder_Templates, "GAS_Relazione_dim_ris_7129_4a.docx")
    End Function

    ''' <summary>
    ''' With On Error Resume Next, a failing statement is skipped and construction continues, so a
    ''' field may stay unset. The output name appends indice to the base name, so indice 2 gives
    ''' "GAS_Relazione_dim_ris_7129_4a2.doc" in cartellaTEMP.
    ''' </summary>
    Public Sub New(ByVal cartellaTEMP As String, ByVal tv As List(Of TreeNode), ByVal datigenerali As ctrDatiGenerali, ByVal indice As Integer, Optional ByVal capitolo As String = "")
        On Error Resume Next
        _tv = tv
        If capitolo = "" Then
            capitolo = "1"
        End If
        p_Capitolo = capitolo
        p_cartellaTEMP = cartellaTEMP
        _nomeTemplate = nomeTemplate()
        _nomeFileFinale = IO.Path.Combine(p_cartellaTEMP, "GAS_Relazione_dim_ris_7129_4a" & indice.ToString & ".doc")
    End Sub

    Sub Stampa()
        ' Any failing statement stops the report and the error goes to the caller, so an
        ' incomplete report is not saved.
        On Error GoTo 0
        ' The control is created in code with no visible window, and CreateControl must run before
        ' a file is loaded into it.
        Dim tx As New TXTextControl.TextControl
        tx.CreateControl()
        CaricaFile(tx, _nomeTemplate, False)
        'SET PARAMETRI TEMPLATE

        Dim ctr As tContatore = _tv(0).Tag
        Dim gas As c_gas = ctr.gas
        Dim Figlie As New List(Of TreeNode)
        Dim Nipoti As New List(Of TreeNode)
        Dim orientamento As Integer = 0
        Dim nodo As tElemento
        Dim puntoInizioTrovato As Boolean = False
        Dim NomePuntoInizio As String = ""


        With tx
            Dim field As TXTextControl.ApplicationField
            For Each field In .ApplicationFields
                ' Both sides are upper-cased, so template field names match regardless of case.
                Select Case field.Parameters(0).ToUpper
                    Case "ncap".ToUpper

                        field.Text = p_Capitolo

                    Case "NomeContat".ToUpper

                        field.Text = ctr.Nome

                    Case "ApparecUtiliz".ToUpper

                        field.Text = DirectCast(_tv.Last.Tag, tElemento).Nome

                    Case "TabRiassDiam".ToUpper

                        'CALCOLO CIOÈ QUANTE RIGHE BISOGNA AGGIUNGERE ALLA TABELLA PER TRATTI E PERDITE CONCENTRATE
                        Dim cic1 As Integer = 0
                        Dim cic2 As Integer = 0
                        Dim cic3 As Integer = 0
                        ' Moving the input position to the field's start lets Tables.GetItem
                        ' return the table that contains the field.
                        tx.InputPosition = New TXTextControl.InputPosition(field.Start)
                        Dim t As TXTextControl.Table = tx.Tables.GetItem
                        ' Writing starts at table row 3, so the template's first two rows stay as
                        ' they are.
                        Dim n As Integer = 3
                        Dim nr As Integer = 0

                        ' Counts the concentrated losses of the three kinds that get their own
                        ' labelled rows, so the table can be grown in one call before any writing.
                        For i As Integer = 1 To _tv.Count - 2
                            For Each conc As cl_concentrata In DirectCast(_tv(i).Tag, tElemento).concentrate
                                If conc.tipo = cl_concentrata.E_Tipo.curva45 Or conc.tipo = cl_concentrata.E_Tipo.curva60 Or conc.tipo = cl_concentrata.E_Tipo.curva90 Or conc.tipo = cl_concentrata.E_Tipo.gomito Then
                                    cic1 += 1
                                End If

                                If conc.tipo = cl_concentrata.E_Tipo.rubinetto Or conc.tipo = cl_concentrata.E_Tipo.presa Then
                                    cic2 += 1
                                End If
                                If conc.tipo = cl_concentrata.E_Tipo.restringimento Then
                                    cic3 += 1
                                End If
                            Next
                        Next
                        ' The template already has one data row, so Count-3 rows cover the
                        ' intermediate elements. With Count = 5 and one element holding a 90° bend
                        ' and a tap, nriga = 2 + 1 + 1 = 4 rows added, for five data rows.
                        Dim nriga As Integer = _tv.Count - 3 + cic1 + cic2 + cic3
                        If nriga > 0 Then
                            t.Rows.Add(TXTextControl.TableAddPosition.After, nriga)
                        End If

                        For i As Integer = 1 To _tv.Count - 2

                            Dim sigla As String = DirectCast(_tv(i).Tag, tElemento).Nome
                            Dim d As Double = DirectCast(_tv(i).Tag, tElemento).diaMat.Di
                            Dim D1 As Double = DirectCast(_tv(i).Tag, tElemento).diaMat.DN

                            Dim q As Double = DirectCast(_tv(i).Tag, tElemento).Q
                            Dim dp As Double = DirectCast(_tv(i).Tag, tElemento).dPd
                            Dim dpl As Double = DirectCast(_tv(i).Tag, tElemento).dPl
                            Dim dpd5 As Double = DirectCast(_tv(i).Tag, tElemento).dPh
                            Dim leq As Double = DirectCast(_tv(i).Tag, tElemento).Leq
                            Dim k As Double = DirectCast(_tv(i).Tag, tElemento).k
                            Dim materiale As String = DirectCast(_tv(i).Tag, tElemento).diaMat.materiale
                            Dim k1 As Double = DirectCast(_tv(i).Tag, tElemento).V

                            Dim dz As Double = 0
                            Dim lung As Double = 0

                            ' Only a valve flagged as the starting point is marked. Its name is
                            ' kept for the TabVer7129 route label, which depends on this field
                            ' being processed earlier in the enumeration.
                            If TypeOf _tv(i).Tag Is tValvola Then
                                If DirectCast(_tv(i).Tag, tValvola).puntoInizio Then
                                    NomePuntoInizio = sigla
                                    sigla = sigla & "- Punto di inizio"
                                    puntoInizioTrovato = True
                                End If
                            End If

                            ' Only straight-run element types carry a height change and a length.
                            ' For any other tag both stay 0, so the row shows the localized values
                            ' (Leq, k, dPl).
                            Select Case True
                                Case TypeOf (_tv(i).Tag) Is tTubo
                                    dz = DirectCast(_tv(i).Tag, tTubo).dZ
                                    lung = DirectCast(_tv(i).Tag, tTubo).Lunghezza
                                Case TypeOf (_tv(i).Tag) Is tCPassante
                                    dz = DirectCast(_tv(i).Tag, tCPassante).dZ
                                    lung = DirectCast(_tv(i).Tag, tCPassante).Lunghezza
                                Case TypeOf (_tv(i).Tag) Is tTpassante
                                    dz = DirectCast(_tv(i).Tag, tTpassante).dZ

                                    lung = DirectCast(_tv(i).Tag, tTpassante).Lunghezza
                                Case TypeOf (_tv(i).Tag) Is tPassante
                                    dz = DirectCast(_tv(i).Tag, tPassante).dZ
                                    lung = DirectCast(_tv(i).Tag, tPassante).Lunghezza
                                Case TypeOf (_tv(i).Tag) Is tVerso
                                    dz = DirectCast(_tv(i).Tag, tVerso).dZ
                                    lung = DirectCast(_tv(i).Tag, tVerso).Lunghezza

                            End Select

                            ScriviCella_TabelleVariabili(tx, t, n, 1, sigla)

                            ' A row with length greater than 0 shows length, distributed loss and
                            ' column 13. A zero-length row shows equivalent length, k and
                            ' localized loss; the unused columns show "--".
                            ScriviCella_TabelleVariabili(tx, t, n, 2, IIf(lung > 0, Format(lung, "0.00"), "--"))

                            ScriviCella_TabelleVariabili(tx, t, n, 3, IIf(lung = 0, Format(leq, "0.00"), "--"))
                            ' A height change of 0 shows "--"; a nonzero change, up or down, is
                            ' printed with three decimals.
                            ScriviCella_TabelleVariabili(tx, t, n, 4, IIf(dz <> 0, Format(dz, "0.000"), "--"))
                            ScriviCella_TabelleVariabili(tx, t, n, 5, materiale)
                            ScriviCella_TabelleVariabili(tx, t, n, 6, IIf(lung = 0, Format(k, "0.00"), "--"))
                            ScriviCella_TabelleVariabili(tx, t, n, 7, d)
                            ScriviCella_TabelleVariabili(tx, t, n, 8, D1)

                            ScriviCella_TabelleVariabili(tx, t, n, 9, Format(q, "0.00"))


                            ScriviCella_TabelleVariabili(tx, t, n, 10, Format(k1, "0.00"))


                            ScriviCella_TabelleVariabili(tx, t, n, 11, IIf(lung > 0, Format(dp, "0.000"), "--"))
                            ScriviCella_TabelleVariabili(tx, t, n, 12, IIf(lung = 0, Format(dpl, "0.000"), "--"))
                            ScriviCella_TabelleVariabili(tx, t, n, 13, IIf(lung > 0, Format(dpd5, "0.000"), "--"))
                            n += 1

                            ' perdite concentrate
                            If DirectCast(_tv(i).Tag, tElemento).concentrate IsNot Nothing Then
                                With DirectCast(_tv(i).Tag, tElemento).concentrate
                                    For Each conc As cl_concentrata In DirectCast(_tv(i).Tag, tElemento).concentrate

                                        If conc.tipo = cl_concentrata.E_Tipo.curva45 Or conc.tipo = cl_concentrata.E_Tipo.curva60 Or conc.tipo = cl_concentrata.E_Tipo.curva90 Or conc.tipo = cl_concentrata.E_Tipo.gomito Then
                                            ScriviCella_TabelleVariabili(tx, t, n, 1, "n°" & conc.numero.ToString & " curve")


                                        End If

                                        If conc.tipo = cl_concentrata.E_Tipo.rubinetto Or conc.tipo = cl_concentrata.E_Tipo.presa Then
                                            ScriviCella_TabelleVariabili(tx, t, n, 1, "n°" & conc.numero.ToString & " valvole")

                                        End If
                                        If conc.tipo = cl_concentrata.E_Tipo.restringimento Then
                                            ScriviCella_TabelleVariabili(tx, t, n, 1, "n°" & conc.numero.ToString & " restringimenti")


                                        End If

                                        ' The equivalent length is recomputed for the combined
                                        ' coefficient k·numero. Colebrook is used when the
                                        ' network's perditeColebrook flag is set; otherwise the
                                        ' empirical norm formula is used.
                                        leq = calcolaLeq(DirectCast(_tv(i).Tag, tElemento), conc.k * conc.numero, DirectCast(_tv(i).Tag, tElemento).Q, DirectCast(_tv(i).Tag, tElemento).Di, ctr.gas, Not Archivi.Globale.laReteGas.perditeColebrook)
                                        ' Localized loss is k·n·V²·ρ/200. For k = 0.5, n = 2, V =
                                        ' 3 and roS = 0.8 this gives 1·9·0.8/200 = 0.036.
                                        dpl = conc.k * conc.numero * (DirectCast(_tv(i).Tag, tElemento).V ^ 2) * ctr.gas.roS / 200

                                        ScriviCella_TabelleVariabili(tx, t, n, 2, "--")
                                        ScriviCella_TabelleVariabili(tx, t, n, 3, Format(leq, "0.00"))
                                        ScriviCella_TabelleVariabili(tx, t, n, 4, "--")
                                        ScriviCella_TabelleVariabili(tx, t, n, 5, materiale)
                                        ScriviCella_TabelleVariabili(tx, t, n, 6, Format(conc.k * conc.numero, "0.00"))

                                        ScriviCella_TabelleVariabili(tx, t, n, 7, d)
                                        ScriviCella_TabelleVariabili(tx, t, n, 8, D1)
                                        ScriviCella_TabelleVariabili(tx, t, n, 9, Format(q, "0.00"))


                                        ScriviCella_TabelleVariabili(tx, t, n, 10, Format(k1, "0.00"))


                                        ScriviCella_TabelleVariabili(tx, t, n, 11, "--")
                                        ScriviCella_TabelleVariabili(tx, t, n, 12, Format(dpl, "0.000"))
                                        ScriviCella_TabelleVariabili(tx, t, n, 13, "--")
                                        n += 1

                                    Next
                                End With

                            End If
                        Next
                    ' Fills a single verification row for the appliance at the end of the path.
                    Case "TabVer7129".ToUpper
                        tx.InputPosition = New TXTextControl.InputPosition(field.Start)
                        Dim t As TXTextControl.Table = tx.Tables.GetItem

                        Dim n As Integer = 3
                        Dim nn As Integer = 0
                        Dim nome As String = DirectCast(_tv.Last.Tag, tElemento).Nome
                        Dim q As Double = DirectCast(_tv.Last.Tag, tElemento).Q
                        Dim dp As Double = DirectCast(_tv.Last.Tag, tElemento).dP

                        Dim potTermica As Double
                        Dim dpMax As Double
                        ' Heat output and the maximum allowed pressure drop are read only for the
                        ' five appliance types. For any other tag both stay 0.
                        Select Case True
                            Case TypeOf (_tv.Last.Tag) Is tUtilizzatore
                                potTermica = DirectCast(_tv.Last.Tag, tUtilizzatore).potenza_utilizzatore
                                dpMax = DirectCast(_tv.Last.Tag, tUtilizzatore).dPMax
                            Case TypeOf (_tv.Last.Tag) Is tCaldaia
                                potTermica = DirectCast(_tv.Last.Tag, tCaldaia).potenza_utilizzatore
                                dpMax = DirectCast(_tv.Last.Tag, tCaldaia).dPMax
                            Case TypeOf (_tv.Last.Tag) Is tCucina
                                potTermica = DirectCast(_tv.Last.Tag, tCucina).potenza_utilizzatore
                                dpMax = DirectCast(_tv.Last.Tag, tCucina).dPMax
                            Case TypeOf (_tv.Last.Tag) Is tScaldabagno
                                potTermica = DirectCast(_tv.Last.Tag, tScaldabagno).potenza_utilizzatore
                                dpMax = DirectCast(_tv.Last.Tag, tScaldabagno).dPMax
                            Case TypeOf (_tv.Last.Tag) Is tStufa
                                potTermica = DirectCast(_tv.Last.Tag, tStufa).potenza_utilizzatore
                                dpMax = DirectCast(_tv.Last.Tag, tStufa).dPMax
                        End Select
                        ' The route label starts at the flagged start valve when TabRiassDiam
                        ' found one; otherwise it starts at the meter's name.
                        If puntoInizioTrovato Then
                            ScriviCella_TabelleVariabili(tx, t, n, 1, NomePuntoInizio & "-" & nome)
                        Else
                            ScriviCella_TabelleVariabili(tx, t, n, 1, ctr.Nome & "-" & nome)
                        End If

                        ScriviCella_TabelleVariabili(tx, t, n, 2, nome)
                        ScriviCella_TabelleVariabili(tx, t, n, 3, Format(potTermica, "0.00"))
                        ScriviCella_TabelleVariabili(tx, t, n, 4, Format(q, "0.00"))
                        ScriviCella_TabelleVariabili(tx, t, n, 5, Format(dp, "0.000"))
                        ScriviCella_TabelleVariabili(tx, t, n, 6, dpMax)

                        ' The check passes only on a strict inequality. With dp = 0.8 and dpMax =
                        ' 1.0 the cell reads "SI", and equal values read "NO".
                        If dp < dpMax Then
                            ScriviCella_TabelleVariabili(tx, t, n, 7, "SI")
                        Else
                            ScriviCella_TabelleVariabili(tx, t, n, 7, "NO")
                        End If

                        n += 1

                End Select
            Next


        End With

        ' Header and footer are added after all fields are filled and before saving, so they are
        ' part of the saved file.
        Aggiungi_Intestazione_PieDiPagina(tx, True, "")

        SalvaDOC(tx, _nomeFileFinale)
        tx.Dispose()
    End Sub
    ''' <summary>
    ''' Returns the pipe length with the same friction loss as a concentrated coefficient k: Leq =
    ''' D·k/λ, with D in metres. Di is in millimetres and q is per hour.
    ''' </summary>
    Private Function calcolaLeq(datinodo As tElemento, k As Double, q As Double, Di As Double,
                                 gas As c_gas, modolambdanorma As Boolean) As Double
        Dim w, lam, x As Double
        ' Mean velocity is flow per second over the bore area. For q = 3.6 and Di = 20 this gives
        ' 0.001 / (π·0.01²) ≈ 3.18 m/s.
        w = q / 3600.0 / (Math.PI * (Di / 2000.0) ^ 2)
        ' Reynolds number from velocity, diameter in metres and the gas's kinematic viscosity.
        x = w * Di / 1000.0 / gas.nu
        If modolambdanorma Then
            Dim aa, bb As Double
            ' Empirical friction factor λ = 0.0072 + 0.612/Re^0.35 + 0.000029·Re^0.109/D. It needs
            ' no roughness, so tuboUsato is ignored in this mode.
            bb = 0.000029 * x ^ 0.109
            aa = 0.0072 + 0.612 / x ^ 0.35
            lam = aa + bb / (Di / 1000.0)
        Else
            ' Roughness is the used-pipe value when the element is marked as a used tube,
            ' otherwise the new-pipe value.
            lam = CalcolaLambda(IIf(datinodo.tuboUsato, datinodo.diaMat.epsilonUsato, datinodo.diaMat.epsilon), Di, x)
        End If
        Return Di / 1000.0 * k / lam
    End Function

    ''' <summary>
    ''' Finds the Darcy friction factor. Below Re 2300 it uses the laminar formula 64/Re, so Re =
    ''' 1600 gives 0.04. Otherwise it solves the Colebrook equation by bisection.
    ''' </summary>
    Private Function CalcolaLambda(ByVal epsilon As Double, ByVal Di As Double, ByVal Re As Double)
        Dim tolleranza As Double
        Dim passo As Double
        Dim Lam As Double
        Dim Somma As Double
        Dim Sottr As Double
        Dim diff As Double
        ' The search starts at λ = 0.5. The step halves before each move, so the first move is
        ' 0.25 and later ones keep halving.
        passo = 0.5
        Lam = 0.5
        tolleranza = 0.000001
        If Re < 2300 Then
            'REGIME LAMINARE
            CalcolaLambda = 64 / Re
        Else
            'REGIME TURBOLENTO
            Do
                Somma = 1 / Math.Sqrt(Lam)
                Sottr = -2 * Math.Log10(2.51 / (Re * Math.Sqrt(Lam)) + _
                 (epsilon / (3.71 * Di)))
                ' A positive difference means 1/√λ is too large, so λ is too small and is raised.
                ' A negative difference lowers it.
                diff = Somma - Sottr
                passo = passo / 2
                If diff > 0 Then
                    Lam = Lam + passo
                Else
                    Lam = Lam - passo
                End If
            Loop While Math.Abs(diff) >= tolleranza
            Return Lam
        End If

    End Function

End Class

End Namespace
