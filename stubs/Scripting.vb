' Stand-in for the Windows Scripting Runtime (scrrun.dll), which this machine lacks: only the
' members the program calls. SerialNumber is the device number of the file system that holds the
' path, read from /proc/self/mountinfo (major and minor as Linux packs them).
Namespace Scripting
    Public Class FileSystemObject
        Public Function GetDrive(ByVal DriveSpec As String) As Drive
            Return New Drive(DriveSpec)
        End Function
    End Class

    Public Class Drive
        Private ReadOnly spec As String

        Public Sub New(ByVal DriveSpec As String)
            spec = System.IO.Path.GetFullPath(DriveSpec)
        End Sub

        Public ReadOnly Property SerialNumber() As Integer
            Get
                Dim best As String = "", dev As String = "0:0", f() As String
                For Each line As String In System.IO.File.ReadAllLines("/proc/self/mountinfo")
                    f = line.Split(" "c)
                    If spec.StartsWith(f(4)) And f(4).Length >= best.Length Then
                        best = f(4)
                        dev = f(2)
                    End If
                Next
                f = dev.Split(":"c)
                Return (CInt(f(0)) << 20) Or CInt(f(1))
            End Get
        End Property
    End Class
End Namespace
