' Stand-in for GemBox.Spreadsheet's SpreadsheetInfo: keeps the licence key the program sets; the stand-in
' verifies no key, so ExcelFile.SaveXlsx refuses (the licence check stays in force).
Public NotInheritable Class SpreadsheetInfo

    Private Sub New()
    End Sub

    Public Shared ReadOnly Property LicenseKey As String

    Public Shared Sub SetLicense(licenseKey As String)
        _LicenseKey = licenseKey
    End Sub

End Class
