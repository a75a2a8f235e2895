' Fills one chapter of a report from a Word template chosen by file name, by routing the request
' to the matching fill routine of a shared clStampaL10_sf instance. The schema version is taken
' from the prefix of the file name. The instance is created on first use, reused on later calls,
' and given the decree and Lombardy flag on every call. The full file name then selects which
' stampa routine receives docOutput by reference, together with the dictionaries, unit and
' results. The method returns True once a routine has run, and False for any name it does not
' recognise.
Imports TERMOLOG_DLL
Imports System.IO
Imports TXTextControl
Imports Syncfusion
Imports Syncfusion.DocIO.DLS
Imports Syncfusion.DocIO
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.UI
Imports TERMOLOG.Server
Partial Public Class FrmStampaAutomatica
    Inherits RensaTra.LogicalForm

#Region "Members"



#End Region
    ''' <summary>
    ''' Only the file name part of template is matched, so templates may sit in any folder.
    ''' risultati_2013, dizionarioim and the two PHV values reach only the branches that pass them
    ''' on.
    ''' </summary>
    Private Function compilaTemplate(template As String, ByRef docOutput As String, ByVal dizionario As Dictionary(Of String, String), ByVal dizionarioim As Dictionary(Of String, String), UI As Archivi.Edificio.UnitàImmobiliare, risultati_2013 As Archivi.clCertificazione_OUTPUT, decreto As Archivi.clProgetto.eDECRETO, verificatoLombardia As Boolean, PHVpotenzaEffettiva As Double, PHVsLorda As Double) As Boolean

        ' Debug.WriteLine is compiled only into debug builds, so this trace of the schema prefix
        ' costs nothing in release.
        Debug.WriteLine(Path.GetFileName(template).Split("_")(0))

        ' The version defaults to 1. Names whose prefix is not schema1, schema2 or schema3 keep
        ' it, for example the cover templates, whose prefix is "Schema".
        Dim versione As Byte = 1

        ' The prefix is lower-cased here, so "Schema2_CAP_04_RL.doc" splits to "Schema2", becomes
        ' "schema2" and gives version 2.
        Select Case True
            Case Path.GetFileName(template).Split("_")(0).ToLower = "schema1"
                versione = 1
            Case Path.GetFileName(template).Split("_")(0).ToLower = "schema2"
                versione = 2
            Case Path.GetFileName(template).Split("_")(0).ToLower = "schema3"
                versione = 3
        End Select

        ' The instance outlives this call, so later templates reuse it instead of creating a new
        ' one.
        If istanzaStampaL10 Is Nothing Then
            istanzaStampaL10 = New clStampaL10_sf

        End If

        ' These properties are set on every call, so values from an earlier template never carry
        ' over to the next one on the reused instance.
        istanzaStampaL10.DecretoTemplate = decreto
        istanzaStampaL10.VerificatoCENED2 = verificatoLombardia
        istanzaStampaL10.ApplicaSostituzioniDetrazioni = False

        ' Each group lists the Schema1 to Schema3 names in plain and _RL form. The matching
        ' routine is called with the version taken from the prefix.
        Select Case Path.GetFileName(template)
            ' The cover templates ignore the version and the unit; they use only the dictionary.
            Case "Schema_copertina.doc", "Schema_copertina_RL.doc"

                istanzaStampaL10.stampaCopertina(docOutput, dizionario)
                Return True

            Case "Schema2_CAP_01.doc", "Schema3_CAP_01.doc", "Schema1_CAP_01.doc", "Schema2_CAP_01_RL.doc", "Schema3_CAP_01_RL.doc", "Schema1_CAP_01_RL.doc"

                istanzaStampaL10.stampaCap1(docOutput, dizionario, UI, versione)
                Return True

            Case "Schema2_CAP_02.doc", "Schema3_CAP_02.doc", "Schema1_CAP_02.doc", "Schema2_CAP_02_RL.doc", "Schema3_CAP_02_RL.doc", "Schema1_CAP_02_RL.doc"

                istanzaStampaL10.stampaCap2(docOutput, dizionario, UI, versione)
                Return True

            Case "Schema2_CAP_03.doc", "Schema3_CAP_03.doc", "Schema1_CAP_03.doc", "Schema2_CAP_03_RL.doc", "Schema3_CAP_03_RL.doc", "Schema1_CAP_03_RL.doc"

                istanzaStampaL10.stampaCap3(docOutput, dizionario, UI, versione)
                Return True

            Case "Schema2_CAP_04.doc", "Schema3_CAP_04.doc", "Schema1_CAP_04.doc", "Schema2_CAP_04_RL.doc", "Schema3_CAP_04_RL.doc", "Schema1_CAP_04_RL.doc"

                istanzaStampaL10.stampaCap4(docOutput, dizionario, UI, risultati_2013, versione)
                Return True

            Case "Schema2_CAP_05.doc", "Schema3_CAP_05.doc", "Schema1_CAP_05.doc", "Schema2_CAP_05_RL.doc", "Schema3_CAP_05_RL.doc", "Schema1_CAP_05_RL.doc"

                istanzaStampaL10.stampaCap5(docOutput, dizionario, UI, risultati_2013, versione)
                Return True

            Case "Schema2_CAP_06.doc", "Schema3_CAP_06.doc", "Schema1_CAP_06.doc", "Schema2_CAP_06_RL.doc", "Schema3_CAP_06_RL.doc", "Schema1_CAP_06_RL.doc"

                istanzaStampaL10.stampaCap6(docOutput, dizionario, UI, risultati_2013, versione)
                Return True

            Case "Schema2_CAP_07.doc", "Schema3_CAP_07.doc", "Schema1_CAP_07.doc", "Schema2_CAP_07_RL.doc", "Schema3_CAP_07_RL.doc", "Schema1_CAP_07_RL.doc"

                istanzaStampaL10.stampaCap7(docOutput, dizionario, UI, versione)
                Return True

            Case "Schema2_CAP_08.doc", "Schema3_CAP_08.doc", "Schema1_CAP_08.doc", "Schema2_CAP_08_RL.doc", "Schema3_CAP_08_RL.doc", "Schema1_CAP_08_RL.doc"

                istanzaStampaL10.stampaCap8(docOutput, dizionario, UI, versione)
                Return True

            ' This branch reads GUID_Certificazione from risultati_2013, so it needs a results
            ' object. It also passes the second dictionary instead of the unit and version.
            Case "Schema2_CAP_09.doc", "Schema3_CAP_09.doc", "Schema1_CAP_09.doc", "Schema2_CAP_09_RL.doc", "Schema3_CAP_09_RL.doc", "Schema1_CAP_09_RL.doc"
                istanzaStampaL10.stampaCap9(docOutput, dizionario, dizionarioim, risultati_2013.GUID_Certificazione)

                Return True

            ' The _ER templates exist only for Schema1 and Schema2. A Schema3 _ER name falls
            ' through to Case Else.
            Case "Schema1_CAP_01_ER.doc", "Schema2_CAP_01_ER.doc"
                istanzaStampaL10.stampaCap1_ER(docOutput, dizionario, UI, versione)

                Return True
            ' Chapters 2 and 3 in _ER form take no version, so Schema1 and Schema2 fill them the
            ' same way.
            Case "Schema1_CAP_02_ER.doc", "Schema2_CAP_02_ER.doc"
                istanzaStampaL10.stampaCap2_ER(docOutput, dizionario, UI)

                Return True
            Case "Schema1_CAP_03_ER.doc", "Schema2_CAP_03_ER.doc"
                istanzaStampaL10.stampaCap3_ER(docOutput, dizionario, UI)

                Return True
            Case "Schema1_CAP_04_ER.doc", "Schema2_CAP_04_ER.doc"
                istanzaStampaL10.stampaCap4_ER(docOutput, dizionario, UI, risultati_2013, versione)

                Return True
            Case "Schema1_CAP_05_ER.doc", "Schema2_CAP_05_ER.doc"
                istanzaStampaL10.stampaCap5_ER(docOutput, dizionario, UI, risultati_2013, versione)

                Return True
            Case "Schema1_CAP_06_ER.doc", "Schema2_CAP_06_ER.doc"
                istanzaStampaL10.stampaCap6_ER(docOutput, dizionario, UI, risultati_2013, versione)

                Return True
            Case "Schema1_CAP_07_ER.doc", "Schema2_CAP_07_ER.doc"
                istanzaStampaL10.stampaCap7_ER(docOutput, dizionario, UI, risultati_2013, versione)

                Return True
            Case "Schema1_CAP_08_ER.doc", "Schema2_CAP_08_ER.doc"
                istanzaStampaL10.stampaCap8_ER(docOutput, dizionario, dizionarioim, UI, risultati_2013, versione)

                Return True
            ' Chapters 9 to 12 and 14 accept only the Schema1 name, so "Schema2_CAP_09_ER.doc"
            ' returns False. This is the only branch that uses the two PHV values.
            Case "Schema1_CAP_09_ER.doc"
                istanzaStampaL10.stampaCap9_ER(docOutput, dizionario, UI, risultati_2013, PHVpotenzaEffettiva, PHVsLorda, versione)

                Return True
            Case "Schema1_CAP_10_ER.doc"
                istanzaStampaL10.stampaCap10_ER(docOutput, dizionario, UI, risultati_2013, versione)

                Return True
            Case "Schema1_CAP_11_ER.doc"
                istanzaStampaL10.stampaCap11_ER(docOutput, dizionario, UI, risultati_2013, versione)

                Return True
            Case "Schema1_CAP_12_ER.doc"
                istanzaStampaL10.stampaCap12_ER(docOutput, dizionario, UI, risultati_2013, versione)
                Return True
            ' Chapter 13 accepts both schemas and, like chapter 8, also receives the second
            ' dictionary.
            Case "Schema1_CAP_13_ER.doc", "Schema2_CAP_13_ER.doc"
                istanzaStampaL10.stampaCap13_ER(docOutput, dizionario, dizionarioim, UI, versione)

                Return True
            Case "Schema1_CAP_14_ER.doc"
                istanzaStampaL10.stampaCap14_ER(docOutput, dizionario, dizionarioim, UI, versione)

                Return True
            ' When no name matches, no stampa routine runs, so docOutput is not passed on. False
            ' tells the caller that the template was not handled.
            Case Else
                Return False
        End Select

    End Function

End Class
