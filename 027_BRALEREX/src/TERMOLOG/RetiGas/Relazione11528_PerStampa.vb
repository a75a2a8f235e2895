' Builds a gas-pipe sizing report by filling a Word template with TX Text Control for one path of
' tree nodes, from the meter in the first node to the appliance in the last. The constructor fixes
' the chapter text, the template path and the output file in the temporary folder. Stampa then
' loads the template and walks its application fields in document order. For each field it writes
' the chapter, the meter or appliance name, a summary table with one row per pipe element plus one
' row per concentrated-loss entry, or a verification table for the appliance. Equivalent lengths
' for concentrated losses are recomputed through calcolaLeq and CalcolaLambda, and the valve start
' point found while filling the summary table is reused by the verification table.
Imports System.IO
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports System.Windows.Forms

Namespace TERMOLOG.RetiGas
Public Class Relazione11528_PerStampa

    ''' <summary>
    ''' Text written into every "ncap" field; after construction it is never empty, because an empty
    ''' chapter is replaced by "1".
    ''' </summary>
    Dim p_Capitolo As String
    Dim p_cartellaTEMP As String

    Dim settings As New Newtonsoft.Json.JsonSerializerSettings()

    ''' <summary>
    ''' Ordered node path that Stampa reads by position. Node 0 must carry a tContatore in its Tag,
    ''' and the last node carries the appliance. Nodes 1 to Count−2 carry tElemento pipe pieces, and
    ''' each of them becomes a row of the summary table.
    ''' </summary>
    Private _tv As List(Of TreeNode)
    Dim _nomeTemplate As String = ""
    ''' <summary>
    ''' Set once by the constructor and exposed through nomeFileFinale, so callers can find the
    ''' document that Stampa saves.
    ''' </summary>
    Dim _nomeFileFinale As String
    Private _datigenerali As ctrDatiGenerali

    Public ReadOnly Property nomeFileFinale() As String
        Get
            Return _nomeFileFinale
        End Get
    End Property


    ''' <summary>
    ''' Always the same template in the program's templates folder; the constructor copies this path
    ''' into _nomeTemplate, which Stampa loads.
    ''' </summary>
    Public Function nomeTemplate() As String
        Return Path.Combine(Programma.Folder_Templates(), "GAS_Relazione_dim_ris_11528_4b.docx")
    End Function

    Public Sub New(ByVal cartellaTEMP As String, ByVal tv As List(Of TreeNode), ByVal datigenerali As ctrDatiGenerali, ByVal indice As Integer, Optional ByVal capitolo As String = "")
        ' Any failing statement in the constructor is skipped and construction goes on. For
        ' example, an empty tv makes tv(0) fail without stopping the assignments that follow.
        On Error Resume Next
        _tv = tv
        Dim contatore As tContatore = tv(0).Tag
        ' A missing chapter defaults to "1", so the "ncap" field never prints blank.
        If capitolo = "" Then
            capitolo = "1"
        End If
        p_Capitolo = capitolo


        p_cartellaTEMP = cartellaTEMP
        _nomeTemplate = nomeTemplate()
        ' The index keeps outputs from several paths apart. For example, indice 2 gives
        ' "GAS_Relazione_dim_ris_11528_4b2.doc" in the temporary folder.
        _nomeFileFinale = Path.Combine(p_cartellaTEMP, "GAS_Relazione_dim_ris_11528_4b" & indice.ToString & ".doc")
    End Sub

    ''' <summary>
    ''' Converts a concentrated-loss coefficient k into an equivalent pipe length, using the flow q
    ''' and the inner diameter Di in millimetres. The friction factor comes either from the
    ''' empirical formula or from the Colebrook search in CalcolaLambda.
    ''' </summary>
    Private Function calcolaLeq(ByVal datinodo As tElemento, ByVal k As Double, ByVal q As Double, Di As Double, gas As c_gas, modolambdanorma As Boolean) As Double
        Dim Area As Double
        Dim Velocita As Double
        Dim Reynolds As Double

        Dim tuboLiscio As Double
        Dim tuboScabro As Double
        Dim lambda As Double

        Dim Leq As Double

        ' Di is in mm, so Di/2000 is the radius in metres. For example, Di = 20 gives Area =
        ' π·0.01² ≈ 3.14e-4 m². With q = 1 the velocity is (1/3600)/3.14e-4 ≈ 0.88 m/s, so q is
        ' treated as m³/h.
        Area = Math.PI * ((Di / 2000) ^ 2)
        Velocita = (q / 3600) / Area
        Reynolds = (Velocita * Di / 1000) / gas.nu 'viscCinematica
        ' Stampa passes Not perditeColebrook here, so this empirical smooth-plus-rough formula is
        ' used whenever the network is not set to Colebrook losses.
        If modolambdanorma Then
            tuboScabro = 0.000029 * (Reynolds ^ 0.109)
            tuboLiscio = 0.0072 + 0.612 / (Reynolds ^ 0.35)
            lambda = tuboLiscio + tuboScabro / (Di / 1000)
        Else
            ' The roughness of a used pipe is chosen when the element is flagged tuboUsato. Di is
            ' passed still in mm, so epsilon must be in the same unit, because the two appear only
            ' as a ratio.
            lambda = CalcolaLambda(IIf(datinodo.tuboUsato, datinodo.diaMat.epsilonUsato, datinodo.diaMat.epsilon), Di, Reynolds)
        End If
        ' From k = λ·L/D it follows that L = D·k/λ. For example, D = 0.02 m, k = 1.5 and λ = 0.03
        ' give Leq = 0.02·1.5/0.03 = 1 m.
        Leq = ((Di / 1000) * k) / lambda
        Return Leq
    End Function
    ''' <summary>
    ''' Finds the Darcy friction factor: laminar flow gets a closed form, and turbulent flow is
    ''' solved from the Colebrook equation by a halving search. The return type is undeclared, so
    ''' the Double comes back as Object.
    ''' </summary>
    Private Function CalcolaLambda(ByVal epsilon As Double, ByVal Di As Double, ByVal Re As Double)
        Dim PRECISION As Double = 0.000001
        ' Laminar regime: Re = 1000 gives λ = 0.064. No iteration is done below 2300.
        If Re < 2300 Then
            Return 64 / Re
        End If
        Dim lambda As Double
        Dim invRadlambdaT As Double
        Dim invRadlambda As Double
        Dim differenza As Double
        ' The search starts at λ = 0.5 and halves the step every pass, so values from just above 0
        ' to just below 1 can be reached.
        Dim step_ As Double = 0.5
        lambda = step_
        Dim lambdaPrecedente As Double = lambda
        Do
            invRadlambdaT = 1 / System.Math.Sqrt(lambda)

            invRadlambda = -2 * System.Math.Log10(2.51 / (Re * System.Math.Sqrt(lambda)) + epsilon / (3.71 * Di))
            differenza = invRadlambdaT - invRadlambda
            step_ = step_ / 2
            ' A positive difference means 1/√λ is larger than the Colebrook side, so λ is too
            ' small and is raised. Typical turbulent values near 0.03 are reached by repeated
            ' decreases: 0.5, 0.25, 0.125, 0.0625, 0.03125, and so on.
            If differenza > 0 Then
                lambda = lambda + step_
            Else
                lambda = lambda - step_
            End If
        Loop Until System.Math.Abs(differenza) < PRECISION
        Return lambda
    End Function
    Public Sub Stampa()

        ' Any failing statement stops the report and the error goes to the caller, so an
        ' incomplete report is not saved.

        Dim TX As New TXTextControl.TextControl
        ' Forces the control to be created even though it is never placed on a form.
        TX.CreateControl()

        'CARICO IL DOCUMENTO 
        StampaGenerica.CaricaFile(TX, _nomeTemplate, False)

        ' Meter data (name, velocity limit vlim, pressure P2, gas) is taken from the first node
        ' and used in both tables.
        Dim contatore As tContatore = _tv(0).Tag
        Dim gas As c_gas = contatore.gas

        Dim concentrate As New List(Of TreeNode)
        Dim uscite_attacchi As New List(Of TreeNode)
        Dim rowItem As Integer = 0
        Dim d_znodo As Double
        Dim row As Integer

        ' Set while filling the summary table and read by the verification table. The valve name
        ' therefore appears only if the template's summary field comes before its verification
        ' field.
        Dim esistevalvola As Boolean = False
        Dim nome_valvola As String = ""

        For Each FlReplace As TXTextControl.ApplicationField In TX.ApplicationFields

            ' Fields are matched on their first parameter, case-insensitively, because both sides
            ' are upper-cased; fields with any other parameter are left untouched.
            Select Case FlReplace.Parameters(0).ToUpper

                Case "ncap".ToUpper
                    FlReplace.Text = p_Capitolo

                Case "NomeContat".ToUpper
                    FlReplace.Text = contatore.Nome

                Case "ApparecUtiliz".ToUpper
                    FlReplace.Text = CType(_tv.Last.Tag, tElemento).Nome

                Case "TabRiassDiam11528".ToUpper
                    Dim gomito, valvola, restringimento As Integer
                    gomito = 0
                    valvola = 0
                    restringimento = 0
                    ' Moving the input position to the field start makes Tables.GetItem return the
                    ' table that contains the field.
                    TX.InputPosition = New TXTextControl.InputPosition(FlReplace.Start)
                    Dim table As TXTextControl.Table = TX.Tables.GetItem

                    'AGGIUNGO UNA RIGA NELLA TABELLA
                    row = 3
                    Dim totrighe As Integer = 0
                    ' First pass only sizes the table. Each curve, valve or narrowing entry counts
                    ' as one row, whatever its numero.
                    For index_tv = 1 To _tv.Count - 2
                        For Each concentrata As cl_concentrata In CType(_tv.Item(index_tv).Tag, tElemento).concentrate
                            If concentrata.tipo = cl_concentrata.E_Tipo.curva45 Or concentrata.tipo = cl_concentrata.E_Tipo.curva60 Or concentrata.tipo = cl_concentrata.E_Tipo.curva90 Or concentrata.tipo = cl_concentrata.E_Tipo.gomito Then
                                gomito += 1
                            End If
                            If concentrata.tipo = cl_concentrata.E_Tipo.rubinetto Or concentrata.tipo = cl_concentrata.E_Tipo.presa Then
                                valvola += 1
                            End If
                            If concentrata.tipo = cl_concentrata.E_Tipo.restringimento Then
                                restringimento += 1
                            End If
                        Next
                    Next
                    ' One row fewer than the element count is added, so the row already at the
                    ' field position is counted as present. For example, 5 nodes (3 elements) with
                    ' one curve entry and one valve entry give 2 + 1 + 1 = 4 added rows.
                    totrighe = (_tv.Count - 3) + gomito + valvola + restringimento
                    If totrighe > 0 Then
                        table.Rows.Add(TXTextControl.TableAddPosition.After, totrighe)
                    End If
                    For index_tv = 1 To _tv.Count - 2
                        Dim attacco As String
                        Dim DiamMat As String = ""
                        Dim Di As Double = 0
                        Dim DN As Double = 0
                        Dim portata As Double
                        Dim dPd As Double
                        Dim dPh As Double
                        Dim dPld As Double
                        Dim leng As Double
                        Dim kk As Double
                        Dim velocita As Double



                        attacco = CType(_tv.Item(index_tv).Tag, tElemento).Nome
                        If CType(_tv.Item(index_tv).Tag, tElemento).diaMat IsNot Nothing Then
                            DiamMat = CType(_tv.Item(index_tv).Tag, tElemento).diaMat.materiale
                            Di = CType(_tv.Item(index_tv).Tag, tElemento).diaMat.Di
                            DN = CType(_tv.Item(index_tv).Tag, tElemento).diaMat.DN
                        End If

                        portata = CType(_tv.Item(index_tv).Tag, tElemento).Q
                        dPd = CType(_tv.Item(index_tv).Tag, tElemento).dPd
                        dPh = CType(_tv.Item(index_tv).Tag, tElemento).dPh
                        dPld = CType(_tv.Item(index_tv).Tag, tElemento).dPl
                        leng = CType(_tv.Item(index_tv).Tag, tElemento).Leq
                        kk = CType(_tv.Item(index_tv).Tag, tElemento).k
                        velocita = CType(_tv.Item(index_tv).Tag, tElemento).V


                        d_znodo = 0
                        Dim lunghtubo As Double = 0
                        'contatori per le curve, valvole e restringimenti
                        gomito = 0
                        valvola = 0
                        restringimento = 0
                        ' A valve marked as start point gets a label suffix, and its name is kept
                        ' for the verification table's path label; if several are marked, the last
                        ' one wins.
                        If TypeOf _tv(index_tv).Tag Is tValvola Then 'per vedere se è una valvola 

                            If CType(_tv.Item(index_tv).Tag, tValvola).puntoInizio = True Then
                                nome_valvola = attacco

                                attacco = attacco + "- Punto di inizio"
                                esistevalvola = True

                            End If
                        End If

                        For Each concentrata As cl_concentrata In CType(_tv(index_tv).Tag, tElemento).concentrate
                            If concentrata.tipo = cl_concentrata.E_Tipo.curva45 Or concentrata.tipo = cl_concentrata.E_Tipo.curva60 Or concentrata.tipo = cl_concentrata.E_Tipo.curva90 Or concentrata.tipo = cl_concentrata.E_Tipo.gomito Then
                                gomito += concentrata.numero
                            End If
                            If concentrata.tipo = cl_concentrata.E_Tipo.rubinetto Or concentrata.tipo = cl_concentrata.E_Tipo.presa Then
                                valvola += concentrata.numero
                            End If
                            If concentrata.tipo = cl_concentrata.E_Tipo.restringimento Then
                                restringimento += concentrata.numero
                            End If
                        Next


                        ' The first matching type wins. Elements of none of these types keep a
                        ' length of 0 and zero height difference, so they print as
                        ' concentrated-loss rows.
                        Select Case True
                            Case TypeOf _tv(index_tv).Tag Is tTubo
                                d_znodo = CType(_tv(index_tv).Tag, tTubo).dZ
                                lunghtubo = CType(_tv(index_tv).Tag, tTubo).Lunghezza
                            Case TypeOf _tv(index_tv).Tag Is tCPassante
                                d_znodo = CType(_tv(index_tv).Tag, tCPassante).dZ
                                lunghtubo = CType(_tv(index_tv).Tag, tCPassante).Lunghezza
                            Case TypeOf _tv(index_tv).Tag Is tTpassante
                                d_znodo = CType(_tv(index_tv).Tag, tTpassante).dZ
                                lunghtubo = CType(_tv(index_tv).Tag, tTpassante).Lunghezza
                            Case TypeOf _tv(index_tv).Tag Is tPassante
                                d_znodo = CType(_tv(index_tv).Tag, tPassante).dZ
                                lunghtubo = CType(_tv(index_tv).Tag, tPassante).Lunghezza
                            Case TypeOf _tv(index_tv).Tag Is tVerso
                                d_znodo = CType(_tv(index_tv).Tag, tVerso).dZ
                                lunghtubo = CType(_tv(index_tv).Tag, tVerso).Lunghezza

                        End Select

                        StampaGenerica.ScriviCella_TabelleVariabili(TX, table, row, 1, attacco)
                        ' Columns switch on the length: a real length shows length, distributed
                        ' loss and height loss, while zero length shows equivalent length, k and
                        ' concentrated loss instead, with "--" in the unused cells.
                        StampaGenerica.ScriviCella_TabelleVariabili(TX, table, row, 2, IIf(lunghtubo > 0, Format(lunghtubo, "0.00"), "--"))
                        StampaGenerica.ScriviCella_TabelleVariabili(TX, table, row, 3, IIf(lunghtubo = 0, Format(leng, "0.00"), "--"))
                        StampaGenerica.ScriviCella_TabelleVariabili(TX, table, row, 4, IIf(Not d_znodo = 0, Format(d_znodo, "0.000"), "--"))
                        StampaGenerica.ScriviCella_TabelleVariabili(TX, table, row, 5, DiamMat)
                        StampaGenerica.ScriviCella_TabelleVariabili(TX, table, row, 6, IIf(lunghtubo = 0, Format(kk, "0.00"), "--"))
                        StampaGenerica.ScriviCella_TabelleVariabili(TX, table, row, 7, Di)
                        StampaGenerica.ScriviCella_TabelleVariabili(TX, table, row, 8, DN)
                        StampaGenerica.ScriviCella_TabelleVariabili(TX, table, row, 9, Format(portata, "0.00"))
                        StampaGenerica.ScriviCella_TabelleVariabili(TX, table, row, 10, Format(velocita, "0.00"))
                        StampaGenerica.ScriviCella_TabelleVariabili(TX, table, row, 11, Format(contatore.vlim, "0.00"))
                        ' The velocity limit is inclusive: velocita equal to vlim is still "SI".
                        If velocita <= contatore.vlim Then
                            StampaGenerica.ScriviCella_TabelleVariabili(TX, table, row, 12, "SI")
                        Else
                            StampaGenerica.ScriviCella_TabelleVariabili(TX, table, row, 12, "NO")
                        End If
                        StampaGenerica.ScriviCella_TabelleVariabili(TX, table, row, 13, IIf(lunghtubo > 0, Format(dPd, "0.000"), "--"))
                        StampaGenerica.ScriviCella_TabelleVariabili(TX, table, row, 14, IIf(lunghtubo = 0, Format(dPld, "0.000"), "--"))
                        StampaGenerica.ScriviCella_TabelleVariabili(TX, table, row, 15, IIf(lunghtubo > 0, Format(dPh, "0.000"), "--"))
                        row += 1

                        If CType(_tv.Item(index_tv).Tag, tElemento).concentrate IsNot Nothing Then
                            For Each concentrata As cl_concentrata In CType(_tv.Item(index_tv).Tag, tElemento).concentrate
                                If concentrata.tipo = cl_concentrata.E_Tipo.curva45 Or concentrata.tipo = cl_concentrata.E_Tipo.curva60 Or concentrata.tipo = cl_concentrata.E_Tipo.curva90 Or concentrata.tipo = cl_concentrata.E_Tipo.gomito Then
                                    StampaGenerica.ScriviCella_TabelleVariabili(TX, table, row, 1, "n°" & concentrata.numero.ToString & " curve")
                                End If
                                If concentrata.tipo = cl_concentrata.E_Tipo.rubinetto Or concentrata.tipo = cl_concentrata.E_Tipo.presa Then
                                    StampaGenerica.ScriviCella_TabelleVariabili(TX, table, row, 1, "n°" & concentrata.numero.ToString & " valvole")
                                End If
                                If concentrata.tipo = cl_concentrata.E_Tipo.restringimento Then
                                    StampaGenerica.ScriviCella_TabelleVariabili(TX, table, row, 1, "n°" & concentrata.numero.ToString & " restringimenti")
                                End If
                                ' Each entry's equivalent length is recomputed from k × numero
                                ' with the element's own flow and diameter, instead of reusing the
                                ' element's stored Leq.
                                leng = calcolaLeq(CType(_tv.Item(index_tv).Tag, tElemento),
                                                 concentrata.k * concentrata.numero,
                                                 CType(_tv.Item(index_tv).Tag, tElemento).Q,
                                                 CType(_tv.Item(index_tv).Tag, tElemento).Di,
                                                 contatore.gas,
                                                 Not Globale.laReteGas.perditeColebrook)
                                ' Computed as k·n·ρ·V²/2 divided by 100. For example, k = 0.5, n =
                                ' 2, V = 5 and roS = 0.8 give 1·25·0.8/200 = 0.1.
                                dPld = concentrata.k * concentrata.numero * CType(_tv.Item(index_tv).Tag, tElemento).V ^ 2 * contatore.gas.roS / 200
                                StampaGenerica.ScriviCella_TabelleVariabili(TX, table, row, 2, "--")
                                StampaGenerica.ScriviCella_TabelleVariabili(TX, table, row, 3, Format(leng, "0.00"))
                                StampaGenerica.ScriviCella_TabelleVariabili(TX, table, row, 4, "--")
                                StampaGenerica.ScriviCella_TabelleVariabili(TX, table, row, 5, DiamMat)
                                StampaGenerica.ScriviCella_TabelleVariabili(TX, table, row, 6, Format(concentrata.k * concentrata.numero, "0.00"))
                                StampaGenerica.ScriviCella_TabelleVariabili(TX, table, row, 7, Di)
                                StampaGenerica.ScriviCella_TabelleVariabili(TX, table, row, 8, DN)
                                StampaGenerica.ScriviCella_TabelleVariabili(TX, table, row, 9, Format(portata, "0.00"))
                                StampaGenerica.ScriviCella_TabelleVariabili(TX, table, row, 10, Format(velocita, "0.00"))
                                StampaGenerica.ScriviCella_TabelleVariabili(TX, table, row, 11, Format(contatore.vlim, "0.00"))
                                If velocita <= contatore.vlim Then
                                    StampaGenerica.ScriviCella_TabelleVariabili(TX, table, row, 12, "SI")
                                Else
                                    StampaGenerica.ScriviCella_TabelleVariabili(TX, table, row, 12, "NO")
                                End If
                                StampaGenerica.ScriviCella_TabelleVariabili(TX, table, row, 13, "--")
                                StampaGenerica.ScriviCella_TabelleVariabili(TX, table, row, 14, Format(dPld, "0.000"))
                                StampaGenerica.ScriviCella_TabelleVariabili(TX, table, row, 15, "--")
                                row += 1
                            Next
                        End If
                    Next

                Case "TabVer11528".ToUpper
                    Dim tb As TXTextControl.Table
                    ' The verification table has a single data row, row 3, describing the
                    ' appliance at the end of the path; its flow and total loss come from the last
                    ' node.
                    TX.InputPosition = New TXTextControl.InputPosition(FlReplace.Start)
                    tb = TX.Tables.GetItem
                    Dim row_tabver As Integer = 3
                    Dim index As Integer = 0
                    Dim nome As String = CType(_tv.Last.Tag, tElemento).Nome
                    Dim portata As Double = CType(_tv.Last.Tag, tElemento).Q
                    Dim perditatot As Double = CType(_tv.Last.Tag, tElemento).dP
                    Dim potutilizz As Double

                    Dim pres_min As Double
                    Dim pres_max As Double
                    ' Appliance types not listed here leave power and both pressures at 0, which
                    ' makes the check below print "NO".
                    Select Case True


                        Case TypeOf _tv.Last.Tag Is tUtilizzatore
                            potutilizz = CType(_tv.Last.Tag, tUtilizzatore).potenza_utilizzatore
                            pres_min = CType(_tv.Last.Tag, tUtilizzatore).minPres
                            pres_max = CType(_tv.Last.Tag, tUtilizzatore).P1

                        Case TypeOf _tv.Last.Tag Is tCaldaia
                            potutilizz = CType(_tv.Last.Tag, tCaldaia).potenza_utilizzatore
                            pres_min = CType(_tv.Last.Tag, tCaldaia).minPres
                            pres_max = CType(_tv.Last.Tag, tCaldaia).P1

                        Case TypeOf _tv.Last.Tag Is tCucina
                            potutilizz = CType(_tv.Last.Tag, tCucina).potenza_utilizzatore
                            pres_min = CType(_tv.Last.Tag, tCucina).minPres
                            pres_max = CType(_tv.Last.Tag, tCucina).P1

                        Case TypeOf _tv.Last.Tag Is tScaldabagno
                            potutilizz = CType(_tv.Last.Tag, tScaldabagno).potenza_utilizzatore
                            pres_min = CType(_tv.Last.Tag, tScaldabagno).minPres
                            pres_max = CType(_tv.Last.Tag, tScaldabagno).P1

                        Case TypeOf _tv.Last.Tag Is tStufa
                            potutilizz = CType(_tv.Last.Tag, tStufa).potenza_utilizzatore
                            pres_min = CType(_tv.Last.Tag, tStufa).minPres
                            pres_max = CType(_tv.Last.Tag, tStufa).P1


                    End Select

                    ' The path label starts from the valve start point when the summary table
                    ' found one, otherwise from the meter.
                    If esistevalvola Then
                        StampaGenerica.ScriviCella_TabelleVariabili(TX, tb, row_tabver, 1, nome_valvola & "-" & nome)
                    Else
                        StampaGenerica.ScriviCella_TabelleVariabili(TX, tb, row_tabver, 1, contatore.Nome & "-" & nome)
                    End If
                    StampaGenerica.ScriviCella_TabelleVariabili(TX, tb, row_tabver, 2, nome)
                    StampaGenerica.ScriviCella_TabelleVariabili(TX, tb, row_tabver, 3, Format(potutilizz, "0.00"))
                    StampaGenerica.ScriviCella_TabelleVariabili(TX, tb, row_tabver, 4, Format(portata, "0.00"))
                    StampaGenerica.ScriviCella_TabelleVariabili(TX, tb, row_tabver, 5, Format(perditatot, "0.000"))
                    StampaGenerica.ScriviCella_TabelleVariabili(TX, tb, row_tabver, 6, Format(contatore.P2, "0.00"))
                    StampaGenerica.ScriviCella_TabelleVariabili(TX, tb, row_tabver, 7, Format(pres_max, "0.00"))
                    StampaGenerica.ScriviCella_TabelleVariabili(TX, tb, row_tabver, 8, Format(pres_min, "0.00"))
                    ' The check is strict: a pressure equal to the minimum prints "NO".
                    If pres_max > pres_min Then
                        StampaGenerica.ScriviCella_TabelleVariabili(TX, tb, row_tabver, 9, "SI")
                    Else
                        StampaGenerica.ScriviCella_TabelleVariabili(TX, tb, row_tabver, 9, "NO")
                    End If
                    row_tabver += 1

            End Select
        Next

        ' Header and footer are added only after every field has been replaced, just before
        ' saving.
        StampaGenerica.Aggiungi_Intestazione_PieDiPagina(TX, True, "")

        'SALVO IL FILE FINALE 
        StampaGenerica.SalvaDOC(TX, _nomeFileFinale)

        ' Disposal is reached only after a successful save.
        TX.Dispose()

    End Sub

End Class
End Namespace
