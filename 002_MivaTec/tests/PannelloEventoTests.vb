''' <summary>
''' Checks PannelloEvento: six 64-byte pages given to SetEventsSettings come back unchanged from
''' GetEventsSettings, and setting EventType writes its code into byte 0 of the first page (2 for
''' Input, 0 for Temperature) and retitles the panel. Page pads the given bytes to 64 with zeros,
''' and titles are found through PannelloStatoTests.Ctl.
''' </summary>
Public Class PannelloEventoTests
    Private Shared Function Page(ParamArray values As Byte()) As Byte()
        Dim result(63) As Byte
        values.CopyTo(result, 0)
        Return result
    End Function

    <Fact>
    Public Sub SettingsComeBackAsTheyWentIn()
        Using p As New PannelloEvento
            Dim pages As Byte()() = {Page(0, 1, 110, 1, 3), Page(72, 111, 116), Page(67, 111, 108, 100),
                                     Page(0, 0, 40, 2, 0), Page(87, 97, 114, 109), Page(79, 75)}
            p.SetEventsSettings(pages(0), pages(1), pages(2), pages(3), pages(4), pages(5))
            Assert.Equal(pages, p.GetEventsSettings())
        End Using
    End Sub

    <Fact>
    Public Sub EventTypeSetsModelAndTitles()
        Using p As New PannelloEvento
            p.EventType = PannelloEvento.EventTypes.Input
            Assert.Equal(2, p.GetEventsSettings()(0)(0))
            Assert.Equal("INPUT ALARM", PannelloStatoTests.Ctl(p, "LabelTitle1").Text)
            p.EventType = PannelloEvento.EventTypes.Temperature
            Assert.Equal(0, p.GetEventsSettings()(0)(0))
            Assert.Equal("TEMPERATURE ALARM 2", PannelloStatoTests.Ctl(p, "LabelTitle2").Text)
        End Using
    End Sub
End Class
