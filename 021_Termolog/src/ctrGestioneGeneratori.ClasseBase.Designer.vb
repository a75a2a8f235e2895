Partial Class ctrGestioneGeneratori
    Inherits System.Windows.Forms.UserControl


End Class
