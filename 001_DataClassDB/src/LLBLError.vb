''' <summary>
''' Only member: AllOk, value 0, also this enum's default value.
''' </summary>
Public Enum LLBLError
    AllOk = 0
End Enum
