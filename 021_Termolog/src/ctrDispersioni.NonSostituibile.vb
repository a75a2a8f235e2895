' Member of the envelope table that the mould verification calls and no piece holds: written from its
' caller (ctrAnalisiVerifiche_Muffa, which unlocks a thermal bridge's rows) and the table's columns (33 NonSostituibile,
' nColonneTotali the row's GUIDDispersione, as ctrDispersioni.EliminaZona saves them).

Partial Public Class ctrDispersioni

    ''' <summary>Sets the "not replaceable" flag on the table rows of one envelope element (by its GUID).</summary>
    Public Sub SetDispersioneNonSostituibile(GUIDDispersione As String, NonSostituibile As Boolean)
        For r As Integer = 1 To GridDispersioni.RowCount
            If GridDispersioni(r, nColonneTotali).Text = GUIDDispersione Then
                GridDispersioni(r, 33).CellValue = NonSostituibile
            End If
        Next
    End Sub

End Class
