' Does the main menu's part: sets the user's context and shows the Hospital Locations screen.
' Usage: HMLocationsExample.exe "<MySQL connection string>"
Module Program
    Sub Main(ByVal args As String())
        sConnString = args(0)
        sUserId = "admin"
        sCompName = "General Hospital"
        sMenudesc = "Hospital Locations"
        sAccess = "1111"
        sComponentPath = Path.GetDirectoryName(GetType(HMLocations).Assembly.Location)
        Application.Run(New HMLocations)
    End Sub
End Module
