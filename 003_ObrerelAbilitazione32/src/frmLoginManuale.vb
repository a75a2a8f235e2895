Imports Microsoft.Win32
Public Class frmLoginManuale
    Public prodottoSoft As String

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        On Error Resume Next
        Dim chiaveRegistryProfili As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\RalvaLin\SoftActivate_" & prodottoSoft, True)
        chiaveRegistryProfili.SetValue("email", Me.txtEmail.Text.ToUpper)
        chiaveRegistryProfili.SetValue("Password", Me.txtPassword.Text)
        chiaveRegistryProfili.Close()
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub frmLoginManuale_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error Resume Next
        Dim chiaveRegistryProfili As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\RalvaLin\SoftActivate_" & prodottoSoft, False)
        txtEmail.Text = chiaveRegistryProfili.GetValue("email")
        txtPassword.Text = chiaveRegistryProfili.GetValue("Password")
        chiaveRegistryProfili.Close()
    End Sub
End Class

''' <summary>
''' CLASSE PER AVERE UNA STRINGA DI LUNGHEZZA FISSA. LA STRINGA VERRA' RIDIMENSIONATA AL NUMERO DI CARATTERI STABILITO
''' NELLA DICHIARAZIONE DELLA CLASSE. SI POSSONO USARE GLI STESSI METODI COME PER UNA STANDARD STRING.
''' QUANDO LA STRINGA VIENE RIDIMENSIONATA, SE E' PIU' CORTA DELLA LUNGHEZZA STABILITA, VIENE PADDATA CON SPAZI A DESTRA.
''' QUANDO LA STRINGA VIENE RIDIMENSIONATA, SE E' PIU' LUNGA DELLA LUNGHEZZA STABILITA, VIENE TRONCATA.
''' </summary>
Public Class FixedLengthString
    Public Sub New(ByVal _length As Integer)
        Me.New(_length, String.Empty)
    End Sub
    'QUI PARTE LA GESTIONE DEL COSTRUTTORE CHE PREVEDE DUE PARAMETRI:
    'LA LUNGHEZZA E IL VALORE. IL VALORE POTREBBE NON ESSERE PRESENTE E IN TAL CASO SI PUO' INVIARE L'INFORMAZIONE "VUOTA"
    Public Sub New(ByVal _length As Integer, ByVal _value As String)
        If _length < 0 Then
            Throw New ArgumentOutOfRangeException("Length", "La lunghezza della stringa non può essere negativa.")
        End If
        'LA LUNGHEZZA SARA' SEMPRE QUELLA PASSATA PER PARAMETRO NELLE INIZIALIZZAZIONI
        Me.Length = _length
        Me.Value = _value
    End Sub
    'QUESTA SARA' LA RIDEFINIZIONE DEI METODI DI ASSEGNAZIONE DEL VALORE DELLA CLASSE PER QUANTO ATTIENE LA LUNGHEZZA STABILITA
    Public Property Value() As String
        Get
            Return Me.stringa
        End Get
        Set(ByVal value As String)
            stringa = RidimensionaStringa(value, Me.Length)
        End Set
    End Property
    'QUESTA E' LA DICHIARAZIONE DI UNA VARIABILE IN FORMA PRIVATA PER MEMORIZZARE IL VALORE DELLA STRINGA
    Private stringa As String = String.Empty
    Private Length As Integer = 0

    ''' <summary>
    ''' FUNZIONE PRIVATA CHE RIDIMENSIONA LA STRINGA IN BASE ALLA LUNGHEZZA STABILITA
    ''' </summary>
    Private Function RidimensionaStringa(ByVal s As String, ByVal l As Integer) As String
        On Error Resume Next

        If l <= 0 Then
            Return String.Empty
        End If

        Select Case s.Length
            Case l
                Return s
            Case Is > l
                Return s.Substring(0, l)
            Case Is < l
                Return s.PadRight(l)
            Case Else
                Return String.Empty
        End Select
    End Function
    Public Overrides Function ToString() As String
        Return Me.Value
    End Function
End Class
