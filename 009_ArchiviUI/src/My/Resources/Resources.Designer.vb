Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  Classe di risorse fortemente tipizzata per la ricerca di stringhe localizzate e così via.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Public Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Restituisce l'istanza di ResourceManager nella cache utilizzata da questa classe.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("ArchiviUI.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Esegue l'override della proprietà CurrentUICulture del thread corrente per tutte le
        '''  ricerche di risorse eseguite utilizzando questa classe di risorse fortemente tipizzata.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Public ReadOnly Property acs() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("acs", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property aggiungi_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("aggiungi_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property aggiungi_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("aggiungi_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property aggiungi_over() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("aggiungi_over", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property aggiungiConTesto() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("aggiungiConTesto", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property aggiungiConTesto_hover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("aggiungiConTesto_hover", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Alert_icon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Alert_icon", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Alert_icon_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Alert_icon_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Alert_icon_on_over() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Alert_icon_on_over", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Alert_icon_over() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Alert_icon_over", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property arc_biomassa_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("arc_biomassa_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property arc_biomassa_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("arc_biomassa_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property arc_boiler_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("arc_boiler_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property arc_boiler_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("arc_boiler_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property arc_caladaia_nero() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("arc_caladaia_nero", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property arc_caldaia() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("arc_caldaia", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property arc_caldaia_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("arc_caldaia_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property arc_caldaia_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("arc_caldaia_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property arc_caldaiaariacalda_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("arc_caldaiaariacalda_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property arc_caldaiaariacalda_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("arc_caldaiaariacalda_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property arc_caminostufa_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("arc_caminostufa_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property arc_caminostufa_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("arc_caminostufa_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property arc_cogen_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("arc_cogen_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property arc_cogen_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("arc_cogen_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property arc_pdc_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("arc_pdc_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property arc_pdc_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("arc_pdc_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property arc_radiatoreelettrico_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("arc_radiatoreelettrico_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property arc_radiatoreelettrico_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("arc_radiatoreelettrico_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property arc_scaldaacquagasogasolio_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("arc_scaldaacquagasogasolio_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property arc_scaldaacquagasogasolio_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("arc_scaldaacquagasogasolio_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property arc_teleriscaldamento_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("arc_teleriscaldamento_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property arc_teleriscaldamento_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("arc_teleriscaldamento_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property arc_termoconvettore_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("arc_termoconvettore_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property arc_termoconvettore_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("arc_termoconvettore_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property arc_tutte_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("arc_tutte_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property arc_tutte_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("arc_tutte_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property archivio() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("archivio", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ariaprimaria() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ariaprimaria", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ariaprimaria_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ariaprimaria_2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ariaprimaria_2_hover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ariaprimaria_2_hover", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ariaprimaria_hover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ariaprimaria_hover", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ariaprimaria_premuto() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ariaprimaria_premuto", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property biomassa() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("biomassa", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property biomassa_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("biomassa_2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property biomassa_2_hover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("biomassa_2_hover", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property biomassa_hover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("biomassa_hover", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property biomassa_premuto() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("biomassa_premuto", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property boiler() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("boiler", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property boiler_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("boiler_2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property boiler_2_hover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("boiler_2_hover", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property boiler_hover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("boiler_hover", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property boiler_premuto() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("boiler_premuto", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property bottoneAnteprima1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bottoneAnteprima1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property bottoneAnteprima2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bottoneAnteprima2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property bottoneLista1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bottoneLista1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property bottoneLista2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bottoneLista2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property caldaia() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("caldaia", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property caldaia_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("caldaia_2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property caldaia_2_hover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("caldaia_2_hover", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property caldaia_hover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("caldaia_hover", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property caldaia_premuto() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("caldaia_premuto", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property caldaiaariacalda() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("caldaiaariacalda", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property caldaiaariacalda_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("caldaiaariacalda_2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property caldaiaariacalda_2_hover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("caldaiaariacalda_2_hover", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property caldaiaariacalda_hover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("caldaiaariacalda_hover", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property caldaiaariacalda_premuto() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("caldaiaariacalda_premuto", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property caminostufa() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("caminostufa", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property caminostufa_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("caminostufa_2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property caminostufa_2_hover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("caminostufa_2_hover", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property caminostufa_hover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("caminostufa_hover", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property caminostufa_premuto() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("caminostufa_premuto", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property cancella_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("cancella_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property cancella_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("cancella_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property cancella_over() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("cancella_over", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property checkNO() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("checkNO", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property checkNO2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("checkNO2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property checkNOm() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("checkNOm", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property checkNOm2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("checkNOm2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property checkSI() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("checkSI", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property cogen() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("cogen", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property cogen_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("cogen_2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property cogen_2_hover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("cogen_2_hover", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property cogen_hover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("cogen_hover", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property cogen_premuto() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("cogen_premuto", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property collegamenti() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("collegamenti", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property fotovoltaico() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fotovoltaico", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property fotovoltaico_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fotovoltaico_2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property fotovoltaico_2_hover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fotovoltaico_2_hover", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property fotovoltaico_hover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fotovoltaico_hover", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property fotovoltaico_premuto() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fotovoltaico_premuto", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property gaia() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gaia", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property geotermico() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("geotermico", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property geotermico_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("geotermico_2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property geotermico_2_hover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("geotermico_2_hover", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property geotermico_hover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("geotermico_hover", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property geotermico_premuto() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("geotermico_premuto", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Group_226() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Group 226", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Group_262() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Group_262", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property hamburger() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("hamburger", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ibrido() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ibrido", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ibrido_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ibrido_2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ibrido_2_hover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ibrido_2_hover", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ibrido_hover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ibrido_hover", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ibrido_premuto() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ibrido_premuto", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property icoAggiungi() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icoAggiungi", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property logo_TRM_2023_1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("logo_TRM_2023_1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property macchinafigorifera() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("macchinafigorifera", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property macchinafigorifera_hover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("macchinafigorifera_hover", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property macchinafigorifera_premuto() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("macchinafigorifera_premuto", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property macchinafrigorifera_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("macchinafrigorifera_2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property macchinafrigorifera_2_hover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("macchinafrigorifera_2_hover", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Novita_Footer() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Novita_Footer", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property opzioni() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("opzioni", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property pdc() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pdc", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property pdc_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pdc_2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property pdc_2_hover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pdc_2_hover", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property pdc_hover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pdc_hover", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property pdc_premuto() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pdc_premuto", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Prova_Footer() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Prova_Footer", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property radiatoreelettrico() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("radiatoreelettrico", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property radiatoreelettrico_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("radiatoreelettrico_2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property radiatoreelettrico_2_hover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("radiatoreelettrico_2_hover", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property radiatoreelettrico_hover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("radiatoreelettrico_hover", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property radiatoreelettrico_premuto() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("radiatoreelettrico_premuto", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property raff() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("raff", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property risc() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("risc", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property scalda_PDC() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("scalda_PDC", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property scalda_PDC_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("scalda_PDC_2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property scalda_PDC_2_hover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("scalda_PDC_2_hover", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property scalda_PDC_hover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("scalda_PDC_hover", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property scalda_PDC_premuto() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("scalda_PDC_premuto", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property scaldaacquagasogasolio() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("scaldaacquagasogasolio", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property scaldaacquagasogasolio_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("scaldaacquagasogasolio_2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property scaldaacquagasogasolio_2_hover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("scaldaacquagasogasolio_2_hover", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property scaldaacquagasogasolio_hover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("scaldaacquagasogasolio_hover", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property scaldaacquagasogasolio_premuto() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("scaldaacquagasogasolio_premuto", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property solaretermico() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("solaretermico", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property solaretermico_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("solaretermico_2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property solaretermico_2_hover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("solaretermico_2_hover", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property solaretermico_hover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("solaretermico_hover", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property solaretermico_premuto() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("solaretermico_premuto", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property split() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("split", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property split_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("split_2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property split_2_hover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("split_2_hover", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property split_hover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("split_hover", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property split_premuto() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("split_premuto", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property start_aiuto() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("start_aiuto", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property start_apri() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("start_apri", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property start_archivio() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("start_archivio", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property start_cti() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("start_cti", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property start_help() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("start_help", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property start_licenza() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("start_licenza", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property start_nuovo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("start_nuovo", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property start_ticket() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("start_ticket", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property start_videocorso() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("start_videocorso", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property teleriscaldamento() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("teleriscaldamento", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property teleriscaldamento_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("teleriscaldamento_2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property teleriscaldamento_2_hover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("teleriscaldamento_2_hover", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property teleriscaldamento_hover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("teleriscaldamento_hover", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property teleriscaldamento_premuto() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("teleriscaldamento_premuto", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property termoconvettore() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("termoconvettore", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property termoconvettore_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("termoconvettore_2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property termoconvettore_2_hover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("termoconvettore_2_hover", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property termoconvettore_hover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("termoconvettore_hover", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property termoconvettore_premuto() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("termoconvettore_premuto", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property tuttaria() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tuttaria", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property tuttaria_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tuttaria_2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property tuttaria_2_hover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tuttaria_2_hover", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property tuttaria_hover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tuttaria_hover", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property tuttaria_premuto() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tuttaria_premuto", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property User_icon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("User_icon", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property User_icon_over() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("User_icon_over", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property vrfvrv() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("vrfvrv", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property vrfvrv_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("vrfvrv_2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property vrfvrv_2_hover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("vrfvrv_2_hover", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property vrfvrv_hover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("vrfvrv_hover", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property vrfvrv_premuto() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("vrfvrv_premuto", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property wizAvanti() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("wizAvanti", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property wizAvantiHover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("wizAvantiHover", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property wizIndietro() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("wizIndietro", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property wizIndietroHover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("wizIndietroHover", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
