''' <summary>
''' Codes the stored procedures report in @iErrorCode. AllOk, 0, means success; the table classes
''' throw on any other code.
''' </summary>
Public Enum LLBLError
    AllOk = 0
End Enum
