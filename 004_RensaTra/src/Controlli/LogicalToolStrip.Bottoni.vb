Namespace Controlli

    ''' <summary>
    ''' The strip's standard buttons (Bottone) and the panel's own (custom, by name): a click raises ButtonClick or
    ''' CustomButtonClick. New buttons go before the search box.
    ''' </summary>
    Partial Public Class LogicalToolStrip

        Public Enum Bottone
            NUOVO
            Modifica
            E_Cancella
        End Enum

        Public Event ButtonClick(ByVal Button As Bottone)
        Public Event CustomButtonClick(ByVal Button As String)

        Private ReadOnly _bottoni As New Dictionary(Of Bottone, ToolStripItem)
        Private ReadOnly _custom As New Dictionary(Of String, ToolStripItem)

        Public Sub AddBottone(ByVal b As Bottone)
            Dim testo As String = {"Nuovo", "Modifica", "Elimina"}(b)
            Dim i As New ToolStripButton(testo) With {.Name = "btn" & b.ToString(), .ToolTipText = testo}
            AddHandler i.Click, Sub() RaiseEvent ButtonClick(b)
            _bottoni(b) = i
            Aggiungi(i)
        End Sub

        Public ReadOnly Property BottoneItem(ByVal b As Bottone) As ToolStripItem
            Get
                Return _bottoni(b)
            End Get
        End Property

        Public Sub AddBottoneCustom(ByVal nome As String, ByVal immagine As System.Drawing.Image, ByVal testo As String, ByVal tooltip As String)
            Dim i As New ToolStripButton(testo, immagine) With {.Name = nome, .ToolTipText = tooltip}
            AddHandler i.Click, Sub() RaiseEvent CustomButtonClick(nome)
            _custom(nome) = i
            Aggiungi(i)
        End Sub

        Public ReadOnly Property DizionarioItem(ByVal nome As String) As ToolStripItem
            Get
                Return _custom(nome)
            End Get
        End Property

        Public Sub AddSeparatore()
            Aggiungi(New ToolStripSeparator)
        End Sub

        Friend Sub Aggiungi(ByVal i As ToolStripItem)
            Dim pos As Integer = Items.IndexOf(txtRicerca)
            If pos < 0 Then Items.Add(i) Else Items.Insert(pos, i)
        End Sub

    End Class

End Namespace
