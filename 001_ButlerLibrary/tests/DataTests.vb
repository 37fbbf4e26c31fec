Imports System.IO

''' <summary>
''' Checks the data classes without a box: the EEPROM image, status decoding, read-data files and
''' ring users.
''' </summary>
Public Class DataTests
    <Fact>
    Public Sub EepromPagesAndStringPages()
        Dim image As New ClassEeprom
        Dim page As New ClassEeprom.Page(New Byte() {1, 2, 3})
        page.BYTE_3F = 9
        image(3) = page
        ' Page 3 spans bytes 192 (3 * 64) to 255; BYTE_3F is the page's last byte.
        Assert.Equal(1, image.EepromToArray(192))
        Assert.Equal(9, image.EepromToArray(255))
        ' A page built from three bytes is filled out with zeros.
        Assert.Equal(New Byte() {1, 2, 3, 0}, image.GetPageArray(3).Take(4))
        image.WritePage(4, "AB C-1")
        ' The space and the dash are dropped on the way in.
        Assert.Equal("ABC1", image.ReadPageToString(4))
    End Sub

    <Fact>
    Public Sub EepromSavesAndLoadsFiles()
        Dim image As New ClassEeprom
        image.WritePage(511, "last page")
        Dim path As String = IO.Path.GetTempFileName()
        Assert.True(image.SaveFile(path))
        Dim loaded As New ClassEeprom
        Assert.True(loaded.LoadFile(path))
        Assert.Equal(image.EepromToArray, loaded.EepromToArray)
        ' A missing file gives False, not an exception.
        Assert.False(loaded.LoadFile(path & ".missing"))
        File.Delete(path)
    End Sub

    <Fact>
    Public Sub StatusDecodesBothReports()
        Dim s1(63) As Byte, s2(63) As Byte
        ' Each probe is a sign byte, then whole and tenth parts: "-", 5, 3 gives -5.3 and "+", 20,
        ' 1 gives 20.1.
        s1(1) = Asc("-") : s1(2) = 5 : s1(3) = 3
        s1(4) = Asc("+") : s1(5) = 20 : s1(6) = 1
        ' With byte 8 at 1 the signal 18 is reported; the next test sets it to 0 and expects -1.
        s1(7) = 18 : s1(8) = 1
        ' Credit is bytes 26 and 27 as whole and hundredths: 12 and 50 give 12.5; 255 in byte 26
        ' gives -1.
        s1(26) = 12 : s1(27) = 50
        Encoding.ASCII.GetBytes("356938035643809", 0, 15, s1, 28)
        ' The SMS counter is 1 * 256 + 2 = 258.
        s2(1) = 1 : s2(2) = 2
        ' Six ASCII digits as year, month, day: "240131" is 31 January 2024, compared in the
        ' current culture's short date format.
        Encoding.ASCII.GetBytes("240131", 0, 6, s2, 3)
        Dim status As New ClassStatus(s1, s2)
        Assert.Equal(-5.3, status.GetProbe.NTCinternal, 3)
        Assert.Equal(20.1, status.GetProbe.NTCexternal, 3)
        Assert.Equal(18, status.Signal)
        Assert.Equal(12.5, status.Credit, 3)
        Assert.Equal("356938035643809", status.IMEI)
        Assert.Equal(New Date(2024, 1, 31).ToShortDateString, status.PURCHASE_DATE)
        Assert.Equal(258, status.SMS_COUNTER)
    End Sub

    <Fact>
    Public Sub StatusRulesForMissingValues()
        Dim s1(63) As Byte, s2(63) As Byte
        s1(7) = 18 : s1(8) = 0
        s1(26) = 255 : s1(27) = 10
        ' A date that is not all digits is reported as "Not available".
        Encoding.ASCII.GetBytes("24-1-3", 0, 6, s2, 3)
        Dim status As New ClassStatus(s1, s2)
        Assert.Equal(-1, status.Signal)
        Assert.Equal(-1.0F, status.Credit)
        Assert.Equal("Not available", status.PURCHASE_DATE)
        ' A missing first report and a four-byte second one still build a status, with counter 0.
        Assert.Equal(0, New ClassStatus(Nothing, New Byte(3) {}).SMS_COUNTER)
    End Sub

    <Fact>
    Public Sub ReadDataLoadsWholeImagesOnly()
        Dim data(32767) As Byte
        For i As Integer = 0 To data.Length - 1
            data(i) = CByte(i Mod 251)
        Next
        ' Puts "Hi" at byte 128, the start of page 2, whose map line begins with page 002, hex
        ' address 0080 and bytes 48 69.
        data(128) = Asc("H") : data(129) = Asc("i")
        Dim path As String = IO.Path.GetTempFileName()
        File.WriteAllBytes(path, data)
        Using image As New Butler.ClassReadData
            Assert.True(image.LoadFile(path))
            Assert.Equal(data, image.ToByteArray)
            Assert.StartsWith("002   0080  48 69 ", image.ArrayMap.Split(ChrW(10))(2))
            File.WriteAllBytes(path, New Byte(99) {})
            ' A 100-byte file is refused and the image loaded before stays as it was.
            Assert.False(image.LoadFile(path))
            Assert.Equal(data, image.ToByteArray)
        End Using
        File.Delete(path)
    End Sub

    <Fact>
    Public Sub RingUserBytesHoldNameAndNumber()
        Dim user As New Butler.Thermo_Settings.RingUsersCollection.RingUser
        user.Name = "Mario Rossi, kitchen"
        user.Number = "+39333"
        Dim bytes As Byte() = user.GetBytes
        ' GetBytes gives 33 bytes: the name cut to 16, the number from byte 16, then a zero.
        Assert.Equal(33, bytes.Length)
        Assert.Equal("Mario Rossi, kit", Encoding.ASCII.GetString(bytes, 0, 16))
        Assert.Equal("+39333", Encoding.ASCII.GetString(bytes, 16, 6))
        Assert.Equal(0, bytes(22))
        ' The Name property itself keeps only the first 16 characters.
        Assert.Equal("Mario Rossi, kit", user.Name)
    End Sub
End Class
