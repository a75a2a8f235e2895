' Holds a set of Double results, each split into Risc and Raff variants, plus twelve-slot arrays,
' and moves them to and from XML. Azzero sets every scalar and every array slot back to zero.
' WriteXml writes only the non-zero values, in a fixed order. ReadXml reads them back in that same
' order into the current instance and never resets anything first. Because zeros are not written,
' a value missing from the XML keeps whatever the object already held, which is zero on a new or
' Azzero-cleared instance.
Imports System.Xml
Namespace Edificio
<System.Serializable()> _
Public Class clZNR_Serra_OUTPUT_INV

    ''' <summary>
    ''' Clears every scalar and all twelve slots of each public array. With On Error Resume Next, a
    ''' failing statement, such as clearing an array that has been replaced by Nothing or by a
    ''' shorter one, is skipped and the remaining resets still run.
    ''' </summary>
    Public Sub Azzero()
        On Error Resume Next

        Me.Btr_x_Risc_2013 = 0
        Me.Btr_x_Raff_2013 = 0
        Me.Htue = 0
        Me.Hvue_Risc_2013 = 0
        Me.Hvue_Raff_2013 = 0
        Me.Hue_Risc_2013 = 0
        Me.Hue_Raff_2013 = 0

        Me.Htiu = 0
        Me.Hviu_Risc_2013 = 0
        Me.Hviu_Raff_2013 = 0
        Me.Hiu_Risc_2013 = 0
        Me.Hiu_Raff_2013 = 0

        Me.Hu_Risc_2013 = 0
        Me.Hu_Raff_2013 = 0


        ' Clearing 12 elements from index 0 covers the whole array, because an upper bound of 11
        ' gives slots 0 through 11.
        Array.Clear(Me.Qr_Risc_2013, 0, 12)

        Array.Clear(Me.Qr_Raff_2013, 0, 12)


        Array.Clear(Me.Qsol_i_risc, 0, 12)
        Array.Clear(Me.Qsol_e_risc, 0, 12)

        Array.Clear(Me.TetaU_Risc, 0, 12)


        Array.Clear(Me.coeff_Sse_i_Risc, 0, 12)


        Array.Clear(Me.Qsol_i_raff, 0, 12)
        Array.Clear(Me.Qsol_e_raff, 0, 12)

        Array.Clear(Me.TetaU_Raff, 0, 12)

        Array.Clear(Me.coeff_Sse_i_Raff, 0, 12)


        Array.Clear(Me.coeff_Sse_e, 0, 12)

        Array.Clear(Me.Temperatura_MediaMensile_Interna, 0, 12)

    End Sub

    ''' <summary>
    ''' The scalar properties only pass values through to their backing fields, with no validation
    ''' or change notification.
    ''' </summary>
    Dim _Btr_x_Risc_2013 As Double
    Public Property Btr_x_Risc_2013() As Double
        Get
            Return _Btr_x_Risc_2013
        End Get
        Set(ByVal Value As Double)
            _Btr_x_Risc_2013 = Value
        End Set
    End Property

    Dim _Btr_x_Raff_2013 As Double
    Public Property Btr_x_Raff_2013() As Double
        Get
            Return _Btr_x_Raff_2013
        End Get
        Set(ByVal Value As Double)
            _Btr_x_Raff_2013 = Value
        End Set
    End Property

    Dim _Htue As Double
    Public Property Htue() As Double
        Get
            Return _Htue
        End Get
        Set(ByVal Value As Double)
            _Htue = Value
        End Set
    End Property

    Dim _Hvue_Risc_2013 As Double
    Public Property Hvue_Risc_2013() As Double
        Get
            Return _Hvue_Risc_2013
        End Get
        Set(ByVal Value As Double)
            _Hvue_Risc_2013 = Value
        End Set
    End Property

    Dim _Hvue_Raff_2013 As Double
    Public Property Hvue_Raff_2013() As Double
        Get
            Return _Hvue_Raff_2013
        End Get
        Set(ByVal Value As Double)
            _Hvue_Raff_2013 = Value
        End Set
    End Property

    Dim _Hue_Risc_2013 As Double
    Public Property Hue_Risc_2013() As Double
        Get
            Return _Hue_Risc_2013
        End Get
        Set(ByVal Value As Double)
            _Hue_Risc_2013 = Value
        End Set
    End Property

    Dim _Hue_Raff_2013 As Double
    Public Property Hue_Raff_2013() As Double
        Get
            Return _Hue_Raff_2013
        End Get
        Set(ByVal Value As Double)
            _Hue_Raff_2013 = Value
        End Set
    End Property

    Dim _Htiu As Double
    Public Property Htiu() As Double
        Get
            Return _Htiu
        End Get
        Set(ByVal Value As Double)
            _Htiu = Value
        End Set
    End Property

    Dim _Hviu_Risc_2013 As Double
    Public Property Hviu_Risc_2013() As Double
        Get
            Return _Hviu_Risc_2013
        End Get
        Set(ByVal Value As Double)
            _Hviu_Risc_2013 = Value
        End Set
    End Property

    Dim _Hviu_Raff_2013 As Double
    Public Property Hviu_Raff_2013() As Double
        Get
            Return _Hviu_Raff_2013
        End Get
        Set(ByVal Value As Double)
            _Hviu_Raff_2013 = Value
        End Set
    End Property

    Dim _Hiu_Risc_2013 As Double
    Public Property Hiu_Risc_2013() As Double
        Get
            Return _Hiu_Risc_2013
        End Get
        Set(ByVal Value As Double)
            _Hiu_Risc_2013 = Value
        End Set
    End Property

    Dim _Hiu_Raff_2013 As Double
    Public Property Hiu_Raff_2013() As Double
        Get
            Return _Hiu_Raff_2013
        End Get
        Set(ByVal Value As Double)
            _Hiu_Raff_2013 = Value
        End Set
    End Property

    Dim _Hu_Risc_2013 As Double
    Public Property Hu_Risc_2013() As Double
        Get
            Return _Hu_Risc_2013
        End Get
        Set(ByVal Value As Double)
            _Hu_Risc_2013 = Value
        End Set
    End Property

    Dim _Hu_Raff_2013 As Double
    Public Property Hu_Raff_2013() As Double
        Get
            Return _Hu_Raff_2013
        End Get
        Set(ByVal Value As Double)
            _Hu_Raff_2013 = Value
        End Set
    End Property

    ''' <summary>
    ''' The arrays are public fields with upper bound 11, so callers write slots directly. Slot k is
    ''' serialized as the field name with k appended.
    ''' </summary>
    Public Qr_Risc_2013(11) As Double

    Public Qr_Raff_2013(11) As Double


    Public Qsol_i_risc(11) As Double
    Public Qsol_e_risc(11) As Double

    Public TetaU_Risc(11) As Double

    Public coeff_Sse_i_Risc(11) As Double


    Public Qsol_i_raff(11) As Double
    Public Qsol_e_raff(11) As Double

    Public TetaU_Raff(11) As Double

    Public coeff_Sse_i_Raff(11) As Double


    Public coeff_Sse_e(11) As Double


    ''' <summary>
    ''' WriteXml writes this array under the short prefix TMI, and ReadXml accepts both that prefix
    ''' and the full field name.
    ''' </summary>
    Public Temperatura_MediaMensile_Interna(11) As Double

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Expects the reader to be positioned on the clZNR_Serra_OUTPUT_INV start element; on any
    ''' other node it does nothing. Each name is tested only once, in the order WriteXml uses, so an
    ''' element that appears out of this order is not consumed by its own test.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As XmlReader)
        ' Any exception, such as ReadEndElement meeting an unexpected node, moves on to the next
        ' statement instead of reaching the caller.
        On Error Resume Next

        If reader.Name = "clZNR_Serra_OUTPUT_INV" Then
            ' A self-closing element carries no children, so the reader is advanced past it and
            ' every value is left as it was.
            If reader.IsEmptyElement Then
                reader.Read()
                Exit Sub
            End If
            reader.ReadStartElement("clZNR_Serra_OUTPUT_INV")

            ' Elements under names without the _Risc/_Raff suffix, such as this one and Hvue, Hue,
            ' Hviu, Hiu and Hu below, are read only so the reader moves past them. Their contents
            ' are discarded.
            If reader.Name = "Btr_x_2012" Then
                reader.ReadElementString("Btr_x_2012")
            End If

            If reader.Name = "Btr_x_Risc_2013" Then
                ' Val matches Str on the write side: both use a period as the decimal separator
                ' whatever the culture, and Val skips the leading space that Str adds. For
                ' example, Str(2.5) gives " 2.5" and Val(" 2.5") gives 2.5. Text that is not
                ' numeric gives 0.
                Me.Btr_x_Risc_2013 = Val(reader.ReadElementString("Btr_x_Risc_2013"))
            End If


            If reader.Name = "Btr_x_Raff_2013" Then
                Me.Btr_x_Raff_2013 = Val(reader.ReadElementString("Btr_x_Raff_2013"))
            End If

            If reader.Name = "Htue" Then
                Me.Htue = Val(reader.ReadElementString("Htue"))
            End If

            If reader.Name = "Hvue" Then
                reader.ReadElementString("Hvue")
            End If

            If reader.Name = "Hvue_Risc_2013" Then
                Me.Hvue_Risc_2013 = Val(reader.ReadElementString("Hvue_Risc_2013"))
            End If

            If reader.Name = "Hvue_Raff_2013" Then
                Me.Hvue_Raff_2013 = Val(reader.ReadElementString("Hvue_Raff_2013"))
            End If


            If reader.Name = "Hue" Then
                reader.ReadElementString("Hue")
            End If

            If reader.Name = "Hue_Risc_2013" Then
                Me.Hue_Risc_2013 = Val(reader.ReadElementString("Hue_Risc_2013"))
            End If

            If reader.Name = "Hue_Raff_2013" Then
                Me.Hue_Raff_2013 = Val(reader.ReadElementString("Hue_Raff_2013"))
            End If

            If reader.Name = "Htiu" Then
                Me.Htiu = Val(reader.ReadElementString("Htiu"))
            End If


            If reader.Name = "Hviu" Then
                reader.ReadElementString("Hviu")
            End If
            If reader.Name = "Hviu_Risc_2013" Then
                Me.Hviu_Risc_2013 = Val(reader.ReadElementString("Hviu_Risc_2013"))
            End If

            If reader.Name = "Hviu_Raff_2013" Then
                Me.Hviu_Raff_2013 = Val(reader.ReadElementString("Hviu_Raff_2013"))
            End If

            If reader.Name = "Hiu" Then
                reader.ReadElementString("Hiu")
            End If
            If reader.Name = "Hiu_Risc_2013" Then
                Me.Hiu_Risc_2013 = Val(reader.ReadElementString("Hiu_Risc_2013"))
            End If
            If reader.Name = "Hiu_Raff_2013" Then
                Me.Hiu_Raff_2013 = Val(reader.ReadElementString("Hiu_Raff_2013"))
            End If

            If reader.Name = "Hu" Then
                reader.ReadElementString("Hu")
            End If

            If reader.Name = "Hu_Risc_2013" Then
                Me.Hu_Risc_2013 = Val(reader.ReadElementString("Hu_Risc_2013"))
            End If

            If reader.Name = "Hu_Raff_2013" Then
                Me.Hu_Raff_2013 = Val(reader.ReadElementString("Hu_Raff_2013"))
            End If

            ' Each pass handles slot cont for every array. Names are the prefix followed by the
            ' index, so cont = 3 matches "Qr_Risc_20133" and cont = 10 matches "Qr_Risc_201310".
            Dim cont As Integer = 0

            Do
                ' Elements named with the Qr prefix alone are read and discarded.
                If reader.Name = "Qr" & cont Then
                    reader.ReadElementString("Qr" & cont)
                End If

                If reader.Name = "Qr_Risc_2013" & cont Then
                    Me.Qr_Risc_2013(cont) = Val(reader.ReadElementString("Qr_Risc_2013" & cont))
                End If
                If reader.Name = "Qr_Raff_2013" & cont Then
                    Me.Qr_Raff_2013(cont) = Val(reader.ReadElementString("Qr_Raff_2013" & cont))
                End If
                If reader.Name = "Qsol_i_risc" & cont Then
                    Me.Qsol_i_risc(cont) = Val(reader.ReadElementString("Qsol_i_risc" & cont))
                End If
                If reader.Name = "Qsol_e_risc" & cont Then
                    Me.Qsol_e_risc(cont) = Val(reader.ReadElementString("Qsol_e_risc" & cont))
                End If
                If reader.Name = "TetaU_Risc" & cont Then
                    Me.TetaU_Risc(cont) = Val(reader.ReadElementString("TetaU_Risc" & cont))
                End If
                If reader.Name = "coeff_Sse_i_Risc" & cont Then
                    Me.coeff_Sse_i_Risc(cont) = Val(reader.ReadElementString("coeff_Sse_i_Risc" & cont))
                End If

                If reader.Name = "Qsol_i_raff" & cont Then
                    Me.Qsol_i_raff(cont) = Val(reader.ReadElementString("Qsol_i_raff" & cont))
                End If
                If reader.Name = "Qsol_e_raff" & cont Then
                    Me.Qsol_e_raff(cont) = Val(reader.ReadElementString("Qsol_e_raff" & cont))
                End If
                If reader.Name = "TetaU_Raff" & cont Then
                    Me.TetaU_Raff(cont) = Val(reader.ReadElementString("TetaU_Raff" & cont))
                End If
                If reader.Name = "coeff_Sse_i_Raff" & cont Then
                    Me.coeff_Sse_i_Raff(cont) = Val(reader.ReadElementString("coeff_Sse_i_Raff" & cont))
                End If

                If reader.Name = "coeff_Sse_e" & cont Then
                    Me.coeff_Sse_e(cont) = Val(reader.ReadElementString("coeff_Sse_e" & cont))
                End If

                If reader.Name = "TMI" & cont OrElse reader.Name = "Temperatura_MediaMensile_Interna" & cont Then
                    ' ReadElementString with no argument reads the text of whichever of the two
                    ' accepted element names is current.
                    Me.Temperatura_MediaMensile_Interna(cont) = Val(reader.ReadElementString)
                End If


                ' Because one pass reads only one index across all arrays, the XML must interleave
                ' the arrays by slot, as WriteXml produces it. An element for a later slot placed
                ' earlier is not matched.
                cont += 1

            Loop While cont < 12

            ' Consumes the closing tag of the outer element so the caller's reader ends up past
            ' this object.
            reader.ReadEndElement()
        End If

    End Sub

    ''' <summary>
    ''' Writes one outer element with a child for each non-zero value. Omitting zeros keeps the
    ''' output short, and reading the XML back into a zeroed instance restores them. The order of
    ''' writes must stay in step with the tests in ReadXml.
    ''' </summary>
    Public Sub WriteXml(ByVal writer As XmlWriter)
        On Error Resume Next

        Dim cont As Integer = 0

        writer.WriteStartElement("clZNR_Serra_OUTPUT_INV")

        ' Str always formats with a period as the decimal separator and puts a leading space
        ' before non-negative numbers. For example, 12.5 becomes " 12.5", which Val reads back
        ' unchanged.
        If Me.Btr_x_Risc_2013 <> 0 Then
            writer.WriteElementString("Btr_x_Risc_2013", Str(Me.Btr_x_Risc_2013))
        End If

        If Me.Btr_x_Raff_2013 <> 0 Then
            writer.WriteElementString("Btr_x_Raff_2013", Str(Me.Btr_x_Raff_2013))
        End If

        If Me.Htue <> 0 Then
            writer.WriteElementString("Htue", Str(Me.Htue))
        End If

        If Me.Hvue_Risc_2013 <> 0 Then
            writer.WriteElementString("Hvue_Risc_2013", Str(Me.Hvue_Risc_2013))
        End If

        If Me.Hvue_Raff_2013 <> 0 Then
            writer.WriteElementString("Hvue_Raff_2013", Str(Me.Hvue_Raff_2013))
        End If

        If Me.Hue_Risc_2013 <> 0 Then
            writer.WriteElementString("Hue_Risc_2013", Str(Me.Hue_Risc_2013))
        End If

        If Me.Hue_Raff_2013 <> 0 Then
            writer.WriteElementString("Hue_Raff_2013", Str(Me.Hue_Raff_2013))
        End If


        If Me.Htiu <> 0 Then
            writer.WriteElementString("Htiu", Str(Me.Htiu))
        End If

        If Me.Hviu_Risc_2013 <> 0 Then
            writer.WriteElementString("Hviu_Risc_2013", Str(Me.Hviu_Risc_2013))
        End If

        If Me.Hviu_Raff_2013 <> 0 Then
            writer.WriteElementString("Hviu_Raff_2013", Str(Me.Hviu_Raff_2013))
        End If

        If Me.Hiu_Risc_2013 <> 0 Then
            writer.WriteElementString("Hiu_Risc_2013", Str(Me.Hiu_Risc_2013))
        End If

        If Me.Hiu_Raff_2013 <> 0 Then
            writer.WriteElementString("Hiu_Raff_2013", Str(Me.Hiu_Raff_2013))
        End If

        If Me.Hu_Risc_2013 <> 0 Then
            writer.WriteElementString("Hu_Risc_2013", Str(Me.Hu_Risc_2013))
        End If

        If Me.Hu_Raff_2013 <> 0 Then
            writer.WriteElementString("Hu_Raff_2013", Str(Me.Hu_Raff_2013))
        End If


        ' Writes slot 0 of every array, then slot 1, and so on up to slot 11. This gives the
        ' interleaved order that ReadXml's loop expects.
        Do


            ' A zero slot writes nothing, so the index sequence in the output can have gaps.
            ' ReadXml handles gaps because it tests each expected name and skips it when absent.
            If Me.Qr_Risc_2013(cont) <> 0 Then
                writer.WriteElementString("Qr_Risc_2013" & cont, Str(Me.Qr_Risc_2013(cont)))
            End If
            If Me.Qr_Raff_2013(cont) <> 0 Then
                writer.WriteElementString("Qr_Raff_2013" & cont, Str(Me.Qr_Raff_2013(cont)))
            End If

            If Me.Qsol_i_risc(cont) <> 0 Then
                writer.WriteElementString("Qsol_i_risc" & cont, Str(Me.Qsol_i_risc(cont)))
            End If

            If Me.Qsol_e_risc(cont) <> 0 Then
                writer.WriteElementString("Qsol_e_risc" & cont, Str(Me.Qsol_e_risc(cont)))
            End If

            If Me.TetaU_Risc(cont) <> 0 Then
                writer.WriteElementString("TetaU_Risc" & cont, Str(Me.TetaU_Risc(cont)))
            End If

            If Me.coeff_Sse_i_Risc(cont) <> 0 Then
                writer.WriteElementString("coeff_Sse_i_Risc" & cont, Str(Me.coeff_Sse_i_Risc(cont)))
            End If

            If Me.Qsol_i_raff(cont) <> 0 Then
                writer.WriteElementString("Qsol_i_raff" & cont, Str(Me.Qsol_i_raff(cont)))
            End If

            If Me.Qsol_e_raff(cont) <> 0 Then
                writer.WriteElementString("Qsol_e_raff" & cont, Str(Me.Qsol_e_raff(cont)))
            End If

            If Me.TetaU_Raff(cont) <> 0 Then
                writer.WriteElementString("TetaU_Raff" & cont, Str(Me.TetaU_Raff(cont)))
            End If

            If Me.coeff_Sse_i_Raff(cont) <> 0 Then
                writer.WriteElementString("coeff_Sse_i_Raff" & cont, Str(Me.coeff_Sse_i_Raff(cont)))
            End If

            If Me.coeff_Sse_e(cont) <> 0 Then
                writer.WriteElementString("coeff_Sse_e" & cont, Str(Me.coeff_Sse_e(cont)))
            End If

            If Me.Temperatura_MediaMensile_Interna(cont) <> 0 Then
                ' Uses the short TMI prefix. ReadXml also accepts the full array name for the same
                ' slot.
                writer.WriteElementString("TMI" & cont, Str(Me.Temperatura_MediaMensile_Interna(cont)))
            End If


            cont += 1
        Loop While cont < 12

        ' Closes the outer element opened at the start, which ReadXml consumes with
        ' ReadEndElement.
        writer.WriteEndElement()
    End Sub
End Class
End Namespace
