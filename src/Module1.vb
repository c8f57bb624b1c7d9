Module Module1
    ''' <summary>
    ''' True once the program is registered. zhuceForm_Load reads it.
    ''' </summary>
    Public zcyn As Boolean
End Module
