' Replacement for Windows' Scripting.FileSystemObject (the script runtime), which is not on this
' machine: a small working version on System.IO with only the members that Form1 calls.
Namespace Scripting

    Public Class FileSystemObject
        Public Function GetFolder(folderPath As String) As Folder
            Return New Folder(New IO.DirectoryInfo(folderPath))
        End Function
        ''' <summary>Form1 asks only for iomode 8 (ForAppending) with create: the file is appended to, and made where it is missing.</summary>
        Public Function OpenTextFile(fileName As String, iomode As Integer, create As Boolean) As TextStream
            Return New TextStream(New IO.StreamWriter(fileName, True))
        End Function
    End Class

    Public Class Folder
        Private ReadOnly Info As IO.DirectoryInfo
        Friend Sub New(info As IO.DirectoryInfo)
            Me.Info = info
        End Sub
        Public ReadOnly Property Files As IEnumerable(Of File)
            Get
                Return Info.GetFiles().Select(Function(f) New File With {.Name = f.Name, .Path = f.FullName})
            End Get
        End Property
        Public ReadOnly Property SubFolders As IEnumerable(Of Folder)
            Get
                Return Info.GetDirectories().Select(Function(d) New Folder(d))
            End Get
        End Property
    End Class

    Public Class File
        Public Property Name As String
        Public Property Path As String
    End Class

    Public Class TextStream
        Private ReadOnly Writer As IO.StreamWriter
        Friend Sub New(writer As IO.StreamWriter)
            Me.Writer = writer
        End Sub
        Public Sub Write(text As String)
            Writer.Write(text)
        End Sub
        Public Sub Close()
            Writer.Close()
        End Sub
    End Class

End Namespace
