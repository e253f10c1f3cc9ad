''' <summary>
''' Dialog of GestError_ShowMessage: the message on top, the details below.
''' </summary>
Public Class FRM__ERRO
    Inherits System.Windows.Forms.Form

    Friend WithEvents edErrore As TextBox
    Friend WithEvents edDettagli As TextBox

    Public Sub New()
        edErrore = New TextBox With {.Multiline = True, .ReadOnly = True, .Dock = DockStyle.Top, .Height = 100}
        edDettagli = New TextBox With {.Multiline = True, .ReadOnly = True, .Dock = DockStyle.Fill, .ScrollBars = ScrollBars.Both}
        ' The filling box goes first, so the one docked on top keeps its height.
        Controls.Add(edDettagli)
        Controls.Add(edErrore)
    End Sub

End Class
