' Designer-generated part of a Windows Forms user control that declares fields shared across its
' partial class: a DataChangeListener, the current clProgetto, a BACS.BACS instance and a MODALITA
' value.
Imports RensaTra.Controlli
Imports TERMOLOG.Archivi

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ctrBACS
    Inherits System.Windows.Forms.UserControl

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    Private dataListener As DataChangeListener
    Private progettoCorrente As clProgetto
    Private BACS As BACS.BACS
    Private Modalità As MODALITA

End Class
