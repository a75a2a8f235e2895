Imports System.Xml

Namespace VerificheDiLegge

    ''' <summary>
    ''' A check on a share of items with two limits (e.g. natural lighting of the rooms of a unit:
    ''' passed when at least Percentuale % of the rooms pass the first limit and at least
    ''' Percentuale2 % pass the second one).
    ''' </summary>
    <Serializable>
    Public Class clVerificaDoppiaPercentuale
        Inherits clVerificaDoppia

        Public Property Percentuale As Double = 50
        Public Property Percentuale2 As Double = 95

        Private Shared Function Quota(elementi As List(Of clElementoVerificatoDoppio), passa As Func(Of clElementoVerificatoDoppio, Boolean)) As Double
            Dim contati = elementi.Where(Function(x) x.VerificaOK).ToList
            If contati.Count = 0 Then Return 0
            Return contati.Where(passa).Count / contati.Count * 100
        End Function

        ''' <summary>
        ''' Share (%) of the counted items passing the first limit.
        ''' </summary>
        Public ReadOnly Property PercentualeVerificati As Double
            Get
                If ElementiVerificati Is Nothing Then Return 0
                Return Quota(ElementiVerificati, Function(x) x.Verificato)
            End Get
        End Property

        ''' <summary>
        ''' Share (%) of the counted items passing the second limit.
        ''' </summary>
        Public ReadOnly Property PercentualeVerificati2 As Double
            Get
                If ElementiVerificati Is Nothing Then Return 0
                Return Quota(ElementiVerificati, Function(x) x.Verificato2)
            End Get
        End Property

        Public Shadows ReadOnly Property Verificata As Boolean
            Get
                If ElementiVerificati Is Nothing Then Return False
                Return PercentualeVerificati >= Percentuale
            End Get
        End Property

        Public ReadOnly Property Verificata2 As Boolean
            Get
                If ElementiVerificati Is Nothing Then Return False
                Return PercentualeVerificati2 >= Percentuale2
            End Get
        End Property

        Protected Overrides Sub FromXml(reader As XmlReader)
            On Error Resume Next
            MyBase.FromXml(reader)
            If reader.Name = "p" Then Percentuale = XmlConvert.ToDouble(reader.ReadElementString("p"))
            If reader.Name = "p2" Then Percentuale2 = XmlConvert.ToDouble(reader.ReadElementString("p2"))
        End Sub

        Protected Overrides Sub ToXml(writer As XmlWriter)
            On Error Resume Next
            MyBase.ToXml(writer)
            writer.WriteElementString("p", XmlConvert.ToString(Percentuale))
            writer.WriteElementString("p2", XmlConvert.ToString(Percentuale2))
        End Sub

    End Class

End Namespace
