' Holds seventy Double values as auto-properties with no logic of its own, so a single object can
' carry a whole set of computed results between callers. Clone is the only behaviour: it builds a
' fresh instance and copies every property into it one by one. All properties are Double value
' types, so the copy and the source share no state, and later changes to one never show in the
' other.
Namespace TERMOLOG.CanneFumarie
Public Class cl_calcola_risultati
    Implements ICloneable
    ''' <summary>
    ''' Each property here is a plain auto-property with no validation or range checks. Whatever a
    ''' caller assigns, including NaN or infinities, is stored and copied as is.
    ''' </summary>
    Public Property R As Double
    Public Property PL As Double
    Public Property eta As Double
    Public Property lambda As Double
    Public Property Cp As Double
    Public Property Pr As Double
    Public Property rom As Double
    Public Property wm As Double
    Public Property Re As Double
    Public Property Psi As Double
    Public Property PsiLiscio As Double
    Public Property NU As Double
    Public Property alfa_i As Double
    Public Property alfa_a As Double
    Public Property k As Double
    Public Property KK As Double
    Public Property Te As Double
    Public Property Tm As Double
    Public Property Too As Double
    Public Property Tp As Double
    Public Property PH As Double
    Public Property PB As Double
    Public Property PF As Double
    Public Property PZ As Double
    Public Property PZmax As Double
    Public Property Tiob As Double
    Public Property Tirb As Double
    Public Property PG As Double
    Public Property PE As Double
    Public Property PRR As Double
    Public Property wb As Double

    ''' <summary>
    ''' Properties declared from here down are also copied by Clone. Any new property must get its
    ''' own assignment line there, or its clones will silently hold 0.
    ''' </summary>
    Public Property TL As Double
    Public Property roL As Double
    Public Property PWO As Double
    Public Property PWOmin As Double
    Public Property PLL As Double
    Public Property PZE As Double
    Public Property TG As Double
    Public Property PZO As Double
    Public Property PZOmin As Double
    Public Property PZOE As Double
    Public Property PZOEmin As Double
    Public Property PZexcess As Double
    Public Property PZVexcess As Double
    Public Property PZeMax As Double
    Public Property PWMax As Double
    Public Property wmbv As Double
    Public Property ReBVj As Double
    Public Property NuBVj As Double
    Public Property PrBVj As Double
    Public Property kminBVj As Double
    Public Property alfa_iBVj As Double
    Public Property alfa_aBVj As Double
    Public Property alfa_aVj As Double
    Public Property NuVj As Double
    Public Property NuBV As Double
    Public Property KVj As Double
    Public Property KminVj As Double
    Public Property KBVj As Double
    Public Property alfa_iVj As Double
    Public Property NuaVj As Double
    Public Property NuiBVj As Double
    Public Property Toj As Double
    Public Property Ej As Double
    Public Property TeBj As Double
    Public Property PHB As Double
    Public Property PRB As Double
    Public Property TeB As Double
    Public Property TmB As Double
    Public Property ToB As Double
    ''' <summary>
    ''' Returns an independent copy typed as Object, so callers cast it back to
    ''' cl_calcola_risultati. The copy is made by explicit per-property assignment, which covers all
    ''' seventy properties declared above.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        ' A new instance starts with every Double at 0. Any property left out of the assignments
        ' below would read 0 on the copy, not the source value.
        Dim c As New cl_calcola_risultati
        ' The order of assignments does not matter, because the setters are independent
        ' auto-properties with no side effects.
        c.TeB = Me.TeB
        c.ToB = Me.ToB
        c.TmB = Me.TmB
        c.PHB = Me.PHB
        c.PRB = Me.PRB
        c.alfa_a = Me.alfa_a
        c.alfa_i = Me.alfa_i
        c.Cp = Me.Cp
        c.eta = Me.eta
        c.k = Me.k
        c.KK = Me.KK
        c.lambda = Me.lambda
        c.NU = Me.NU
        c.PB = Me.PB
        c.PE = Me.PE
        c.PF = Me.PF
        c.PG = Me.PG
        c.PH = Me.PH
        c.PL = Me.PL
        c.Pr = Me.Pr
        c.PRR = Me.PRR
        c.Psi = Me.Psi
        c.PsiLiscio = Me.PsiLiscio
        c.PZ = Me.PZ
        c.PZmax = Me.PZmax
        c.R = Me.R
        c.Re = Me.Re
        c.rom = Me.rom
        c.Te = Me.Te
        c.Tiob = Me.Tiob
        c.Tm = Me.Tm
        c.Too = Me.Too
        c.Tp = Me.Tp
        c.wb = Me.wb
        c.wm = Me.wm
        c.TL = Me.TL
        c.roL = Me.roL
        c.PWO = Me.PWO
        c.PWOmin = Me.PWOmin
        c.PLL = Me.PLL
        c.PZE = Me.PZE
        c.TG = Me.TG
        c.PZO = Me.PZO
        c.PZOmin = Me.PZOmin
        c.PZOE = Me.PZOE
        c.PZOEmin = Me.PZOEmin
        c.PZexcess = Me.PZexcess
        c.PZVexcess = Me.PZVexcess
        c.PZeMax = Me.PZeMax
        c.PWMax = Me.PWMax
        c.wmbv = Me.wmbv
        c.ReBVj = Me.ReBVj
        c.NuBVj = Me.NuBVj
        c.PrBVj = Me.PrBVj
        c.kminBVj = Me.kminBVj
        c.alfa_iBVj = Me.alfa_iBVj
        c.alfa_aBVj = Me.alfa_aBVj
        c.alfa_aVj = Me.alfa_aVj
        c.NuVj = Me.NuVj
        c.NuBV = Me.NuBV
        c.KVj = Me.KVj
        c.KminVj = Me.KminVj
        c.KBVj = Me.KBVj
        c.alfa_iVj = Me.alfa_iVj
        c.NuaVj = Me.NuaVj
        c.NuiBVj = Me.NuiBVj
        c.Toj = Me.Toj
        c.Ej = Me.Ej
        c.TeBj = Me.TeBj
        c.Tirb = Me.Tirb
        ' The result is a new object with no references back to Me, so it can be changed without
        ' affecting the original.
        Return c
    End Function

End Class
End Namespace
