' Stand-in for Windows' Scripting.FileSystemObject, which the program makes with CreateObject.
' Only GetFile and the Name, Size and DateCreated of the file it returns are used.
Namespace Scripting
    <System.Runtime.InteropServices.ProgId("Scripting.FileSystemObject")> _
    Public Class FileSystemObject
        ''' <summary>
        ''' A missing file throws, as the Windows object does.
        ''' </summary>
        Public Function GetFile(ByVal FilePath As String) As File
            If Not System.IO.File.Exists(FilePath) Then Throw New System.IO.FileNotFoundException("File not found", FilePath)
            Return New File(New System.IO.FileInfo(FilePath))
        End Function
    End Class

    Public Class File
        Private ReadOnly _Info As System.IO.FileInfo

        Public Sub New(ByVal Info As System.IO.FileInfo)
            _Info = Info
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return _Info.Name
            End Get
        End Property

        Public ReadOnly Property Size() As Long
            Get
                Return _Info.Length
            End Get
        End Property

        Public ReadOnly Property DateCreated() As Date
            Get
                Return _Info.CreationTime
            End Get
        End Property
    End Class
End Namespace
