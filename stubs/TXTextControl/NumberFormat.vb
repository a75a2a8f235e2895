' Stand-in for TXTextControl.NumberFormat: page number formats.
Namespace TXTextControl
    Public Enum NumberFormat
        ArabicNumbers = 0
        UppercaseRoman = 1
        LowercaseRoman = 2
        CapitalLetters = 3
        Letters = 4
        ArabicBullet = 5
    End Enum
End Namespace
