''' <summary>
''' Holds the German language code ciDE and an enum of message-box icons.
''' </summary>
Public Module Constants

    Public Const ciDE As Integer = 0

    Public Enum eIcons
        vbQuestion = MsgBoxStyle.Question
    End Enum

End Module
