' Stand-in for the MetroFramework enums (themed WinForms library, not served here) that the forms set.
Namespace MetroFramework

    Public Enum MetroColorStyle
        [Default] = 0
        Blue = 4
    End Enum

    Public Enum MetroThemeStyle
        [Default] = 0
        Light = 1
    End Enum

    Public Enum MetroCheckBoxSize
        Small = 0
        Medium = 1
    End Enum

    Public Enum MetroTextBoxSize
        Small = 0
        Medium = 1
    End Enum

End Namespace
