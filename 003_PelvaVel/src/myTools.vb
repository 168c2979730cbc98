Imports System.IO
Imports System.IO.Compression

Namespace myTools
    Public Class IOTools
        ''' <summary>The program's folder, ending in a directory separator.</summary>
        Public Shared Function AppCurrentDir() As String
            Return Application.StartupPath & Path.DirectorySeparatorChar
        End Function

        ''' <summary>Compresses Source into Dest (gzip), or with Decompress unpacks Source into Dest.</summary>
        Public Shared Sub ZipFile(Source As String, Dest As String, Mode As CompressionMode)
            Using Input As FileStream = File.OpenRead(Source), Output As FileStream = File.Create(Dest)
                If Mode = CompressionMode.Compress Then
                    Using Zip As New GZipStream(Output, CompressionMode.Compress)
                        Input.CopyTo(Zip)
                    End Using
                Else
                    Using Zip As New GZipStream(Input, CompressionMode.Decompress)
                        Zip.CopyTo(Output)
                    End Using
                End If
            End Using
        End Sub
    End Class

    Public Class VisualTools
        ''' <summary>Moves the focus to the control after Current in Frm's tab order.</summary>
        Public Shared Sub NextFocus(Frm As Form, Current As Object)
            Frm.SelectNextControl(CType(Current, Control), True, True, True, True)
        End Sub
    End Class
End Namespace
