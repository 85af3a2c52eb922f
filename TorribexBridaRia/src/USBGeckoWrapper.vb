Imports UsbGeckoDotNet

''' <summary>The one USB Gecko the app talks to.</summary>
Public Module USBGeckoWrapper
    Public usbgecko As USBGecko

    ''' <summary>Connects when not yet connected; True when the game id at 0x80000000 starts with "RMC".</summary>
    Public Function isMKW() As Boolean
        If usbgecko Is Nothing Then
            Dim gecko As New USBGecko
            gecko.Connect()
            usbgecko = gecko
        End If
        Return Text.Encoding.ASCII.GetString(usbgecko.ReadMemory(&H80000000UI, &H80000003UI)) = "RMC"
    End Function
End Module
