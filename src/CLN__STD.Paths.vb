' Appends the strSep separator to a path passed by reference, unless the path already ends in "/"
' or strSep, and reports any error through a log or a message box.
Partial Public Class CLN__STD

#Region " Functions"

#Region " Functions STANDARD"
#Region " Funzioni BusNet"

    Public Shared Sub AddDirSep(ByRef strPathName As String)

        Try
            ' Trailing spaces are ignored by the check and dropped by RTrim, so "C:\temp  "
            ' becomes "C:\temp" followed by strSep.
            If Right(Trim(strPathName), Len("/")) <> "/" And Right(Trim(strPathName), Len(strSep)) <> strSep Then
                strPathName = RTrim(strPathName) + strSep
            End If
        Catch ex As Exception
            ' The error goes to the log only if this process's log file already exists in Dir.
            ' Otherwise a message box is shown.
            If System.IO.File.Exists(Dir & "\BusNetBatch_" & Process.GetCurrentProcess.Id.ToString & ".log") Then
                WriteMsgBoxToLog("Error in AddDirSep" + vbCrLf + "Error: " + ex.Message)
            Else
                MsgBox("Error in AddDirSep" + vbCrLf + "Error: " + ex.Message, MsgBoxStyle.Exclamation, "Messaggio da " & IIf(FRIENDLY, "Friendly", "Bus.Net").ToString)
            End If
        End Try

    End Sub

#End Region

#End Region

#End Region

End Class
