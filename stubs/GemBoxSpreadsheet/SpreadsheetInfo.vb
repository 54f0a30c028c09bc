' Stand-in for GemBox.Spreadsheet's SpreadsheetInfo: keeps the licence key the program sets, as given.
Public NotInheritable Class SpreadsheetInfo

    Private Sub New()
    End Sub

    Public Shared ReadOnly Property LicenseKey As String

    Public Shared Sub SetLicense(licenseKey As String)
        _LicenseKey = licenseKey
    End Sub

End Class
