' Holds twelve Single values and converts them to and from a small XML fragment. WriteXml emits a
' "ch" element with one child for each nonzero property, in a fixed order. ReadXml consumes that
' fragment, checking each child name in the same order and leaving any absent property at its
' current value. Both methods run under On Error Resume Next, so a failing statement is skipped
' instead of raised. Numbers travel as text through Str and Val, which always use a period as the
' decimal separator, whatever the culture.
Imports System.Xml.Serialization
Namespace Edificio
<Serializable()> _
Public Class clDispersione_OUTPUT_PRO_H


    Public Property btrx As Single
    Public Property Fi As Single
    Public Property DeltaTetaEquivalente As Single
    Public Property Hd As Single
    Public Property Hg As Single
    Public Property Htiu As Single
    Public Property H As Single
    Public Property Htue As Single
    Public Property Ha As Single
    Public Property Hu As Single
    Public Property Fiw As Single
    Public Property Hw As Single

    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader)

        On Error Resume Next

        ' An empty wrapper such as "<ch />" holds no values, so the reader is moved past it and
        ' every property keeps its current value.
        If (reader.Name = "ch" Or reader.Name = "clDispersione_OUTPUT_PRO_H") AndAlso reader.IsEmptyElement Then
            reader.Read()
            Exit Sub
        End If
        ' The wrapper is accepted under either name. If the reader is already on a child, no start
        ' tag is consumed.
        If reader.Name = "ch" Or reader.Name = "clDispersione_OUTPUT_PRO_H" Then reader.ReadStartElement()

        'btr_x
        If reader.Name = "btrx" Then
            ' Str writes non-negative numbers with a leading space, and Val ignores it: " 1.5"
            ' reads back as 1.5. Text that is not numeric reads as 0.
            Me.btrx = Val(reader.ReadElementString("btrx"))
        End If


        'Fi
        If reader.Name = "Fi" Then
            Me.Fi = Val(reader.ReadElementString("Fi"))
        End If

        'd
        If reader.Name = "d" Or reader.Name = "DeltaTetaEquivalente" Then
            ' Both names are accepted, but WriteXml only ever writes "d". The unnamed
            ' ReadElementString reads whichever of the two is current.
            Me.DeltaTetaEquivalente = Val(reader.ReadElementString())
        End If


        'Hd
        If reader.Name = "Hd" Then
            Me.Hd = Val(reader.ReadElementString("Hd"))
        End If

        'Hg
        If reader.Name = "Hg" Then
            Me.Hg = Val(reader.ReadElementString("Hg"))
        End If

        'Htiu:
        If reader.Name = "Htiu" Then
            Me.Htiu = Val(reader.ReadElementString("Htiu"))
        End If

        'H
        If reader.Name = "H" Then
            Me.H = Val(reader.ReadElementString("H"))
        End If

        'Htue
        If reader.Name = "Htue" Then
            Me.Htue = Val(reader.ReadElementString("Htue"))
        End If


        'Ha
        If reader.Name = "Ha" Then
            Me.Ha = Val(reader.ReadElementString("Ha"))
        End If


        'Hu
        If reader.Name = "Hu" Then
            Me.Hu = Val(reader.ReadElementString("Hu"))
        End If


        'Fiw
        If reader.Name = "Fiw" Then
            Me.Fiw = Val(reader.ReadElementString("Fiw"))
        End If


        'Hw
        If reader.Name = "Hw" Then
            Me.Hw = Val(reader.ReadElementString("Hw"))
        End If


        ' This closes the wrapper opened above. Children must follow the order of the checks,
        ' because each check only looks at the current node.
        reader.ReadEndElement()

    End Sub

    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter)

        On Error Resume Next

        ' The wrapper is always "ch", never the class name, although the reader accepts both.
        writer.WriteStartElement("ch")

        'btrx
        If Me.btrx <> 0 Then
            ' Zero values are omitted. A reader starting from a new object leaves them at 0, so
            ' the value still round-trips.
            writer.WriteElementString("btrx", Str(Me.btrx))
        End If

        'Fi
        If Me.Fi <> 0 Then
            writer.WriteElementString("Fi", Str(Me.Fi))
        End If

        'd
        If Me.DeltaTetaEquivalente <> 0 Then
            writer.WriteElementString("d", Str(Me.DeltaTetaEquivalente))
        End If


        'Hd
        If Me.Hd <> 0 Then
            writer.WriteElementString("Hd", Str(Me.Hd))
        End If

        'Hg
        If Me.Hg <> 0 Then
            writer.WriteElementString("Hg", Str(Me.Hg))
        End If

        'Htiu
        If Me.Htiu <> 0 Then
            writer.WriteElementString("Htiu", Str(Me.Htiu))
        End If


        'H
        If Me.H <> 0 Then
            writer.WriteElementString("H", Str(Me.H))
        End If

        'Htue
        If Me.Htue <> 0 Then
            writer.WriteElementString("Htue", Str(Me.Htue))
        End If

        'Ha
        If Me.Ha <> 0 Then
            writer.WriteElementString("Ha", Str(Me.Ha))
        End If

        'Hu
        If Me.Hu <> 0 Then
            writer.WriteElementString("Hu", Str(Me.Hu))
        End If

        'Fiw
        If Me.Fiw <> 0 Then
            writer.WriteElementString("Fiw", Str(Me.Fiw))
        End If

        'Hw
        If Me.Hw <> 0 Then
            writer.WriteElementString("Hw", Str(Me.Hw))
        End If

        ' If every property is zero, the wrapper has no content and is typically written as an
        ' empty element, which matches the first branch of ReadXml.
        writer.WriteEndElement()

    End Sub

End Class

End Namespace
