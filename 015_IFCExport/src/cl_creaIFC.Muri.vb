Imports devDept.Geometry
Imports GeometryGym.Ifc
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.ElementiGrafici

Partial Public Class cl_creaIFC
    ''' <summary>
    ''' Parete rettangolare lunghezza x spessore in coordinate locali, estrusa per altezza (CreateWallAB).
    ''' Allineata all'interno: profilo ribaltato sull'altra faccia; altrimenti la faccia di riferimento resta sull'asse.
    ''' </summary>
    Public Function CreateWall(host As IfcProduct, name As String, lunghezza As Double, spessore As Double, altezza As Double, posizione As Point3D, direzione As Vector3D, strato As Opaca, punti As List(Of Point2D), agreement As Boolean, interno As Boolean, tipologia As String) As IfcWall
        Dim base As New List(Of Point3D) From {New Point3D(0, 0, 0), New Point3D(lunghezza, 0, 0), New Point3D(lunghezza, spessore, 0), New Point3D(0, spessore, 0), New Point3D(0, 0, 0)}
        Dim wall = CreateWallAB(host, name, base, lunghezza, spessore, altezza, posizione, direzione, strato, punti, agreement, If(interno, Struttura.E_TIPO_ALLINEAMENTO.E_SINISTRA, Struttura.E_TIPO_ALLINEAMENTO.E_DESTRA))
        wall.ObjectType = tipologia
        Return wall
    End Function

    ''' <summary>
    ''' Parete col profilo laterale (x lungo la parete, z altezza): con clipping il profilo taglia la sommità.
    ''' </summary>
    Public Function CreateWall(host As IfcProduct, name As String, profilo As List(Of Point3D), lunghezza As Double, spessore As Double, altezza As Double, posizione As Point3D, direzione As Vector3D, strato As Opaca, punti As List(Of Point2D), agreement As Boolean, interno As Boolean, clipping As Boolean, tipologia As String) As IfcWall
        If clipping Then punti = profilo.Select(Function(p) New Point2D(p.X, p.Z)).ToList()
        Return CreateWall(host, name, lunghezza, spessore, altezza, posizione, direzione, strato, punti, agreement, interno, tipologia)
    End Function

    ''' <summary>
    ''' Solaio sul contorno dato (CreateSlabAB senza fori); soffitto verso l'esterno = copertura.
    ''' </summary>
    Public Function CreateSlab(host As IfcProduct, name As String, punti As List(Of Point3D), spessore As Double, strato As Opaca, estradosso As Boolean, soffitto As Boolean) As IfcSlab
        Dim slab = CreateSlabAB(host, name, punti, Nothing, spessore, strato, estradosso)
        If soffitto AndAlso slab IsNot Nothing Then slab.PredefinedType = IfcSlabTypeEnum.ROOF
        Return slab
    End Function
End Class
