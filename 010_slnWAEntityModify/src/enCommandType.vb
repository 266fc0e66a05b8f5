''' <summary>
''' Four Integer-backed command values, implicitly numbered 0 to 3 in declaration order; reordering
''' renumbers them.
''' </summary>
Enum enCommandType As Integer
    INIT
    MODIFY
    SAVE
    CANCEL
End Enum
