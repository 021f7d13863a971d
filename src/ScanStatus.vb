''' <summary>
''' Mode of an agent scan record. ScanComputer passes 1 (start) and 2 (completion) as numbers.
''' </summary>
Public Enum ScanStatus
    FailedConnection = 3
End Enum
