' Stand-in for the running-object lookup that this Visual Basic runtime lacks: GetObject with no
' PathName and Class "Visio.Application" returns the running stand-in Visio (Visio.vb). That Visio
' runs while the environment variable VISIO_DOCUMENTS lists drawing files, separated by
' Path.PathSeparator: the first call opens them, and later calls return the same instance until it
' quits. Every other call hands on to Interaction.GetObject.
Imports Microsoft.Office.Interop

Public Module RunningObjects
    Private Running As Visio.Application

    Public Function GetObject(Optional PathName As String = Nothing, Optional [Class] As String = Nothing) As Object
        If PathName IsNot Nothing OrElse [Class] <> "Visio.Application" Then Return Interaction.GetObject(PathName, [Class])
        Dim files As String = Environment.GetEnvironmentVariable("VISIO_DOCUMENTS")
        ' Error 429 is what the runtime raises when no such program runs.
        If String.IsNullOrEmpty(files) Then Err.Raise(429)
        If Running Is Nothing OrElse Running.Quitted Then
            Running = New Visio.Application
            For Each file In files.Split(New Char() {IO.Path.PathSeparator}, StringSplitOptions.RemoveEmptyEntries)
                Running.Documents.OpenEx(file, 0)
            Next
        End If
        Return Running
    End Function
End Module
