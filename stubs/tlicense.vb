' Stand-in for the maker's licence algorithm, which is not to be had here. It always refuses:
' the passwords it gives hold a NUL and a line break, so they never equal a typed or stored
' password, and are never empty. Only the serial's date is read back, as the serial holds it.
Namespace MELVARIX_CHANGE_EX
    Module tlicense
        ''' <summary>
        ''' data gets "20", year, month and day of the serial (day in characters 2-3, year in
        ''' 5-6, month in 10-11, as fmenu builds it).
        ''' </summary>
        Public Sub license(ByRef serial As String, ByRef data() As String, ByRef full As String, ByRef light As String, ByRef compare As String)
            data(0) = "20"
            data(1) = Mid(serial, 5, 2)
            data(2) = Mid(serial, 10, 2)
            data(3) = Mid(serial, 2, 2)
            full = refused()
            light = refused()
            compare = refused()
        End Sub

        Public Function refused() As String
            Return vbNullChar & vbCrLf & System.Guid.NewGuid().ToString()
        End Function
    End Module

    ' Stand-in for the USB licence: its code never equals an S_USB value of NETCHG.CFG.
    Module tliceusb
        Public Sub liceusb(ByRef driveSerial As String, ByRef code As String)
            code = tlicense.refused()
        End Sub
    End Module
End Namespace
