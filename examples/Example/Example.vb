Imports System.Data.SQLite
Imports System.IO
Imports SytaVan

' Saves the value given on the command line in the settings registry of profile esempio, reads it back
' and prints it. Run it from its output folder: the profile, the database and the SQLite provider are there.
Module Example

    Sub Main(args() As String)
        CLN__STD.Application_StartupPath = Directory.GetCurrentDirectory()
        If Not File.Exists("esempio.db") Then
            Using cn As New SQLiteConnection("Data Source=esempio.db")
                cn.Open()
                Using cmd As New SQLiteCommand(File.ReadAllText("regedit.sql"), cn)
                    cmd.ExecuteNonQuery()
                    cmd.CommandText = "INSERT INTO regedit VALUES (@pc, '*', @software, '*', '*', 'SystemInst', @mode)"
                    cmd.Parameters.AddWithValue("@pc", Environment.MachineName)
                    cmd.Parameters.AddWithValue("@software", "ESEMPIO")
                    cmd.Parameters.AddWithValue("@mode", "1")
                    cmd.ExecuteNonQuery()
                End Using
            End Using
        End If

        CLN__STD.SaveSettingReg("ESEMPIO", "esempio\OPZIONI", "Esempio", args(0))
        Console.WriteLine(CLN__STD.GetSettingReg("ESEMPIO", "esempio\OPZIONI", "Esempio", ""))
    End Sub

End Module
