Namespace CASACLIMA
    ''' <summary>
    ''' The piece of clCASACLIMA with the two interface members its declaration names (ICloneable and
    ''' IXmlSerializable), written as its sections write theirs: the copy clones every section, and no
    ''' schema is supplied.
    ''' </summary>
    Partial Public Class clCASACLIMA

        Public Function Clone() As Object Implements System.ICloneable.Clone
            Dim copia As clCASACLIMA = DirectCast(Me.MemberwiseClone(), clCASACLIMA)
            copia.datiOggetto = DirectCast(Me.datiOggetto.Clone(), clCASACLIMADatiOggetto)
            copia.stratigrafie = DirectCast(Me.stratigrafie.Clone(), clCASACLIMAStratigrafie)
            copia.finestre = DirectCast(Me.finestre.Clone(), clCASACLIMAFinestre)
            copia.fabbisognoRiscaldamento = DirectCast(Me.fabbisognoRiscaldamento.Clone(), clCASACLIMAFabbisognoRiscaldamento)
            copia.fabbisognoRaffrescamento = DirectCast(Me.fabbisognoRaffrescamento.Clone(), clCASACLIMAFabbisognoRaffrescamento)
            copia.impianti = DirectCast(Me.impianti.Clone(), clCASACLIMAImpianti)
            copia.co2 = DirectCast(Me.co2.Clone(), clCASACLIMACo2)
            Return copia
        End Function

        Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
            Return Nothing
        End Function
    End Class
End Namespace
