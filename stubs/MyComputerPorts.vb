' Stand-in for My.Computer.Ports on Mono (where SerialPortNames lists /dev/... paths, so no
' COM<n> name reaches the Set Com page). Ports here is the working directory's COM<n>
' entries, e.g. the COM1 link that scripts/start.sh makes to a pseudo-terminal; the program
' opens "COM" & PortNo as a path relative to that directory. Compiled into AppExe.
Imports System.Collections.ObjectModel

Namespace My

    Partial Friend Class MyComputer
        Private ReadOnly mPorts As New ComPortsInWorkingDirectory

        Public Shadows ReadOnly Property Ports As ComPortsInWorkingDirectory
            Get
                Return mPorts
            End Get
        End Property
    End Class

    Friend Class ComPortsInWorkingDirectory
        ''' <summary>Names COM&lt;n&gt; of the entries in the current working directory.</summary>
        Public ReadOnly Property SerialPortNames As ReadOnlyCollection(Of String)
            Get
                Dim names As New List(Of String)
                For Each path As String In System.IO.Directory.GetFileSystemEntries(System.IO.Directory.GetCurrentDirectory(), "COM*")
                    Dim name As String = System.IO.Path.GetFileName(path)
                    Dim n As Integer
                    If Integer.TryParse(name.Substring(3), n) AndAlso name = "COM" & n.ToString() Then names.Add(name)
                Next
                Return New ReadOnlyCollection(Of String)(names)
            End Get
        End Property
    End Class

End Namespace
