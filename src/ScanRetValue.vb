''' <summary>
''' Status sent with an agent scan record.
''' </summary>
Public Enum ScanRetValue
    OnlyUpdateStartandEndTime = 0
End Enum
