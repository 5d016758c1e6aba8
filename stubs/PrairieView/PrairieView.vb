' A plain stand-in for the host program "Prairie View.exe"; only its version info is used.
Module PrairieView
    Sub Main()
    End Sub
End Module
