Namespace Catapult
' The App's start: "App.exe PersInv" runs PersInv as the program; any other argument, or none, CarCost.
Module Startup
    Sub Main(ByVal args() As String)
        If args.FirstOrDefault = "PersInv" Then Application.Run(New PersInv()) Else Application.Run(New CarCost With {.bEndIt = True})
    End Sub
End Module
End Namespace
