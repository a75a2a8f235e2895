Namespace My.Resources

    'Members the part's code reads that Resources.Designer.vb does not declare (their entries are in Resources.resx).
    Partial Friend Module Resources

        Friend ReadOnly Property apriechiudi() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("apriechiudi", Culture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property duplica_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("duplica_24", Culture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property elimina_24_2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("elimina_24_2", Culture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property importa_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("importa_24", Culture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property salva_nome_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("salva_nome_24", Culture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property wizard_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("wizard_24", Culture), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
