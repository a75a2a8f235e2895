' Stand-in for TXTextControl.TableAddPosition: where new rows go: before or after the row at the input position.
Namespace TXTextControl
    Public Enum TableAddPosition
        Before
        After
        Below = After
        ' after the table's last row
        Bottom = 2
    End Enum
End Namespace
