' Stand-in for WW.Cad.Model.ZeroHandling: which zeros a dimension's value leaves out (kept as set).
Namespace WW.Cad.Model
    Public Enum ZeroHandling
        SuppressZeroFeetAndZeroInches
        ShowZeroFeetAndZeroInches
        ShowZeroFeetSuppressZeroInches
        SuppressZeroFeetShowZeroInches
        SuppressDecimalLeadingZeroes
        SuppressDecimalTrailingZeroes
        SuppressDecimalLeadingAndTrailingZeroes
    End Enum
End Namespace
