' Declares EditType in the global namespace, distinguishing Chat from Comment.
Namespace Global
Public Enum EditType
    Chat
    Comment
End Enum
End Namespace
