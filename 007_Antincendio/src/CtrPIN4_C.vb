' Declares an empty public class with no members, inheriting only from Object.
Imports LOGICAL_ControlliBase.Controlli
Public Class ctrPIN4_C

End Class
