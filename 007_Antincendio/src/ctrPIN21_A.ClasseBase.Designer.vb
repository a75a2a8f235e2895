Partial Class ctrPIN21_A
  Inherits LOGICAL_ControlliBase.Controlli.LogicalUserControl

End Class
