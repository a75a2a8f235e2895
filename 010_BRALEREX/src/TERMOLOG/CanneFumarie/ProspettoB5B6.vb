' Builds a fixed catalogue of materials, each row holding the values labelled on its properties
' (ro, c, t, lambda), plus an air-gap flag and a thickness, and lets callers fetch a row by GUID.
' The list constructor runs three steps in order. First it adds 62 rows. Then it stamps one GUID
' per row by position. Last, it sets thicknesses on the final 20 rows. The second and third steps
' depend entirely on the order and count of the Add calls. Find is the lookup path and returns the
' row whose GUID matches.
Namespace TERMOLOG.CanneFumarie

    ''' <summary>
    ''' One catalogue row. The ordinary rows come from the five-argument constructor; the air-gap
    ''' rows come from the six-argument one, with ro, c and t left at 0.
    ''' </summary>
    Public Class clMaterialeProspettoB5B6

        Property Materiale As String
        Property ro As Single 'peso volumico onnicomprensivo, umidità stagionata
        Property c As Single 'calore specifico medio
        Property t As Single 'Æ% umidità stagionata
        Property lambda As Single ' coefficiente conduttività termica

        ''' <summary>
        ''' This is the key that Find matches on. The list constructor assigns it by position after
        ''' all rows are added. It is the only way to tell apart rows that share a name, such as the
        ''' two "condotto fumario" rows.
        ''' </summary>
        Property GUID As String

        ''' <summary>
        ''' This is True only when the six-argument constructor is called with True. In the list
        ''' built here, that means exactly the 20 "intercapedine chiusa" rows.
        ''' </summary>
        Property intercapedine As Boolean

        ''' <summary>
        ''' Unlike the other members, this is a public field, not a property. Only the final loop of
        ''' the list constructor sets it, and only for the last 20 rows. Every other row keeps 0.
        ''' </summary>
        Public spessore As Single

        ''' <summary>
        ''' Leaves every member at its default: strings Nothing, numbers 0, flag False. GUID must
        ''' then be set by the caller, or Find cannot reach the row.
        ''' </summary>
        Public Sub New()

        End Sub


        ''' <summary>
        ''' Copies the five values as given, with no range checks. GUID stays Nothing, intercapedine
        ''' stays False and spessore stays 0.
        ''' </summary>
        Public Sub New(_nome As String, _ro As Single, _c As Single, _t As Single, _lambda As Single)
            Materiale = _nome
            ro = _ro
            c = _c
            t = _t
            lambda = _lambda

        End Sub


        ''' <summary>
        ''' Same as the five-argument constructor, but also sets the air-gap flag.
        ''' </summary>
        Public Sub New(_nome As String, _ro As Single, _c As Single, _t As Single, _lambda As Single, _intercapedine As Boolean)
            Materiale = _nome
            ro = _ro
            c = _c
            t = _t
            lambda = _lambda
            intercapedine = _intercapedine


        End Sub
    End Class


    ''' <summary>
    ''' The full material catalogue as a List. A new instance is always filled with the same 62
    ''' rows, GUIDs and air-gap thicknesses.
    ''' </summary>
    Public Class clMaterialiProspettoB5B6
        Inherits List(Of clMaterialeProspettoB5B6)


        ''' <summary>
        ''' Scans the rows in list order and returns the first one whose GUID equals the argument,
        ''' or Nothing if none does. Because it is declared Shadows, the base List.Find(Predicate)
        ''' overload is hidden when the list is used through this type.
        ''' </summary>
        Public Shadows Function Find(guid As String) As clMaterialeProspettoB5B6

            For i = 0 To Count - 1
                If Me(i).GUID = guid Then
                    Return Me(i)
                End If
            Next
            Return Nothing
        End Function

        Public Sub New()
            ' The base list starts empty, so the rows added below occupy indexes 0 to 61 in
            ' exactly this order.
            MyBase.new()

            Dim m As clMaterialeProspettoB5B6

            ' The first 42 rows (indexes 0 to 41) are the ordinary materials built without the
            ' air-gap flag. Inserting, removing or reordering any Add here would shift which GUID
            ' each row gets below. It would also shift which rows count as the last 20.
            m = New clMaterialeProspettoB5B6("alluminio", 2800, 0.88, 0, 160)
            Me.Add(m)


            m = New clMaterialeProspettoB5B6("acciaio", 7800, 0.45, 10, 50)
            Me.Add(m)


            m = New clMaterialeProspettoB5B6("acciai inossidabili", 7900, 0.46, 10, 17)
            Me.Add(m)


            m = New clMaterialeProspettoB5B6("clinker e mattoni impermeabili 1800", 1800, 1, 10, 0.55)
            Me.Add(m)


            m = New clMaterialeProspettoB5B6("clinker e mattoni impermeabili 2000", 2000, 1, 10, 0.64)
            Me.Add(m)


            m = New clMaterialeProspettoB5B6("clinker e mattoni impermeabili 2200", 2200, 1, 10, 0.74)
            Me.Add(m)


            m = New clMaterialeProspettoB5B6("mattoni pieni, mattoni perforati 1200", 1200, 0, 10, 0.33)
            Me.Add(m)


            m = New clMaterialeProspettoB5B6("mattoni pieni, mattoni perforati 1400", 1400, 0, 10, 0.4)
            Me.Add(m)


            m = New clMaterialeProspettoB5B6("mattoni pieni, mattoni perforati 1600", 1600, 0, 10, 0.47)
            Me.Add(m)


            m = New clMaterialeProspettoB5B6("mattoni pieni, mattoni perforati 1800", 1800, 0, 10, 0.55)
            Me.Add(m)


            m = New clMaterialeProspettoB5B6("elementi in silicato di calcio 1000", 1000, 0, 10, 0.3)
            Me.Add(m)


            m = New clMaterialeProspettoB5B6("elementi in silicato di calcio 1200", 1200, 0, 10, 0.36)
            Me.Add(m)


            m = New clMaterialeProspettoB5B6("elementi in silicato di calcio 1400", 1400, 0, 10, 0.46)
            Me.Add(m)


            m = New clMaterialeProspettoB5B6("elementi in silicato di calcio 1600", 1600, 0, 10, 0.61)
            Me.Add(m)


            m = New clMaterialeProspettoB5B6("elementi in silicato di calcio 1800", 1800, 0, 10, 0.81)
            Me.Add(m)


            m = New clMaterialeProspettoB5B6("elementi pieni in calcestruzzo leggero con altri aggregati leggeri 800", 800, 0, 10, 0.33)
            Me.Add(m)


            m = New clMaterialeProspettoB5B6("elementi pieni in calcestruzzo leggero con altri aggregati leggeri 1000", 1000, 0, 10, 0.41)
            Me.Add(m)


            m = New clMaterialeProspettoB5B6("elementi pieni in calcestruzzo leggero con altri aggregati leggeri 1200", 1200, 0, 10, 0.52)
            Me.Add(m)


            m = New clMaterialeProspettoB5B6("elementi pieni in calcestruzzo leggero con altri aggregati leggeri 1400", 1400, 0, 10, 0.66)
            Me.Add(m)


            m = New clMaterialeProspettoB5B6("elementi pieni in calcestruzzo leggero con altri aggregati leggeri 1600", 1600, 0, 10, 0.83)
            Me.Add(m)


            m = New clMaterialeProspettoB5B6("elementi pieni in calcestruzzo leggero con altri aggregati leggeri 1800", 1800, 0, 10, 1.08)
            Me.Add(m)


            m = New clMaterialeProspettoB5B6("blocchi pieni in calcestruzzo leggero con aggregati in argilla espansa 800", 800, 0, 10, 0.25)
            Me.Add(m)


            m = New clMaterialeProspettoB5B6("blocchi pieni in calcestruzzo leggero con aggregati in argilla espansa 1000", 1000, 0, 10, 0.32)
            Me.Add(m)


            m = New clMaterialeProspettoB5B6("blocchi pieni in calcestruzzo leggero con aggregati in argilla espansa 1200", 1200, 0, 10, 0.41)
            Me.Add(m)


            m = New clMaterialeProspettoB5B6("blocchi pieni in calcestruzzo leggero con aggregati in argilla espansa 1400", 1400, 0, 10, 0.51)
            Me.Add(m)


            m = New clMaterialeProspettoB5B6("blocchi pieni in calcestruzzo leggero con aggregati in argilla espansa 1600", 1600, 0, 10, 0.63)
            Me.Add(m)


            m = New clMaterialeProspettoB5B6("calcestruzzo pesante", 2400, 1, 10, 1.72)
            Me.Add(m)


            m = New clMaterialeProspettoB5B6("gesso", 1800, 1, 10, 0.93)
            Me.Add(m)


            m = New clMaterialeProspettoB5B6("malta di calce", 1800, 1, 10, 0.93)
            Me.Add(m)


            m = New clMaterialeProspettoB5B6("malta di cemento", 1800, 1, 10, 0.93)
            Me.Add(m)


            ' This name appears twice with different c, t and lambda. The same holds for "blocco
            ' in terracotta ceramica" below. Name alone therefore does not identify a row.
            m = New clMaterialeProspettoB5B6("condotto fumario", 2000, 1, 10, 1.0)
            Me.Add(m)


            m = New clMaterialeProspettoB5B6("condotto fumario", 2000, 0.92, 200, 1.1)
            Me.Add(m)


            m = New clMaterialeProspettoB5B6("blocco in terracotta ceramica", 2000, 1, 10, 1.0)
            Me.Add(m)


            m = New clMaterialeProspettoB5B6("blocco in terracotta ceramica", 2000, 0.92, 200, 1.1)
            Me.Add(m)


            m = New clMaterialeProspettoB5B6("fibra minerale 20", 100, 0.75, 20, 0.035)
            Me.Add(m)


            m = New clMaterialeProspettoB5B6("fibra minerale 100", 100, 0.75, 100, 0.045)
            Me.Add(m)


            m = New clMaterialeProspettoB5B6("fibra minerale 200", 100, 0.75, 200, 0.065)
            Me.Add(m)


            m = New clMaterialeProspettoB5B6("vetro 20", 2200, 0.8, 20, 1.07)
            Me.Add(m)


            m = New clMaterialeProspettoB5B6("vetro 100", 2200, 0.8, 100, 1.2)
            Me.Add(m)


            m = New clMaterialeProspettoB5B6("vetro 200", 2200, 0.8, 200, 1.37)
            Me.Add(m)


            m = New clMaterialeProspettoB5B6("PVDF (polifluoruro di vinilidene)", 1800, 0.96, 20, 0.19)
            Me.Add(m)


            m = New clMaterialeProspettoB5B6("PP (polipropilene)", 900, 1.7, 0, 0.22)
            Me.Add(m)


            ' The last 20 rows (indexes 42 to 61) are the air gaps, with ro, c and t at 0. They
            ' are grouped by the T in the name (40, 100, 150, 200). Within each group, s runs 10,
            ' 20, 30, 40, 50 mm. The thickness loop at the end relies on this five-per-group
            ' layout.
            m = New clMaterialeProspettoB5B6("intercapedine chiusa s=10 mm T=40", 0, 0, 0, 0.08130081, True)
            Me.Add(m)


            m = New clMaterialeProspettoB5B6("intercapedine chiusa s=20 mm T=40", 0, 0, 0, 0.13605443, True)
            Me.Add(m)


            m = New clMaterialeProspettoB5B6("intercapedine chiusa s=30 mm T=40", 0, 0, 0, 0.19607843, True)
            Me.Add(m)


            m = New clMaterialeProspettoB5B6("intercapedine chiusa s=40 mm T=40", 0, 0, 0, 0.2631579, True)
            Me.Add(m)


            m = New clMaterialeProspettoB5B6("intercapedine chiusa s=50 mm T=40", 0, 0, 0, 0.33333334, True)
            Me.Add(m)


            m = New clMaterialeProspettoB5B6("intercapedine chiusa s=10 mm T=100", 0, 0, 0, 0.11494253, True)
            Me.Add(m)


            m = New clMaterialeProspettoB5B6("intercapedine chiusa s=20 mm T=100", 0, 0, 0, 0.1980198, True)
            Me.Add(m)


            m = New clMaterialeProspettoB5B6("intercapedine chiusa s=30 mm T=100", 0, 0, 0, 0.2970297, True)
            Me.Add(m)


            m = New clMaterialeProspettoB5B6("intercapedine chiusa s=40 mm T=100", 0, 0, 0, 0.4, True)
            Me.Add(m)


            m = New clMaterialeProspettoB5B6("intercapedine chiusa s=50 mm T=100", 0, 0, 0, 0.5050505, True)
            Me.Add(m)


            m = New clMaterialeProspettoB5B6("intercapedine chiusa s=10 mm T=150", 0, 0, 0, 0.15384616, True)
            Me.Add(m)


            m = New clMaterialeProspettoB5B6("intercapedine chiusa s=20 mm T=150", 0, 0, 0, 0.26666668, True)
            Me.Add(m)


            m = New clMaterialeProspettoB5B6("intercapedine chiusa s=30 mm T=150", 0, 0, 0, 0.4, True)
            Me.Add(m)


            m = New clMaterialeProspettoB5B6("intercapedine chiusa s=40 mm T=150", 0, 0, 0, 0.5405405, True)
            Me.Add(m)


            m = New clMaterialeProspettoB5B6("intercapedine chiusa s=50 mm T=150", 0, 0, 0, 0.6756757, True)
            Me.Add(m)


            m = New clMaterialeProspettoB5B6("intercapedine chiusa s=10 mm T=200", 0, 0, 0, 0.2, True)
            Me.Add(m)


            m = New clMaterialeProspettoB5B6("intercapedine chiusa s=20 mm T=200", 0, 0, 0, 0.36363637, True)
            Me.Add(m)


            m = New clMaterialeProspettoB5B6("intercapedine chiusa s=30 mm T=200", 0, 0, 0, 0.54545456, True)
            Me.Add(m)


            m = New clMaterialeProspettoB5B6("intercapedine chiusa s=40 mm T=200", 0, 0, 0, 0.72727275, True)
            Me.Add(m)


            m = New clMaterialeProspettoB5B6("intercapedine chiusa s=50 mm T=200", 0, 0, 0, 0.9259259, True)
            Me.Add(m)

            ' i starts at 0 because an Integer local defaults to 0. Each assignment writes to row
            ' i and then steps to the next row, so the 62 GUIDs map one-to-one onto the 62 rows in
            ' Add order. With fewer rows, an assignment past the end would throw
            ' ArgumentOutOfRangeException.
            Dim i As Integer
            Me(i).GUID = "be5cc2c6-3153-4351-9d56-fca68308875f"
            i += 1
            Me(i).GUID = "6a9b87fa-d645-4146-ac7d-8a86e41353cf"
            i += 1
            Me(i).GUID = "2b26e44d-a44a-4fa1-bd38-942dde345133"
            i += 1
            Me(i).GUID = "7442fe03-1aec-4b2f-a35d-debcccaa0b1f"
            i += 1
            Me(i).GUID = "23404bd5-df33-40d5-aab7-e817c1693ff5"
            i += 1
            Me(i).GUID = "7ac9b04c-c60d-4ef8-99f9-e35727b86f33"
            i += 1
            Me(i).GUID = "6cc041d3-09e2-422e-ac34-3e720f34000d"
            i += 1
            Me(i).GUID = "282bbf9e-dcab-4522-a782-7cf1e64fee87"
            i += 1
            Me(i).GUID = "f4eb8163-7314-412f-9cec-24c7d5169ce3"
            i += 1
            Me(i).GUID = "5d605b78-17ea-4185-91ec-a1f79db7507e"
            i += 1
            Me(i).GUID = "145e40c2-1064-480b-bd62-fe6dc1c881e9"
            i += 1
            Me(i).GUID = "2e952a90-34b9-44a8-ace2-af1815b4f083"
            i += 1
            Me(i).GUID = "aa9e5026-0e3c-466d-8d91-bfb3fb052fae"
            i += 1
            Me(i).GUID = "2bcf10de-791b-41c8-a912-d53d281efbd1"
            i += 1
            Me(i).GUID = "f2bc9a0e-7958-4f62-bd8d-5380270d73a8"
            i += 1
            Me(i).GUID = "8c3a1f9e-1dad-4219-be9d-f5d028e17497"
            i += 1
            Me(i).GUID = "5aa976ea-0251-4c20-9a09-d2019a1d6c01"
            i += 1
            Me(i).GUID = "a277d85e-aef3-4656-861e-035f3d1df3dc"
            i += 1
            Me(i).GUID = "29a9d961-33b4-4708-9ca7-d224d367b5b2"
            i += 1
            Me(i).GUID = "d44bf083-03d7-4c33-9f5e-7531e2d7f126"
            i += 1
            Me(i).GUID = "7c5378ec-f3b6-48de-82b0-af6e55b8b200"
            i += 1
            Me(i).GUID = "ed6789f8-675b-4bc9-aa5f-bd8c734dd641"
            i += 1
            Me(i).GUID = "e91c1f75-23b6-4fd5-b00a-d2cbc67f83bd"
            i += 1
            Me(i).GUID = "93e04022-3d84-4930-bfe2-55942d2b37bf"
            i += 1
            Me(i).GUID = "9516ac90-47a8-4b6b-9e1a-bedc060abe7b"
            i += 1
            Me(i).GUID = "1fadfaa6-b97b-4bd0-a8e4-c47eacd313fa"
            i += 1
            Me(i).GUID = "5f492d53-65a8-42ce-8b9b-6e2d9b33f473"
            i += 1
            Me(i).GUID = "d444a7bb-ad63-4edf-8778-df7afc87b814"
            i += 1
            Me(i).GUID = "8c6ceb8f-909b-41ad-8a64-53c424a5b2ff"
            i += 1
            Me(i).GUID = "2158e8aa-4ba1-4f78-9138-ae13f8d2e34e"
            i += 1
            Me(i).GUID = "27f148e9-e30a-4311-a254-f7c7f3196730"
            i += 1
            Me(i).GUID = "c788fea5-cd99-4d2c-a139-049eff29af4f"
            i += 1
            Me(i).GUID = "4ce5f637-8d3c-48fd-b3ca-8791f1d479dc"
            i += 1
            Me(i).GUID = "5a51e1b0-24bc-4fdd-80a1-2bf8a6bccfd5"
            i += 1
            Me(i).GUID = "449ab55c-9980-4dd2-a124-9c1a0819c852"
            i += 1
            Me(i).GUID = "5966a460-94ec-4ef6-94fa-37e4d11a1d2b"
            i += 1
            Me(i).GUID = "5117d6c6-7ac2-4113-9e39-d314f9257c85"
            i += 1
            Me(i).GUID = "f0788257-b044-46c1-a9c4-a3f1dd57f8bb"
            i += 1
            Me(i).GUID = "d5989132-3d52-4815-bb31-0541e050526c"
            i += 1
            Me(i).GUID = "b38f29a5-f277-4c42-8bf7-e921788c05b0"
            i += 1
            Me(i).GUID = "193d5673-16d7-4b82-9f7c-e773c5957193"
            i += 1
            Me(i).GUID = "50a05130-d2f5-4808-b809-55db71515ed7"
            i += 1
            Me(i).GUID = "f0594614-e830-43b6-ab6f-52886d989245"
            i += 1
            Me(i).GUID = "a0cede42-31c1-4ad7-898b-6c171e4b5dd3"
            i += 1
            Me(i).GUID = "89f1a6ca-3ee5-4ded-92cb-c22ccb38e5c1"
            i += 1
            Me(i).GUID = "7be9fbbd-71dd-437a-a4b0-5ad9344649c9"
            i += 1
            Me(i).GUID = "9f1ea236-c30c-4972-be20-09eb0320ce11"
            i += 1
            Me(i).GUID = "e8e2256e-2d57-4742-9418-6fdc9fd5cdba"
            i += 1
            Me(i).GUID = "26819797-bf2d-41aa-a4b2-8c554459025d"
            i += 1
            Me(i).GUID = "4be230c9-c1d0-415f-a46d-8483cd2e785c"
            i += 1
            Me(i).GUID = "c1b63f72-3252-4ba8-808a-197986ece532"
            i += 1
            Me(i).GUID = "602de73d-eb79-43fe-a9c5-7d506cc61e56"
            i += 1
            Me(i).GUID = "73d6e53d-52c3-48b9-961e-4a279e4ce03e"
            i += 1
            Me(i).GUID = "c7a4e9fe-3889-4704-b513-e251d52aec38"
            i += 1
            Me(i).GUID = "d115792f-c0ca-450d-84bc-cf0c6a5db848"
            i += 1
            Me(i).GUID = "d367fc20-284e-42a1-ad9f-ac798ab417d5"
            i += 1
            Me(i).GUID = "5b3683b4-e361-485e-b31f-7d712138fe78"
            i += 1
            Me(i).GUID = "6c9f078a-09f8-4e81-9f45-d369e95bbbde"
            i += 1
            Me(i).GUID = "d0599b11-b4dc-4c98-84cc-e39a44e5c08d"
            i += 1
            Me(i).GUID = "c87be10f-ff36-490e-8148-3e4134d1609e"
            i += 1
            Me(i).GUID = "bd6e17ab-5881-4007-b3f6-7c3538c40edc"
            i += 1
            ' This is the 62nd GUID, written to index 61, the last row ("intercapedine chiusa s=50
            ' mm T=200"). It is not followed by an increment, and i is reset below.
            Me(i).GUID = "fb66f903-ecc4-4ca8-90b0-412e825420c5"

            ' The running thickness starts at 0 (the Single default). The loop raises it by 0.01
            ' before each use.
            Dim s As Single

            ' Count - 20 is 62 - 20 = 42, the index of the first air-gap row ("s=10 mm T=40").
            ' This holds only while the 20 air-gap rows are the last ones added.
            i = Me.Count - 20

            ' The loop reuses i, starting from the 42 set just above, and visits all 20 air-gap
            ' rows.
            For i = i To Me.Count - 1
                ' Trace: row 42 gets 0.01, row 43 gets 0.02, and so on up to row 46, which gets
                ' 0.05. That matches s=10 through s=50 mm in each group's names.
                s += 0.01
                Me(i).spessore = s
                ' The tolerance is needed because adding 0.01 five times in Single precision need
                ' not land exactly on 0.05, so an equality test could miss the reset. The reset
                ' comes after the assignment. The fifth row of each group therefore keeps about
                ' 0.05, and the next group restarts from exactly 0 and gets 0.01. That happens
                ' four times: rows 42–46, 47–51, 52–56 and 57–61.
                If Math.Abs(s - 0.05) < 0.001 Then s = 0
            Next

        End Sub

    End Class

End Namespace
