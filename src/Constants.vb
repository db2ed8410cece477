''' <summary>
''' The kinds of message that ShowError is given, and the window styles a started program or file
''' opens with (the values of ProcessWindowStyle).
''' </summary>
Public Module Constants

    Public Enum MessageType
        [Error]
        Err
        ErrorMessage
        Exception
        RuntimeError
        Information
        File
        SystempHiddenMsg
    End Enum

    Public Enum WindowStyle
        Normal = 0
        Maximized = 3
    End Enum

End Module
