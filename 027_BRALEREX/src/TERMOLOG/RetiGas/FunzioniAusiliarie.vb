Namespace TERMOLOG.RetiGas
''' <summary> Calcolo della rete gas: portate, diametri, velocità e perdite di carico (mbar) dal contatore a ogni apparecchio </summary>
Public Module FunzioniAusiliarie

    ''' <summary> Accelerazione di gravità [m/s²] </summary>
    Private Const g As Double = 9.81

    ''' <summary> Elementi terminali della rete: gli apparecchi utilizzatori </summary>
    Public Function IsUtilizzatore(ByVal e As tElemento) As Boolean
        Return TypeOf e Is tCaldaia
    End Function

    ''' <summary> Calcola l'albero che parte dal contatore (nodo radice) </summary>
    Public Sub Calcola(ByVal radice As TreeNode, ByVal perditeColebrook As Boolean)
        Dim ctr As tContatore = radice.Tag
        Dim gas As c_gas = ctr.gas
        ctr.P2 = ctr.pressioneErogazione
        ctr.P1 = ctr.pressioneErogazione
        ctr.dP = 0
        If ctr.vlim = 0 Then ctr.vlim = 5
        CalcolaPortate(radice, gas)
        For Each n As TreeNode In radice.Nodes
            CalcolaTratto(n, ctr, gas, perditeColebrook, True)
        Next
        ' Se un apparecchio supera la perdita ammessa si aumenta il diametro del tratto che perde di più sul suo percorso
        For giro As Integer = 1 To 50
            Dim aumentato As Boolean = False
            For Each p As List(Of TreeNode) In Percorsi(radice)
                Dim u As tCaldaia = TryCast(p.Last.Tag, tCaldaia)
                If u Is Nothing OrElse u.dPMax <= 0 OrElse u.dP < u.dPMax Then Continue For
                For Each n As TreeNode In p.Skip(1).OrderByDescending(Function(x) CType(x.Tag, tElemento).dPd + CType(x.Tag, tElemento).dPl)
                    If AumentaDiametro(n.Tag) Then aumentato = True : Exit For
                Next
            Next
            If Not aumentato Then Exit For
            For Each n As TreeNode In radice.Nodes
                CalcolaTratto(n, ctr, gas, perditeColebrook, False)
            Next
        Next
    End Sub

    ''' <summary> Portata di ogni elemento: quella dell'apparecchio, o la somma delle portate a valle </summary>
    Private Function CalcolaPortate(ByVal nodo As TreeNode, ByVal gas As c_gas) As Double
        Dim e As tElemento = nodo.Tag
        If IsUtilizzatore(e) Then
            Dim u As tCaldaia = e
            If u.Hgas = 0 AndAlso gas IsNot Nothing Then u.Hgas = gas.Hi
            e.Q = u.portata_utilizzatore
        Else
            e.Q = 0
            For Each n As TreeNode In nodo.Nodes
                e.Q += CalcolaPortate(n, gas)
            Next
        End If
        Return e.Q
    End Function

    Private Sub CalcolaTratto(ByVal nodo As TreeNode, ByVal monte As tElemento, ByVal gas As c_gas, ByVal perditeColebrook As Boolean, ByVal scegli As Boolean)
        Dim e As tElemento = nodo.Tag
        If IsUtilizzatore(e) Then
            e.Di = monte.Di : e.diaMat = monte.diaMat : e.V = monte.V
            e.dPd = 0 : e.dPl = 0 : e.dPh = 0
        Else
            If scegli OrElse e.diaMat Is Nothing Then
                ' Diametro minimo per restare sotto la velocità limite del contatore
                Dim vlim As Double = RadiceVlim(nodo)
                Dim dmin As Double = 1000 * Math.Sqrt(4 * e.Q / 3600 / (Math.PI * vlim))
                Dim d As tElemento.c_diamat = e.ScegliDiametro(dmin)
                If d IsNot Nothing Then e.diaMat = d
                ' Un pezzo speciale senza diametri propri ha il diametro del tratto a monte
                If e.diaMat Is Nothing Then e.diaMat = monte.diaMat
            End If
            If e.diaMat IsNot Nothing Then e.Di = e.diaMat.Di
            e.epsilon = If(e.diaMat Is Nothing, 0, If(e.tuboUsato, e.diaMat.epsilonUsato, e.diaMat.epsilon))
            Dim ro As Double = gas.roS
            e.V = If(e.Di > 0, e.Q / 3600 / (Math.PI * (e.Di / 2000) ^ 2), 0)
            e.Re = e.V * e.Di / 1000 / gas.nu
            e.lambda = If(e.Re > 0, Lambda(e.epsilon, e.Di, e.Re, Not perditeColebrook), 0)
            Dim L As Double = Lunghezza(e)
            Dim dz As Double = Dislivello(e)
            e.dPd = If(e.Di > 0, e.lambda * L / (e.Di / 1000) * ro * e.V ^ 2 / 200, 0)
            e.dPl = e.k * ro * e.V ^ 2 / 200
            ' Il gas più leggero dell'aria guadagna pressione salendo
            e.dPh = g * dz * (ro - c_gas.roAria) / 100
            e.Leq = If(e.lambda > 0, e.Di / 1000 * e.k / e.lambda, 0)
        End If
        e.P1 = monte.P2
        e.P2 = e.P1 - e.dPd - e.dPl - e.dPh
        e.dP = monte.dP + e.dPd + e.dPl + e.dPh
        For Each n As TreeNode In nodo.Nodes
            CalcolaTratto(n, e, gas, perditeColebrook, scegli)
        Next
    End Sub

    Private Function RadiceVlim(ByVal nodo As TreeNode) As Double
        Do While nodo.Parent IsNot Nothing
            nodo = nodo.Parent
        Loop
        Return CType(nodo.Tag, tContatore).vlim
    End Function

    ''' <summary> Passa al diametro ammesso successivo; False se è già il massimo </summary>
    Private Function AumentaDiametro(ByVal e As tElemento) As Boolean
        If e.diaMat Is Nothing OrElse IsUtilizzatore(e) Then Return False
        Dim d As tElemento.c_diamat = e.ScegliDiametro(e.diaMat.Di + 0.001)
        If d Is Nothing OrElse d.Di <= e.diaMat.Di Then Return False
        e.diaMat = d
        Return True
    End Function

    Public Function Lunghezza(ByVal e As tElemento) As Double
        Select Case True
            Case TypeOf e Is tTubo : Return CType(e, tTubo).Lunghezza
            Case TypeOf e Is tVerso : Return CType(e, tVerso).Lunghezza
            Case TypeOf e Is tPassante : Return CType(e, tPassante).Lunghezza
            Case TypeOf e Is tTpassante : Return CType(e, tTpassante).Lunghezza
            Case TypeOf e Is tCPassante : Return CType(e, tCPassante).Lunghezza
        End Select
        Return 0
    End Function

    Public Function Dislivello(ByVal e As tElemento) As Double
        Select Case True
            Case TypeOf e Is tTubo : Return CType(e, tTubo).dZ
            Case TypeOf e Is tVerso : Return CType(e, tVerso).dZ
            Case TypeOf e Is tPassante : Return CType(e, tPassante).dZ
            Case TypeOf e Is tTpassante : Return CType(e, tTpassante).dZ
            Case TypeOf e Is tCPassante : Return CType(e, tCPassante).dZ
        End Select
        Return 0
    End Function

    ''' <summary> Fattore d'attrito: formula della norma (tubo liscio + scabro) oppure Colebrook-White </summary>
    Public Function Lambda(ByVal epsilon As Double, ByVal Di As Double, ByVal Re As Double, ByVal modolambdanorma As Boolean) As Double
        If Re < 2300 Then Return 64 / Re
        If modolambdanorma Then Return 0.0072 + 0.612 / Re ^ 0.35 + 0.000029 * Re ^ 0.109 / (Di / 1000)
        Dim lam As Double = 0.5, passo As Double = 0.5, diff As Double
        Do
            diff = 1 / Math.Sqrt(lam) + 2 * Math.Log10(2.51 / (Re * Math.Sqrt(lam)) + epsilon / (3.71 * Di))
            passo /= 2
            lam += If(diff > 0, passo, -passo)
        Loop While Math.Abs(diff) >= 0.000001 AndAlso passo > 1.0E-15
        Return lam
    End Function

    ''' <summary> Percorsi dal contatore a ogni apparecchio, come liste di nodi (per le relazioni) </summary>
    Public Function Percorsi(ByVal radice As TreeNode) As List(Of List(Of TreeNode))
        Dim ris As New List(Of List(Of TreeNode))
        Percorsi(radice, New List(Of TreeNode), ris)
        Return ris
    End Function

    Private Sub Percorsi(ByVal nodo As TreeNode, ByVal strada As List(Of TreeNode), ByVal ris As List(Of List(Of TreeNode)))
        Dim s As New List(Of TreeNode)(strada)
        s.Add(nodo)
        If IsUtilizzatore(nodo.Tag) Then ris.Add(s)
        For Each n As TreeNode In nodo.Nodes
            Percorsi(n, s, ris)
        Next
    End Sub
End Module
End Namespace
