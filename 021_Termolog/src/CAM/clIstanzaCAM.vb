' Holds the per-project CAM state and saves it to, or loads it from, CAM.xml in the global temp
' folder through XmlSerializer. The state covers check statuses, lists of strings per status, the
' Dettagli_FLDm details, Computo, materials, the name of an acoustic report file and BACS data.
' StatoVerifiche and VerificheNegative are filled in matching order, one slot each, and slots are
' addressed by position. DeSerialize pads both lists to 21 entries, so files saved with fewer
' slots can still be indexed. The nested VerificaFLDm classes keep per-room rows of surface values
' as display strings and compute room totals when read.
Imports TERMOLOG.Itaca
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi.clProprietaProgetto

Namespace CAM
    <Serializable>
    Public Class clIstanzaCAM
#Region "PROPRIETA"
        ''' <summary>
        ''' The trailing numbers in the constructor label each slot. Positions must stay stable, so
        ''' new slots only go at the end.
        ''' </summary>
        Public Property StatoVerifiche As New List(Of Termolog.BonusFiscali.clBonusFiscali.STATO_VERIFICA)
        ''' <summary>
        ''' Entry i holds the strings for the StatoVerifiche slot with the same index i.
        ''' </summary>
        Public Property VerificheNegative As New List(Of List(Of String))

        Public Property Dettagli_FLDm As VerificaFLDm
        Public Property Computo As clComputo
        Public Property Materiali As New List(Of MaterialeCAM)

        ''' <summary>
        ''' This holds only a file name. PathRelazioneAcustica joins it to the temp folder.
        ''' </summary>
        Public Property RelazioneAcustica As String
        Public Property BACS As New TERMOLOG.Archivi.BACS.BACS

        ReadOnly Property PathRelazioneAcustica As String
            Get
                ' Without this check, Path.Combine with an empty name would return the bare temp
                ' folder instead of an empty path.
                If String.IsNullOrEmpty(RelazioneAcustica) Then
                    Return String.Empty
                Else
                    Return IO.Path.Combine(TERMOLOG.Archivi.ClGlobal.folderTemp, RelazioneAcustica)
                End If
            End Get
        End Property
#End Region
        ''' <summary>
        ''' With init False both lists start empty. This matters because XmlSerializer fills list
        ''' properties by adding to the existing instance, so prefilled slots would end up in front
        ''' of the loaded ones.
        ''' </summary>
        Public Sub New()
            Me.New(False)
        End Sub
        Public Sub New(init As Boolean)
            ' Both lists receive 21 entries, a block of 10 and then a block of 11, matching the
            ' count DeSerialize pads to. Every status starts as ND and every string list starts
            ' empty.
            If init Then
                StatoVerifiche.Add(TERMOLOG.BonusFiscali.clBonusFiscali.STATO_VERIFICA.ND) '0
                StatoVerifiche.Add(TERMOLOG.BonusFiscali.clBonusFiscali.STATO_VERIFICA.ND) '1
                StatoVerifiche.Add(TERMOLOG.BonusFiscali.clBonusFiscali.STATO_VERIFICA.ND) '2
                StatoVerifiche.Add(TERMOLOG.BonusFiscali.clBonusFiscali.STATO_VERIFICA.ND) '22
                StatoVerifiche.Add(TERMOLOG.BonusFiscali.clBonusFiscali.STATO_VERIFICA.ND) '4
                StatoVerifiche.Add(TERMOLOG.BonusFiscali.clBonusFiscali.STATO_VERIFICA.ND) '3
                StatoVerifiche.Add(TERMOLOG.BonusFiscali.clBonusFiscali.STATO_VERIFICA.ND) '18
                StatoVerifiche.Add(TERMOLOG.BonusFiscali.clBonusFiscali.STATO_VERIFICA.ND) '17
                StatoVerifiche.Add(TERMOLOG.BonusFiscali.clBonusFiscali.STATO_VERIFICA.ND) '19
                StatoVerifiche.Add(TERMOLOG.BonusFiscali.clBonusFiscali.STATO_VERIFICA.ND) '5


                VerificheNegative.Add(New List(Of String)) '0
                VerificheNegative.Add(New List(Of String)) '1
                VerificheNegative.Add(New List(Of String)) '2
                VerificheNegative.Add(New List(Of String)) '22
                VerificheNegative.Add(New List(Of String)) '4
                VerificheNegative.Add(New List(Of String)) '3
                VerificheNegative.Add(New List(Of String)) '18
                VerificheNegative.Add(New List(Of String)) '17
                VerificheNegative.Add(New List(Of String)) '19
                VerificheNegative.Add(New List(Of String))


                StatoVerifiche.Add(TERMOLOG.BonusFiscali.clBonusFiscali.STATO_VERIFICA.ND) '6
                StatoVerifiche.Add(TERMOLOG.BonusFiscali.clBonusFiscali.STATO_VERIFICA.ND) '7
                StatoVerifiche.Add(TERMOLOG.BonusFiscali.clBonusFiscali.STATO_VERIFICA.ND) '8
                StatoVerifiche.Add(TERMOLOG.BonusFiscali.clBonusFiscali.STATO_VERIFICA.ND) '9
                StatoVerifiche.Add(TERMOLOG.BonusFiscali.clBonusFiscali.STATO_VERIFICA.ND) '20
                StatoVerifiche.Add(TERMOLOG.BonusFiscali.clBonusFiscali.STATO_VERIFICA.ND) '10
                StatoVerifiche.Add(TERMOLOG.BonusFiscali.clBonusFiscali.STATO_VERIFICA.ND) '27
                StatoVerifiche.Add(TERMOLOG.BonusFiscali.clBonusFiscali.STATO_VERIFICA.ND) '22
                StatoVerifiche.Add(TERMOLOG.BonusFiscali.clBonusFiscali.STATO_VERIFICA.ND) '21
                StatoVerifiche.Add(TERMOLOG.BonusFiscali.clBonusFiscali.STATO_VERIFICA.ND) '23
                StatoVerifiche.Add(TERMOLOG.BonusFiscali.clBonusFiscali.STATO_VERIFICA.ND) '26



                VerificheNegative.Add(New List(Of String)) '0
                VerificheNegative.Add(New List(Of String)) '1
                VerificheNegative.Add(New List(Of String)) '2
                VerificheNegative.Add(New List(Of String)) '22
                VerificheNegative.Add(New List(Of String)) '4
                VerificheNegative.Add(New List(Of String)) '3
                VerificheNegative.Add(New List(Of String)) '18
                VerificheNegative.Add(New List(Of String)) '17
                VerificheNegative.Add(New List(Of String)) '19
                VerificheNegative.Add(New List(Of String))
                VerificheNegative.Add(New List(Of String))
            End If
        End Sub

        Public Sub Serialize()

            ' The file name is fixed in the shared temp folder, so each save replaces the previous
            ' one, and FileMode.Create truncates any existing file.
            Dim filePath As String = IO.Path.Combine(TERMOLOG.Archivi.ClGlobal.folderTemp, "CAM.xml")
            Using writer As New System.IO.FileStream(filePath, System.IO.FileMode.Create)
            Dim x As New System.Xml.Serialization.XmlSerializer(GetType(clIstanzaCAM))

            ' The whole object graph is written, including Dettagli_FLDm, Computo, Materiali and
            ' BACS, so those types must be XML-serializable too. PathRelazioneAcustica has no
            ' setter and is not written.
            x.Serialize(writer, Me)
            'Il metodo serialize serializza il documento e lo salva nel file specificato
            End Using

        End Sub

        Public Shared Function DeSerialize() As clIstanzaCAM

            Dim filePath As String = IO.Path.Combine(TERMOLOG.Archivi.ClGlobal.folderTemp, "CAM.xml")
            ' A missing file returns Nothing rather than a new instance, so callers must check for
            ' Nothing.
            If Not IO.File.Exists(filePath) Then
                Return Nothing
            End If
            Dim x As New System.Xml.Serialization.XmlSerializer(GetType(clIstanzaCAM))
            Using reader As New System.IO.FileStream(filePath, System.IO.FileMode.Open)
            Dim projName As clIstanzaCAM = CType(x.Deserialize(reader), clIstanzaCAM)
            ' A file with fewer slots is padded at the end. For example, 10 stored statuses gain
            ' 11 ND entries, and existing entries keep their index. Lists with 21 or more entries
            ' are left unchanged.
            If projName.StatoVerifiche.Count < 21 Then
                While projName.StatoVerifiche.Count < 21
                    projName.StatoVerifiche.Add(TERMOLOG.BonusFiscali.clBonusFiscali.STATO_VERIFICA.ND)
                End While
            End If
            If projName.VerificheNegative.Count < 21 Then
                While projName.VerificheNegative.Count < 21
                    projName.VerificheNegative.Add(New List(Of String))
                End While
            End If
            ' Returning inside Using still closes the file stream.
            Return projName
            End Using
        End Function

    End Class

    <Serializable>
    Public Class VerificaFLDm
        ''' <summary>
        ''' The XmlElement attribute writes the list as repeated x1 elements directly under the
        ''' parent, with no wrapping element. The field has no initializer, so it is Nothing after
        ''' construction.
        ''' </summary>
        <XmlElement("x1")>
        Public Verifica_Locali As List(Of Locale_VerificaFLDm)

        Public Sub New()
        End Sub

        <Serializable>
        Public Class Locale_VerificaFLDm
            <XmlAttribute("t")>
            Public Property Tag As String
            <XmlAttribute("u")>
            Public Property UI As String
            <XmlAttribute("z")>
            Public Property Zona As String
            <XmlAttribute("l")>
            Public Property Locale As String

            ''' <summary>
            ''' This list is also written as flattened x1 elements. It must be assigned before any
            ''' of the totals below is read, because each total iterates it.
            ''' </summary>
            <XmlElement("x1")>
            Public Dispersioni As List(Of Dispersione_VerificaFLDm)

            Public Sub New()
                Tag = String.Empty
                UI = String.Empty
                Zona = String.Empty
                Locale = String.Empty
            End Sub

            ''' <summary>
            ''' Adds up the Ag values that parse as numbers and skips placeholders such as "-". The
            ''' result has two decimals: "1.5", "-" and "2" give "3.50", with parsing and formatting
            ''' in the current culture.
            ''' </summary>
            ReadOnly Property Ag As String
                Get
                    Dim somma As Double = 0
                    For Each disp As Dispersione_VerificaFLDm In Dispersioni
                        If IsNumeric(disp.Ag) Then somma += CDbl(disp.Ag)
                    Next
                    Return somma.ToString("N2")
                End Get
            End Property

            ReadOnly Property Sup As String
                Get
                    Dim somma As Double = 0
                    For Each disp As Dispersione_VerificaFLDm In Dispersioni
                        If IsNumeric(disp.Sup) Then somma += CDbl(disp.Sup)
                    Next
                    Return somma.ToString("N2")
                End Get
            End Property

            ''' <summary>
            ''' Like the other totals, this is a plain sum. With no numeric entries, or an empty
            ''' list, it returns "0.00".
            ''' </summary>
            ReadOnly Property riflettanza As String
                Get
                    Dim somma As Double = 0
                    For Each disp As Dispersione_VerificaFLDm In Dispersioni
                        If IsNumeric(disp.riflettanza) Then somma += CDbl(disp.riflettanza)
                    Next
                    Return somma.ToString("N2")
                End Get
            End Property

            ReadOnly Property Fldmperc As String
                Get
                    Dim somma As Double = 0
                    For Each disp As Dispersione_VerificaFLDm In Dispersioni
                        If IsNumeric(disp.Fldmperc) Then somma += CDbl(disp.Fldmperc)
                    Next
                    Return somma.ToString("N2")
                End Get
            End Property
        End Class

        <Serializable>
        Public Class Dispersione_VerificaFLDm
            <XmlAttribute("c")>
            Public Property Codice As String
            <XmlAttribute("n")>
            Public Property Nome As String
            <XmlAttribute("tipo")>
            Public Property Tipologia As E_TIPO_STRUTTURA
            <XmlAttribute("tipod")>
            Public Property DescrizioneTipologia As String
            <XmlAttribute("t")>
            Public Property Tau As String
            <XmlAttribute("a")>
            Public Property Ag As String
            <XmlAttribute("e")>
            Public Property epsilon As String
            <XmlAttribute("p")>
            Public Property psi As String
            <XmlAttribute("s")>
            Public Property Sup As String
            <XmlAttribute("r")>
            Public Property riflettanza As String
            <XmlAttribute("f")>
            Public Property Fldmperc As String

            ''' <summary>
            ''' The numeric fields start as "-", so unset values show as a dash. IsNumeric rejects
            ''' the dash, which keeps these values out of the room totals.
            ''' </summary>
            Public Sub New()
                Codice = String.Empty
                Nome = String.Empty
                DescrizioneTipologia = String.Empty
                Tau = "-"
                Ag = "-"
                epsilon = "-"
                psi = "-"
                Sup = "-"
                riflettanza = "-"
                Fldmperc = "-"
            End Sub
        End Class
    End Class
End Namespace
