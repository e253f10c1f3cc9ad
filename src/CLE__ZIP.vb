' Wraps SharpZipLib's FastZip to unpack an archive into a folder or pack a folder into one. Both
' methods return True or rethrow the failure.
Option Strict Off
Option Explicit On

Imports ICSharpCode.SharpZipLib.Zip

Public Class CLE__ZIP

    Public Overloads Function UnZip(stFileIn As String, strDirOut As String) As Boolean

        Dim fz As FastZip

        Try
            ' A Nothing or empty archive path counts as success and touches nothing on disk.
            If stFileIn = "" Then Return True

            fz = New FastZip
            fz.ExtractZip(stFileIn, strDirOut, "")
            Return (True)
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    Public Function Zip(strFileOut As String, strDirIn As String) As Boolean

        Dim fz As FastZip

        Try
            If strFileOut = "" Then Return True

            fz = New FastZip
            ' True makes FastZip recurse into the subfolders of strDirIn.
            fz.CreateZip(strFileOut, strDirIn, True, "")
            Return (True)
        Catch ex As Exception
            Throw ex
        End Try

    End Function

End Class
