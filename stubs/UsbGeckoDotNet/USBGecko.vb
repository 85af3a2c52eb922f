' Stand-in of the USB Gecko device and its library USBGeckoDotNet: the console's memory is the folder
' named by the environment variable USBGECKO_RAM, where each file named by a hex address (90000000.bin)
' is mapped at that address; other addresses read as zeros.
Namespace UsbGeckoDotNet
    Public Class USBGecko
        Private folder As String

        ''' <summary>Connects to the memory folder; fails as a missing device does when there is none.</summary>
        Public Sub Connect()
            folder = Environment.GetEnvironmentVariable("USBGECKO_RAM")
            If folder Is Nothing OrElse Not IO.Directory.Exists(folder) Then Throw New Exception("USB Gecko not found")
        End Sub

        ''' <summary>Pauses the game; the memory folder holds still anyway.</summary>
        Public Sub Pause()
        End Sub

        ''' <summary>Resumes the game.</summary>
        Public Sub Unfreeze()
        End Sub

        ''' <summary>Reads the bytes from startAddress up to, not including, endAddress.</summary>
        Public Function ReadMemory(ByVal startAddress As UInt32, ByVal endAddress As UInt32) As Byte()
            Dim bytes(CLng(endAddress) - startAddress - 1) As Byte
            Mapped(startAddress, bytes.Length, Sub(s, offset, count) s.Read(bytes, offset, count))
            Return bytes
        End Function

        ''' <summary>Writes bytes at address into the mapped files.</summary>
        Public Sub WriteMemory(ByVal address As UInt32, ByVal bytes As Byte())
            Mapped(address, bytes.Length, Sub(s, offset, count) s.Write(bytes, offset, count))
        End Sub

        ' Calls act with each mapped file placed at the part of [address, address + length) it covers.
        Private Sub Mapped(ByVal address As UInt32, ByVal length As Long, ByVal act As Action(Of IO.FileStream, Integer, Integer))
            For Each f In IO.Directory.GetFiles(folder)
                Dim at As UInt32
                If Not UInt32.TryParse(IO.Path.GetFileNameWithoutExtension(f), Globalization.NumberStyles.HexNumber, Nothing, at) Then Continue For
                Dim from = Math.Max(CLng(address), at), upto = Math.Min(address + length, at + New IO.FileInfo(f).Length)
                If from >= upto Then Continue For
                Using s As New IO.FileStream(f, IO.FileMode.Open)
                    s.Position = from - at
                    act(s, CInt(from - address), CInt(upto - from))
                End Using
            Next
        End Sub
    End Class
End Namespace
