' The user's context that the program's main menu sets before it shows a screen.
Public Module modGlobals
    Public sComponentPath As String
    Public sMenudesc As String
    Public sCompName As String
    Public sUserId As String
    Public sAccess As String
    Public sIsErrors As Integer
    Public sErrMessage As String
    Public sConnString As String
End Module
