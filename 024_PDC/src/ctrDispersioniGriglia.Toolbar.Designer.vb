Partial Class ctrDispersioniGriglia
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents btntoolbar_redo As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btntoolbar_Undo As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnhoverIndent As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnVisGeometria As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnHoverDuplica As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents btnhoverElimina As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents btnhoverNuovaRiga As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents foglio As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents btnHoverGruppo As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents btnHoverDown As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents btnHoverUp As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents btnToolbarNuovoLocale As DevComponents.DotNetBar.ButtonX
    Friend WithEvents PanelTop As System.Windows.Forms.Panel
    Friend WithEvents btnVisAggetti As DevComponents.DotNetBar.ButtonX

    Friend WithEvents txtFormula As Syncfusion.Windows.Forms.Grid.GridAwareTextBox

    Friend WithEvents btnAvanti As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnIndietro As DevComponents.DotNetBar.ButtonX
    Friend WithEvents PanelToolBar As System.Windows.Forms.Panel
    Friend WithEvents PanelFloat As System.Windows.Forms.Panel
    Friend WithEvents PanelTitolo As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents PanelDivisione As System.Windows.Forms.Panel
    Friend WithEvents PanelStruttureDD As System.Windows.Forms.Panel
    Friend WithEvents btnCaricaModello As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnScaricaModello As DevComponents.DotNetBar.ButtonX
    Friend WithEvents SymbolBox1 As DevComponents.DotNetBar.Controls.SymbolBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents PanelStruttureDDTop As System.Windows.Forms.Panel
    Friend WithEvents btnNuovoLocale As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
End Class
