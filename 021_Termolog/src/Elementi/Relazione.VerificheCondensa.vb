' Builds two condensation check tables for the report, each keyed by structure description, from
' the opaque structures in the report database. Both functions read every non-transparent
' Struttura row whose siglaser flag is set. For each row they load the structure and its boundary
' conditions by IDStruttura, run a VerificaGlaser calculation and turn the result into one
' E_RIGA_VERIFICA row. The interstitial table scans accumulated condensation by month and layer.
' The surface table compares two frsi values. A small enum and a count-and-area holder complete
' the file.
Imports System.Data.SqlServerCe
Imports System.Web.UI.WebControls.WebControl
Imports DevComponents.DotNetBar
Imports Syncfusion.Pdf.Graphics
Imports Syncfusion.DocIO.DLS
Imports System.IO.Compression
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Windows.Forms
Imports System.Drawing
Imports Termolog.Archivi
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports DevComponents.AdvTree
Imports Vista.Dialogs
Imports Termolog.importatoreXMLV5
Imports Syncfusion.DocIO

Namespace Elementi
    Partial Public Class Relazione

        ''' <summary>
        ''' Returns one verification row per flagged structure, in kg/m², from the Glaser monthly
        ''' accumulation grid. verOK stays True only when no cell breaks the acceptability test and
        ''' every cell is zero; such rows get Valore 0 and pass.
        ''' </summary>
        Private Function Tabella_VERIFICA_CondensaInterstiziale(cnn As SqlCeConnection) As Dictionary(Of String, TERMOLOG.clGriglia_Verifiche.E_RIGA_VERIFICA)
            ' On Error Resume Next

            Dim ris As New Dictionary(Of String, TERMOLOG.clGriglia_Verifiche.E_RIGA_VERIFICA)
            Dim struttureTemp As SqlCeDataReader
            Dim comStruttureTemp As SqlCeCommand = cnn.CreateCommand

            ' Transparent elements are left out, so only opaque structures reach the Glaser
            ' calculation.
            comStruttureTemp.CommandText = "SELECT * FROM Struttura WHERE tipo<>'Elemento trasparente'"


            struttureTemp = comStruttureTemp.ExecuteReader
            Try
            If struttureTemp.IsClosed = False Then

                Do While struttureTemp.Read
                    ' Rows without the siglaser flag are skipped and add nothing to the result.
                    If struttureTemp.Item("siglaser") Then
                        Dim laStruttura As New TERMOLOG.Archivi.Elementi.Opaca(progettoCorrente, folderTemp)
                        Dim CC As New TERMOLOG.Archivi.Glaser.CondizioniAlContorno
                        Dim VerificaGlaser As New TERMOLOG.Archivi.Glaser.VerificaGlaser

                        ' Both objects are loaded with the same IDStruttura from the current
                        ' report database, so structure and boundary conditions refer to the same
                        ' element.
                        laStruttura.RetrieveFromId(Strumenti.Programma.Nome_dbRelazioneCorrente(folderTemp), struttureTemp.Item("IDStruttura"), False, Nothing)
                        CC.RetrieveFromId(Strumenti.Programma.Nome_dbRelazioneCorrente(folderTemp), struttureTemp.Item("IDStruttura"), Nothing)

                        VerificaGlaser.LeCC = CC
                        VerificaGlaser.LaStruttura = laStruttura

                        ' Calcola runs after LeCC and LaStruttura are assigned, because the test
                        ' results read below come from this call.
                        VerificaGlaser.Calcola()

                        Dim condensaAcc As Object
                        ' The accumulated condensation is indexed late-bound as (month - 1,
                        ' material index), over 12 months and each layer of the structure.
                        condensaAcc = VerificaGlaser.TestCondensazione.CondensaAccumulata

                        Dim limiteCondensa As Single = 0
                        Dim ValoreCondensa As Single = 0
                        Dim ValoreMax As Single = 0
                        Dim valoreMaxCondensa As Single = 0

                        Dim roMat As Single = 0
                        Dim spessoreMat As Single = 0
                        Dim lambdaMat As Single = 0

                        Dim verOK As Boolean = True
                        Dim superatoMax As Boolean = False
                        Dim nonCondensa As Boolean = False
                        ' One flag per layer, all False at first. A layer's flag becomes True once
                        ' any month shows zero condensation for it.
                        Dim evapora(laStruttura.Materiali.Count - 1) As Boolean

                        For mese = 1 To 12

                            For mat = 0 To laStruttura.Materiali.Count - 1

                                roMat = 0
                                roMat = laStruttura.Materiali(mat).Ro

                                spessoreMat = 0
                                spessoreMat = laStruttura.Materiali(mat).Spessore

                                lambdaMat = 0
                                lambdaMat = laStruttura.Materiali(mat).Lambda

                                ValoreCondensa = 0
                                ValoreCondensa = CDbl(condensaAcc(mese - 1, mat))

                                ' limiteCondensa is passed to the acceptability test together with
                                ' the layer's properties. The first failing cell jumps straight to
                                ' finito, so no later months or layers are scanned.
                                If Not Archivi.ClGlobal.CondensaAccettabile(ValoreCondensa, limiteCondensa, roMat, lambdaMat, laStruttura.Materiali(mat).Tipo, spessoreMat, True, progettoCorrente.IsLombardia) Then
                                    valoreMaxCondensa = ValoreCondensa
                                    verOK = False
                                    superatoMax = True
                                    GoTo finito
                                End If

                                If Not ValoreCondensa = 0 Then
                                    ValoreMax = Math.Max(ValoreCondensa, ValoreMax)
                                Else
                                    ' This material dries out in this month. After the scan
                                    ' nonCondensa is True only if every material does so.
                                    nonCondensa = True
                                    evapora(mat) = True
                                End If

                            Next

                        Next
                        ' Holds True only when no flag is still False. For example, with two
                        ' layers, where layer 0 holds 0.01 in January and 0 in July and layer 1 is
                        ' always 0, both flags are True. With zero layers the array is empty and
                        ' the result is also True. On the jump to finito this line is skipped, and
                        ' nonCondensa keeps whatever the partial scan left.
                        nonCondensa = Array.IndexOf(evapora, False) < 0

                        ' With no exceeded cell, any positive accumulation anywhere makes verOK
                        ' False. ValoreMax is then reported as the row value.
                        If superatoMax = False And ValoreMax > 0 Then

                            If Not ValoreMax = 0 Then
                                verOK = False
                            End If


                        End If
finito:
                        If verOK Then
                            Dim RV_VER_COND_int As TERMOLOG.clGriglia_Verifiche.E_RIGA_VERIFICA

                            RV_VER_COND_int.Descrizione = struttureTemp.Item("Descrizione")
                            RV_VER_COND_int.Valore = 0
                            RV_VER_COND_int.Limite = limiteCondensa
                            RV_VER_COND_int.Um = "Kg/m" & ChrW(178)
                            RV_VER_COND_int.Verificato = True
                            RV_VER_COND_int.VerificaOK = True

                            ' Dictionary.Add throws on a duplicate key, so two flagged structures
                            ' with the same Descrizione would abort the table. The key is the
                            ' plain description, even when the row text gets " (*)".
                            ris.Add(struttureTemp.Item("Descrizione"), RV_VER_COND_int)
                        Else
                            Dim RV_VER_COND_int As TERMOLOG.clGriglia_Verifiche.E_RIGA_VERIFICA

                            If superatoMax Then
                                ' After the jump, ValoreCondensa still holds the failing cell, so
                                ' the reported value is that cell, not the running maximum.
                                valoreMaxCondensa = ValoreCondensa
                            Else
                                valoreMaxCondensa = ValoreMax
                            End If

                            RV_VER_COND_int.Descrizione = struttureTemp.Item("Descrizione")
                            RV_VER_COND_int.Valore = valoreMaxCondensa
                            RV_VER_COND_int.Limite = limiteCondensa
                            RV_VER_COND_int.Um = "Kg/m" & ChrW(178)
                            ' The outcome depends on the cells. An exceeded limit fails.
                            ' Accumulation within limits passes only if every material had a month
                            ' with zero condensation. Otherwise the row fails and gets "
                            ' (*)".
                            If superatoMax Then
                                RV_VER_COND_int.Verificato = False
                            Else
                                If nonCondensa Then
                                    RV_VER_COND_int.Verificato = True
                                Else
                                    RV_VER_COND_int.Verificato = False
                                End If
                            End If
                            RV_VER_COND_int.VerificaOK = True

                            If Not nonCondensa Then
                                RV_VER_COND_int.Descrizione &= " (*)"
                            End If
                            ris.Add(struttureTemp.Item("Descrizione"), RV_VER_COND_int)
                        End If

                        laStruttura = Nothing
                        CC = Nothing
                        VerificaGlaser = Nothing
                    End If


                Loop
            End If
            Finally
                ' The Finally block closes the reader and disposes the command, even when loading
                ' or calculation throws mid-loop.
                struttureTemp.Close()
                comStruttureTemp.Dispose()
            End Try

            Return ris
        End Function

        ''' <summary>
        ''' Returns one row per flagged structure with the Glaser frsiMax as Valore and the
        ''' structure's FrsiMin as Limite. The value is dimensionless, shown as "-".
        ''' </summary>
        Private Function Tabella_VERIFICA_CondensaSuperficiale(cnn As SqlCeConnection) As Dictionary(Of String, TERMOLOG.clGriglia_Verifiche.E_RIGA_VERIFICA)
            ' On Error Resume Next

            Dim ris As New Dictionary(Of String, TERMOLOG.clGriglia_Verifiche.E_RIGA_VERIFICA)

            Dim struttureTemp As SqlCeDataReader
            Dim comStruttureTemp As SqlCeCommand = cnn.CreateCommand

            comStruttureTemp.CommandText = "SELECT * FROM Struttura WHERE tipo<>'Elemento trasparente'"

            struttureTemp = comStruttureTemp.ExecuteReader
            Try
            If struttureTemp.IsClosed = False Then

                Do While struttureTemp.Read
                    If struttureTemp.Item("siglaser") Then

                        Dim laStruttura As New TERMOLOG.Archivi.Elementi.Opaca(progettoCorrente, folderTemp)
                        Dim CC As New TERMOLOG.Archivi.Glaser.CondizioniAlContorno
                        Dim VerificaGlaser As New TERMOLOG.Archivi.Glaser.VerificaGlaser

                        laStruttura.RetrieveFromId(Strumenti.Programma.Nome_dbRelazioneCorrente(folderTemp), struttureTemp.Item("IDStruttura"), False, Nothing)
                        CC.RetrieveFromId(Strumenti.Programma.Nome_dbRelazioneCorrente(folderTemp), struttureTemp.Item("IDStruttura"), Nothing)
                        VerificaGlaser.LeCC = CC
                        VerificaGlaser.LaStruttura = laStruttura
                        VerificaGlaser.Calcola()

                        Dim FRSIi As Double = VerificaGlaser.frsiMax
                        Dim FRSIe As Double = laStruttura.FrsiMin

                        ' The three objects are released here, after both frsi values have been
                        ' copied into local Doubles.
                        laStruttura = Nothing
                        CC = Nothing
                        VerificaGlaser = Nothing

                        Dim RV_VER_COND_SUP As TERMOLOG.clGriglia_Verifiche.E_RIGA_VERIFICA

                        RV_VER_COND_SUP.Descrizione = struttureTemp.Item("Descrizione")
                        RV_VER_COND_SUP.Valore = FRSIi
                        RV_VER_COND_SUP.Limite = FRSIe
                        RV_VER_COND_SUP.Um = "-"
                        ' Verificato is the strict comparison Valore < Limite. For example, 0.60
                        ' against 0.70 gives True, and equal values give False. VerificaOK is
                        ' always set True.
                        RV_VER_COND_SUP.Verificato = RV_VER_COND_SUP.Valore < RV_VER_COND_SUP.Limite
                        RV_VER_COND_SUP.VerificaOK = True

                        ris.Add(struttureTemp.Item("Descrizione"), RV_VER_COND_SUP)
                    End If

                Loop
            End If
            Finally
                struttureTemp.Close()
                comStruttureTemp.Dispose()
            End Try

            Return ris
        End Function

#Region " IN RELAZIONE "

        ''' <summary>
        ''' Members take the default values 0 to 4 in declaration order.
        ''' </summary>
        Public Enum E_QUALI_TUBAZIONI As Integer
            DISTRIBUZIONE_IDRONICA_H
            DISTRIBUZIONE_AERAULICA_H
            DISTRIBUZIONE_IDRONICA_W
            DISTRIBUZIONE_IDRONICA_C
            DISTRIBUZIONE_AERAULICA_C
        End Enum

#End Region

    End Class

End Namespace

Namespace Itaca
    ''' <summary>
    ''' Pairs a count with an area. The parameterless constructor leaves both at zero.
    ''' </summary>
    Public Class clNumQta

        Public Property Area As Double
        Public Property Numero As Integer

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Parameters are in the order count, then area.
        ''' </summary>
        Sub New(_num As Integer, _area As Double)
            Numero = _num
            Area = _area
        End Sub

    End Class
End Namespace
