Imports TERMOLOG.Archivi.EN_ISO_DIS_52016

''' <summary>
''' Tabella dei risultati orari del motore EN ISO 52016: una riga per ogni passo di calcolo
''' (output_t), con data e ora dal clima e temperature, carichi e umidità del passo.
''' Scritto per frmMotoreOrario_Risultati, che imposta MotoreOrario e chiama MostraCalcolo.
''' </summary>
Public Class ctrMotoreOrario_TabellaRisOrari
    Inherits UserControl

    Private WithEvents gridCalcolo As DataGridView

    ''' <summary>
    ''' Vero quando la tabella è già stata riempita con i risultati del motore corrente
    ''' </summary>
    Public SiCalcolo As Boolean

    Private pMotoreOrario As clEN_ISO_DIS_52016

    ''' <summary>
    ''' Motore di calcolo orario di cui mostrare i risultati; impostarlo svuota la tabella
    ''' </summary>
    Public Property MotoreOrario As clEN_ISO_DIS_52016
        Get
            Return pMotoreOrario
        End Get
        Set(value As clEN_ISO_DIS_52016)
            pMotoreOrario = value
            SiCalcolo = False
            gridCalcolo.DataSource = Nothing
        End Set
    End Property

    Public Sub New()

        gridCalcolo = New DataGridView
        gridCalcolo.Dock = DockStyle.Fill
        gridCalcolo.ReadOnly = True
        gridCalcolo.AllowUserToAddRows = False
        gridCalcolo.AllowUserToDeleteRows = False
        gridCalcolo.RowHeadersVisible = False
        gridCalcolo.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        gridCalcolo.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        gridCalcolo.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.True
        Me.Controls.Add(gridCalcolo)

    End Sub

    ''' <summary>
    ''' Riempie la tabella con i risultati orari del motore (una sola volta per motore)
    ''' </summary>
    Public Sub MostraCalcolo()

        If SiCalcolo OrElse MotoreOrario Is Nothing Then Exit Sub
        If MotoreOrario.output_t Is Nothing OrElse MotoreOrario.output_t.Length = 0 Then Exit Sub

        Me.Cursor = Cursors.WaitCursor

        Dim tabella As New DataTable
        tabella.Columns.Add("Passo", GetType(Integer))
        tabella.Columns.Add("Giorno", GetType(String))
        tabella.Columns.Add("Ora", GetType(Integer))
        tabella.Columns.Add("θ,ext,air" & vbCrLf & "[°C]", GetType(Double))
        tabella.Columns.Add("θ,int,a" & vbCrLf & "[°C]", GetType(Double))
        tabella.Columns.Add("θ,int,op" & vbCrLf & "[°C]", GetType(Double))
        tabella.Columns.Add("θ,int,rm" & vbCrLf & "[°C]", GetType(Double))
        tabella.Columns.Add("Φ,HC,nd" & vbCrLf & "[W]", GetType(Double))
        tabella.Columns.Add("x,ext,air" & vbCrLf & "[g/kg a.s.]", GetType(Double))
        tabella.Columns.Add("x,int,local" & vbCrLf & "[g/kg a.s.]", GetType(Double))
        tabella.Columns.Add("Φ,hum,nd" & vbCrLf & "[W]", GetType(Double))
        tabella.Columns.Add("Φ,dehum,nd" & vbCrLf & "[W]", GetType(Double))

        For i = 0 To MotoreOrario.output_t.Length - 1
            Dim passo = MotoreOrario.output_t(i)
            If passo Is Nothing Then Continue For

            Dim giorno As String = String.Empty
            Dim tetaEst As Double
            If MotoreOrario.climate IsNot Nothing AndAlso i < MotoreOrario.climate.Length AndAlso MotoreOrario.climate(i) IsNot Nothing Then
                giorno = MotoreOrario.climate(i).Data.ToString("dd/MM")
                tetaEst = MotoreOrario.climate(i).tetae_air
            End If

            ' le umidità specifiche del motore sono in kg/kg: in tabella in g/kg
            tabella.Rows.Add(i + 1, giorno, passo.hours_week,
                             tetaEst, passo.tetaint_a, passo.tetaint_op, passo.tetaint_rm,
                             passo.FiHC_nd, passo.xe_air * 1000, passo.xint_local * 1000,
                             passo.FiHUM_nd, passo.FiDHU_nd)
        Next

        gridCalcolo.DataSource = tabella

        For Each colonna As DataGridViewColumn In gridCalcolo.Columns
            colonna.SortMode = DataGridViewColumnSortMode.NotSortable
            colonna.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Select Case colonna.Index
                Case 0, 1, 2
                    colonna.DefaultCellStyle.Format = ""
                Case 3, 4, 5, 6
                    colonna.DefaultCellStyle.Format = "#,##0.0"
                Case 7
                    colonna.DefaultCellStyle.Format = "#,##0"
                Case 8, 9
                    colonna.DefaultCellStyle.Format = "#,##0.00"
                Case Else
                    colonna.DefaultCellStyle.Format = "#,##0.000"
            End Select
        Next

        Me.Cursor = Cursors.Default
        SiCalcolo = True

    End Sub

End Class
