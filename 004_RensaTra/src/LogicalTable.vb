''' <summary>
''' Base of the archive panels that show a table of elements (017's ctrABaseImpianti): a user control.
''' </summary>
Public Class LogicalTable
    Inherits System.Windows.Forms.UserControl
End Class
