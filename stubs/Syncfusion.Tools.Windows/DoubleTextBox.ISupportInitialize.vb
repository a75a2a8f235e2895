' Stand-in for Syncfusion.Windows.Forms.Tools.DoubleTextBox (continued): the designer brackets its settings with BeginInit/EndInit.
Namespace Syncfusion.Windows.Forms.Tools
    Partial Public Class DoubleTextBox
        Implements System.ComponentModel.ISupportInitialize

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
