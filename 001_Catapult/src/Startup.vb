Namespace Catapult
' The App's start: "App.exe CarCost" or "App.exe PersInv" runs that screen as the program.
Module Startup
    Sub Main(ByVal args() As String)
        If args(0) = "PersInv" Then Application.Run(New PersInv()) Else Application.Run(New CarCost With {.bEndIt = True})
    End Sub
End Module
End Namespace
