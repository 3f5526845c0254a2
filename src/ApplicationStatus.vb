''' <summary>
''' Run status of the application, either Play or Stop.
''' </summary>
Public Enum ApplicationStatus
    Play
    [Stop]
End Enum
