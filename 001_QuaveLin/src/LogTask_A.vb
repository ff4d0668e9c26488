''' <summary>
''' Kind of action a screen writes to the user log. Save_Log takes the flags in the order Viewed,
''' Created, Modified, Deleted, Approved; opening a screen is logged as Viewed = 1.
''' </summary>
Public Enum LogTask_A
    Open = 1
End Enum
