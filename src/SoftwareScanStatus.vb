''' <summary>
''' Status of an agent software scan record, as SaveSoftware passes it.
''' </summary>
Public Enum SoftwareScanStatus
    Installed = 1
    ScanError = -2
End Enum
