Option Strict On
Option Explicit On

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    Partial Public Module Resources
        
        Public ReadOnly Property webinar() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("webinar", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property week_of_the_day() As String
            Get
                Return ResourceManager.GetString("week_of_the_day", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property wizard_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("wizard_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property wizard_ape_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("wizard_ape_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Wizard_ponti_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Wizard_ponti_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property wizardImpianti() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("wizardImpianti", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Would_you_Like_To_open_the_fil() As String
            Get
                Return ResourceManager.GetString("Would_you_Like_To_open_the_fil", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property xls_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("xls_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property xml_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("xml_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property You_must_select_a_column() As String
            Get
                Return ResourceManager.GetString("You_must_select_a_column", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property You_must_select_an_analysis() As String
            Get
                Return ResourceManager.GetString("You_must_select_an_analysis", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property z_Profondità_di_incasso() As String
            Get
                Return ResourceManager.GetString("z_Profondità_di_incasso", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ZNR() As String
            Get
                Return ResourceManager.GetString("ZNR", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ZNR_Vs_Est() As String
            Get
                Return ResourceManager.GetString("ZNR_Vs_Est", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ZNR_vs_Esterno() As String
            Get
                Return ResourceManager.GetString("ZNR_vs_Esterno", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Zona() As String
            Get
                Return ResourceManager.GetString("Zona", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Zona_climatica() As String
            Get
                Return ResourceManager.GetString("Zona_climatica", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property Zona_non_riscaldata() As String
            Get
                Return ResourceManager.GetString("Zona_non_riscaldata", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property zone_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("zone_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Zone_non_riscaldate() As String
            Get
                Return ResourceManager.GetString("Zone_non_riscaldate", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property zoom_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("zoom_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property zoom_finestra_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("zoom_finestra_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property zoom_finestra_16___Copia() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("zoom_finestra_16___Copia", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property zoom_tutto1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("zoom_tutto1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property zoomin() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("zoomin", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property zoomout() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("zoomout", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
