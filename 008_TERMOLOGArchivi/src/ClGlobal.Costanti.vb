Partial Public Class ClGlobal
    ''' <summary>
    ''' Columns of the opaque-structure designer's layer grids (021's frm_Progetta: the layers' sheet, whose layout its
    ''' E_COLONNA gives, and the CAM sheet), as its pieces read a layer back into a material.
    ''' </summary>
    Public NotInheritable Class Costanti
        Public Const C_NOME As Integer = 1
        Public Const C_SPESSORE As Integer = 2
        Public Const C_COEFF_DILATAZIONE As Integer = 5
        Public Const C_ID As Integer = 7
        Public Const C_LAMBDA As Integer = 8
        Public Const C_TIPO As Integer = 9
        Public Const C_EPSILON As Integer = 10
        Public Const C_EPSILON_E As Integer = 11
        Public Const C_TIPO_FILL As Integer = 19
        Public Const C_COLORE_FILL As Integer = 20
        Public Const C_SIMBOLO As Integer = 21
        Public Const C_RO As Integer = 23
        Public Const C_CAPACITA As Integer = 25
        Public Const C_RICICLATO As Integer = 29
        Public Const C_RICICLABILE As Integer = 30
        Public Const C_RINNOVABILE As Integer = 31
        Public Const C_RIVESTIMENTO As Integer = 32
        Public Const C_DISTANZA_MASSA_PRODUZIONE As Integer = 33
        Public Const C_COLORE As Integer = 34
        Public Const C_RIGIDITà_DINAMICA As Integer = 35
        ''' <summary>the CAM sheet's column of the availability of the material's emission information</summary>
        Public Const CAM_DISPONIBILITà_DELLE_INFORMAZIONI_METERIA_DI_EMISSIONE As Integer = 4
    End Class
End Class
