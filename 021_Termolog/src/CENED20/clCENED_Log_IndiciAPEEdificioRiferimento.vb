Imports System.Xml.Serialization

Namespace CENED20

    ''' <summary>
    ''' CLASSE PER LEGGERE IL FILE "EdificioRiferimento\IndiciAPE.5.csv"
    ''' </summary>
    <Serializable>
    <XmlRoot("APEEdRif")> Public Class clCENED_Log_IndiciAPEEdificioRiferimento
        Inherits clCENED_Log_csv

        ''' <summary>
        ''' Ritorna il percorso del file csv
        ''' </summary>
        ''' <revisionHistory><revision date="03/2020">Analisi congruenza</revision></revisionHistory>
        Protected Overrides ReadOnly Property FileCSV As String
            Get
                ' The "5" is part of the file name.
                Return IO.Path.Combine("EdificioRiferimento", "IndiciAPE.5.csv")
            End Get
        End Property

        ''' <summary>
        ''' carica i dati dalla tabella
        ''' </summary>
        ''' <revisionHistory><revision date="03/2020">Analisi congruenza</revision></revisionHistory>
        Protected Overrides Sub CaricaDati(dati As DataTable)
            'Gestione errore
            On Error Resume Next

            'RIPORTA LE SUPERFICI E I VOLUMI IN FUNZIONE DELLA DESTINAZIONE D'USO

            'AZZERA SUPERFICI E VOLUMI
            Me.SuperficieUtileRes = 0
            ' Totals are reset before the empty-table check, so a reload with no rows leaves 0
            ' rather than values from an earlier load.
            Me.SuperficieUtileNonRes = 0
            Me.VolumeRes = 0
            Me.VolumeNonRes = 0

            'VERIFICA LA CORRETTA LETTURA DEL CSV
            If dati Is Nothing OrElse dati.Rows.Count = 0 Then Exit Sub

            'PRENDE GLI ELEMENTI
            Dim elencoDU As List(Of String) = GetValori(dati, "du")
            ' The area and volume lists are indexed by the position in "du", so the three columns
            ' must stay aligned row by row.
            Dim elencoSU As List(Of String) = GetValori(dati, "s_u")
            Dim elencoVL As List(Of String) = GetValori(dati, "v_l")

            'VERIFICA LA CORRETTA LETTURA DEL CSV CONSIDERANDOLO MANIPOLATO DALL'UTENTE
            If elencoDU Is Nothing OrElse elencoDU.Count = 0 Then Exit Sub

            'CICLA GLI AMBIENTI
            For i As Integer = 0 To elencoDU.Count - 1
                'CONTROLLA LA DU
                If elencoDU(i) = "Abitazioni civili e rurali" Then
                    'USO RESIDENZIALE
                    Me.SuperficieUtileRes += Val(elencoSU(i))
                    ' Val reads only a leading number with a dot decimal and ignores culture.
                    ' "12.5" gives 12.5, "12,5" gives 12 and text gives 0. With Resume Next, a
                    ' missing area or volume entry skips only that sum.
                    Me.VolumeRes += Val(elencoVL(i))
                Else
                    'USO NON RESIDENZIALE (USO TERZIARIO)
                    Me.SuperficieUtileNonRes += Val(elencoSU(i))
                    ' Any use text that is not exactly the residential string, including case or
                    ' spacing variants, is counted as non-residential.
                    Me.VolumeNonRes += Val(elencoVL(i))
                End If
            Next
        End Sub

        ''' <summary>
        ''' Restituisce i valori con chiave priamria la variabile passata
        ''' </summary>
        ''' <revisionHistory><revision date="03/2020">Analisi congruenza</revision></revisionHistory>
        Private Function GetValori(dati As DataTable, variabile As String) As List(Of String)
            ' No INDICE filter is passed here, unlike the carrier reader.
            Return clCENED_Log_csv.GetValori(dati, String.Empty, variabile)
        End Function

        ''' <summary>
        ''' superficie utile residenza "x301"
        ''' </summary>
        <XmlAttribute("x301")> Public Property SuperficieUtileRes As Single
        ''' <summary>
        ''' superficie utile non residenziale "x302"
        ''' </summary>
        <XmlAttribute("x302")> Public Property SuperficieUtileNonRes As Single
        ''' <summary>
        ''' superifice utile edificio di riferimento
        ''' </summary>
        Public ReadOnly Property SuperficieUtile As Single
            Get
                ' For example, 120 residential plus 80 non-residential gives 200.
                Return SuperficieUtileRes + SuperficieUtileNonRes
            End Get
        End Property
        ''' <summary>
        ''' volume riscaldato residenza "x303"
        ''' </summary>
        <XmlAttribute("x303")> Public Property VolumeRes As Single
        ''' <summary>
        ''' volume riscaldato non residenziale "x304"
        ''' </summary>
        <XmlAttribute("x304")> Public Property VolumeNonRes As Single
        ''' <summary>
        ''' volume riscaldato "x303+x304"
        ''' </summary>
        Public ReadOnly Property Volume As Single
            Get
                ' For example, 300 residential plus 250 non-residential gives 550.
                Return VolumeRes + VolumeNonRes
            End Get
        End Property


    End Class


End Namespace
