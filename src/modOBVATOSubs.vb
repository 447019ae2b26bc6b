Public Module modOBVATOSubs

    ''' <summary>
    ''' Lässt anstehende Fensternachrichten abarbeiten.
    ''' </summary>
    Public Sub DoEvents()
        Application.DoEvents()
    End Sub

End Module
