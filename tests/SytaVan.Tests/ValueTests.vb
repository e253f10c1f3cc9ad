Public Class ValueTests

    <Fact>
    Public Sub HoursInBase100BecomeHoursAndMinutes()
        Assert.Equal(2.3D, CLN__STD.ConvOra100Ora60(2.5D))
    End Sub

End Class
