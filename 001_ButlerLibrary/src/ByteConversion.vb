''' <summary>
''' Holds a 32768-byte memory image as 512 pages of 64 bytes, decodes two 64-byte status reports
''' into readable fields, and splits and joins 16-bit values. ClassEeprom owns the image buffer, and
''' pages go in and out through WritePage and ReadPage, which scale a page index by 64. Every other
''' member (the default indexer, ToString, Pages, file load and save) goes through those two methods
''' or through the buffer property. Page wraps one 64-byte array with a property per offset; pages
''' read from the image are fresh copies, so edits to one reach the image only when it is written
''' back. ClassStatus keeps the two report arrays it is given and reads each field from a fixed
''' offset: the first report holds probe, modem and input states, and the second holds the counter,
''' purchase date, message centre number and IMSI, whose counter bytes are joined with BytesToWord
''' from the ByteConversion module.
''' </summary>
Public Class ClassEeprom

    ''' <summary>
    ''' The image starts as 32768 zero bytes, which is 512 pages of 64 bytes; page n occupies bytes
    ''' n*64 to n*64+63.
    ''' </summary>
    Private e2prom As Byte() = New Byte(32767) {}

    ''' <summary>
    ''' Hands out the buffer itself, not a copy, so a caller's changes to the returned array change
    ''' the image; the setter swaps in any array, and after that the page methods reach only as far
    ''' as that array's length.
    ''' </summary>
    Public Property EepromToArray As Byte()
        Get
            Return Me.e2prom
        End Get
        Set(value As Byte())
            Me.e2prom = value
        End Set
    End Property

    ''' <summary>
    ''' Copies the 64 bytes of page into the image at pageindex*64, so page 3 lands on bytes 192 to
    ''' 255. A Nothing page is ignored without any message, and a page whose array is not exactly 64
    ''' bytes long is not written. pageindex must keep the block inside the buffer, 0 to 511 for the
    ''' default size, or the array access throws.
    ''' </summary>
    Sub WritePage(pageindex As Integer, page As Page)

        If page IsNot Nothing Then
            If page.toarray.Count = 64 Then ' LO FACCIO SOLO PER SICUREZZA PER VERIFICARE CHE LA LUNGHEZZA SIA DI 64 BYTES
                pageindex *= 64 ' MOLTIPLICO PER IL FATTORE 64

                For i = 0 To 63 ' PER OGNI DATO CONTENUTO NELLA PAGINA LO METTO DENTRO IL BUFFER *EEPROM*
                    Me.e2prom(pageindex + i) = page.toarray(i)
                Next
            Else
                ' Reached only when the page's array was replaced with one of another length; the
                ' image is left unchanged and a message box is shown.
                MsgBox("errore 64")
            End If

        End If
    End Sub

    ''' <summary>
    ''' Writes text as one page, one byte per character. Shorter text is padded with NUL characters
    ''' so the rest of the page is zeroed, and text longer than 64 characters has only its first 64
    ''' written. text must not be Nothing, since its Length is read first. Example: "AB" at page 1
    ''' puts the codes of A and B in bytes 64 and 65 and zeros in 66 to 127.
    ''' </summary>
    Sub WritePage(pageindex As Integer, text As String)
        pageindex *= 64   ' MOLTIPLICO IL BLOCCO per 64 byte
        If text.Length < 64 Then ' padright
            text = text.PadRight(64, Chr(0))
        End If

        For i = 0 To 63
            ' ToCharArray(i, 1) isolates the character at position i, and AscW gives its code,
            ' which is stored as the byte value.
            Me.e2prom(i + pageindex) = AscW(New String(text.ToCharArray(i, 1)))
        Next

    End Sub

    ''' <summary>
    ''' Copies the 64 bytes at pageindex*64 into a new array and wraps it in a new Page, so the
    ''' returned page is detached from the image: changing it does nothing to the image until it is
    ''' passed to WritePage.
    ''' </summary>
    Function ReadPage(pageindex As Integer) As Page
        pageindex *= 64
        Dim pagebytes As Byte() = New Byte(63) {}
        For i = 0 To 63
            pagebytes(i) = Me.e2prom(pageindex + i)
        Next
        Return New Page(pagebytes)
    End Function

    ''' <summary>
    ''' Turns page index into text by mapping each byte to the character with the same code and
    ''' keeping only letters and digits, so NUL padding, spaces and punctuation all disappear: bytes
    ''' for "A1 -B" followed by zeros give "A1B". A page written from text reads back as the same
    ''' text only if that text held nothing but letters and digits.
    ''' </summary>
    Function ReadPageToString(index As Integer) As String
        Dim newstring As String = ""
        Dim pag As Byte() = Me.ReadPage(index).toarray
        For Each bt As Byte In pag
            Dim chara As Char = ChrW(bt)
            If Char.IsLetterOrDigit(chara) Then
                newstring &= chara
            End If
        Next
        Return newstring
    End Function

    ''' <summary>
    ''' Writes the whole image to FilePath, replacing any existing file because append is False. Any
    ''' exception is caught and reported only as False.
    ''' </summary>
    Function SaveFile(FilePath As String) As Boolean
        Try
            My.Computer.FileSystem.WriteAllBytes(FilePath, Me.EepromToArray, False)
            Return True
        Catch ex As Exception
            Return False
        End Try


    End Function

    Function LoadFile(FilePath As String) As Boolean
        Try
            ' The image becomes the file's bytes at whatever length the file has, and page access
            ' is then bounded by that length. If reading fails, the assignment never happens, so
            ' the old image is kept and False is returned.
            Me.EepromToArray = My.Computer.FileSystem.ReadAllBytes(FilePath)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Lets the image be indexed by page number. Because the getter returns a fresh copy,
    ''' eeprom(3).BYTE_00 = 5 changes only that temporary Page; to change the image, read the page,
    ''' edit it and assign it back with eeprom(3) = page.
    ''' </summary>
    Default Public Property ItemPage(ByVal index As Integer) As Page

        Get
            Return ReadPage(index)
        End Get
        Set(value As Page)
            WritePage(index, value)
        End Set
    End Property

    ''' <summary>
    ''' Builds one text line per page from 0 to 511: the four-digit page number, a colon, and the
    ''' page's 64 bytes as 128 hex digits with no separators, such as "0002:4142" followed by the
    ''' remaining digits. The loop needs at least 512 pages in the buffer.
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim s As String = vbCrLf & "IMMAGINE EEPROM:" & vbCrLf
        For i = 0 To 511
            ' BitConverter.ToString writes bytes as "41-42"; removing the dashes leaves "4142".
            s &= i.ToString("D4") & ":" & BitConverter.ToString(Me.ReadPage(i).toarray).Replace("-", "") & vbCrLf
        Next

        Return s

    End Function

    ''' <summary>
    ''' Builds a new list of 512 page copies on every read, so each access copies the whole image,
    ''' and edits to the listed pages do not reach the image.
    ''' </summary>
    Public ReadOnly Property Pages As ICollection(Of Page)
        Get
            Dim response As New List(Of Page)
            For i = 0 To 511
                response.Add(Me.ReadPage(i))
            Next
            Return response
        End Get
    End Property

    ''' <summary>
    ''' Returns the 64-byte array of one page taken from a freshly built Pages list; it holds the
    ''' same bytes as ReadPage(PageIndex).toarray.
    ''' </summary>
    Public Overloads Function GetPageArray(ByVal PageIndex As Integer) As Byte()
        Return Me.Pages(PageIndex).toarray
    End Function

    ''' <summary>
    ''' Holds one page of bytes. The array starts zeroed and stays 64 bytes long unless toarray is
    ''' given another array.
    ''' </summary>
    Public Class Page


        Private eep_page As Byte() = New Byte(63) {}  ' un eep_piccola da 64 bytes

        ''' <summary>
        ''' Copies databytes into the start of the page and leaves the rest zero, so 10 bytes fill
        ''' offsets 0 to 9. Nothing, or an array longer than 64 bytes, leaves the page all zeros
        ''' instead of being truncated.
        ''' </summary>
        Public Sub New(Optional ByVal databytes As Byte() = Nothing)

            If (databytes IsNot Nothing) AndAlso (databytes.Length <= eep_page.Length) Then
                For i = 0 To databytes.Length - 1
                    eep_page(i) = databytes(i)
                Next
            End If

        End Sub

        ''' <summary>
        ''' Each BYTE_ property reads and writes the offset named by its hex suffix, from BYTE_00 at
        ''' 0 to BYTE_3F at 63; for example, BYTE_1A is offset 26.
        ''' </summary>
        Public Property BYTE_00 As Byte
            Get
                Return eep_page(0)
            End Get
            Set(value As Byte)
                eep_page(0) = value
            End Set
        End Property

        Public Property BYTE_01 As Byte
            Get
                Return eep_page(1)
            End Get
            Set(value As Byte)
                eep_page(1) = value
            End Set
        End Property

        Public Property BYTE_02 As Byte
            Get
                Return eep_page(2)
            End Get
            Set(value As Byte)
                eep_page(2) = value
            End Set
        End Property

        Public Property BYTE_03 As Byte
            Get
                Return eep_page(3)
            End Get
            Set(value As Byte)
                eep_page(3) = value
            End Set
        End Property

        Public Property BYTE_04 As Byte
            Get
                Return eep_page(4)
            End Get
            Set(value As Byte)
                eep_page(4) = value
            End Set
        End Property

        Public Property BYTE_05 As Byte
            Get
                Return eep_page(5)
            End Get
            Set(value As Byte)
                eep_page(5) = value
            End Set
        End Property

        Public Property BYTE_06 As Byte
            Get
                Return eep_page(6)
            End Get
            Set(value As Byte)
                eep_page(6) = value
            End Set
        End Property

        Public Property BYTE_07 As Byte
            Get
                Return eep_page(7)
            End Get
            Set(value As Byte)
                eep_page(7) = value
            End Set
        End Property

        Public Property BYTE_08 As Byte
            Get
                Return eep_page(8)
            End Get
            Set(value As Byte)
                eep_page(8) = value
            End Set
        End Property

        Public Property BYTE_09 As Byte
            Get
                Return eep_page(9)
            End Get
            Set(value As Byte)
                eep_page(9) = value
            End Set
        End Property

        Public Property BYTE_0A As Byte
            Get
                Return eep_page(10)
            End Get
            Set(value As Byte)
                eep_page(10) = value
            End Set
        End Property

        Public Property BYTE_0B As Byte
            Get
                Return eep_page(11)
            End Get
            Set(value As Byte)
                eep_page(11) = value
            End Set
        End Property

        Public Property BYTE_0C As Byte
            Get
                Return eep_page(12)
            End Get
            Set(value As Byte)
                eep_page(12) = value
            End Set
        End Property

        Public Property BYTE_0D As Byte
            Get
                Return eep_page(13)
            End Get
            Set(value As Byte)
                eep_page(13) = value
            End Set
        End Property

        Public Property BYTE_0E As Byte
            Get
                Return eep_page(14)
            End Get
            Set(value As Byte)
                eep_page(14) = value
            End Set
        End Property

        Public Property BYTE_0F As Byte
            Get
                Return eep_page(15)
            End Get
            Set(value As Byte)
                eep_page(15) = value
            End Set
        End Property

        Public Property BYTE_10 As Byte
            Get
                Return eep_page(16)
            End Get
            Set(value As Byte)
                eep_page(16) = value
            End Set
        End Property

        Public Property BYTE_11 As Byte
            Get
                Return eep_page(17)
            End Get
            Set(value As Byte)
                eep_page(17) = value
            End Set
        End Property

        Public Property BYTE_12 As Byte
            Get
                Return eep_page(18)
            End Get
            Set(value As Byte)
                eep_page(18) = value
            End Set
        End Property

        Public Property BYTE_13 As Byte
            Get
                Return eep_page(19)
            End Get
            Set(value As Byte)
                eep_page(19) = value
            End Set
        End Property

        Public Property BYTE_14 As Byte
            Get
                Return eep_page(20)
            End Get
            Set(value As Byte)
                eep_page(20) = value
            End Set
        End Property

        Public Property BYTE_15 As Byte
            Get
                Return eep_page(21)
            End Get
            Set(value As Byte)
                eep_page(21) = value
            End Set
        End Property

        Public Property BYTE_16 As Byte
            Get
                Return eep_page(22)
            End Get
            Set(value As Byte)
                eep_page(22) = value
            End Set
        End Property

        Public Property BYTE_17 As Byte
            Get
                Return eep_page(23)
            End Get
            Set(value As Byte)
                eep_page(23) = value
            End Set
        End Property

        Public Property BYTE_18 As Byte
            Get
                Return eep_page(24)
            End Get
            Set(value As Byte)
                eep_page(24) = value
            End Set
        End Property

        Public Property BYTE_19 As Byte
            Get
                Return eep_page(25)
            End Get
            Set(value As Byte)
                eep_page(25) = value
            End Set
        End Property

        Public Property BYTE_1A As Byte
            Get
                Return eep_page(26)
            End Get
            Set(value As Byte)
                eep_page(26) = value
            End Set
        End Property

        Public Property BYTE_1B As Byte
            Get
                Return eep_page(27)
            End Get
            Set(value As Byte)
                eep_page(27) = value
            End Set
        End Property

        Public Property BYTE_1C As Byte
            Get
                Return eep_page(28)
            End Get
            Set(value As Byte)
                eep_page(28) = value
            End Set
        End Property

        Public Property BYTE_1D As Byte
            Get
                Return eep_page(29)
            End Get
            Set(value As Byte)
                eep_page(29) = value
            End Set
        End Property

        Public Property BYTE_1E As Byte
            Get
                Return eep_page(30)
            End Get
            Set(value As Byte)
                eep_page(30) = value
            End Set
        End Property

        Public Property BYTE_1F As Byte
            Get
                Return eep_page(31)
            End Get
            Set(value As Byte)
                eep_page(31) = value
            End Set
        End Property

        Public Property BYTE_20 As Byte
            Get
                Return eep_page(32)
            End Get
            Set(value As Byte)
                eep_page(32) = value
            End Set
        End Property

        Public Property BYTE_21 As Byte
            Get
                Return eep_page(33)
            End Get
            Set(value As Byte)
                eep_page(33) = value
            End Set
        End Property

        Public Property BYTE_22 As Byte
            Get
                Return eep_page(34)
            End Get
            Set(value As Byte)
                eep_page(34) = value
            End Set
        End Property

        Public Property BYTE_23 As Byte
            Get
                Return eep_page(35)
            End Get
            Set(value As Byte)
                eep_page(35) = value
            End Set
        End Property

        Public Property BYTE_24 As Byte
            Get
                Return eep_page(36)
            End Get
            Set(value As Byte)
                eep_page(36) = value
            End Set
        End Property

        Public Property BYTE_25 As Byte
            Get
                Return eep_page(37)
            End Get
            Set(value As Byte)
                eep_page(37) = value
            End Set
        End Property

        Public Property BYTE_26 As Byte
            Get
                Return eep_page(38)
            End Get
            Set(value As Byte)
                eep_page(38) = value
            End Set
        End Property

        Public Property BYTE_27 As Byte
            Get
                Return eep_page(39)
            End Get
            Set(value As Byte)
                eep_page(39) = value
            End Set
        End Property

        Public Property BYTE_28 As Byte
            Get
                Return eep_page(40)
            End Get
            Set(value As Byte)
                eep_page(40) = value
            End Set
        End Property

        Public Property BYTE_29 As Byte
            Get
                Return eep_page(41)
            End Get
            Set(value As Byte)
                eep_page(41) = value
            End Set
        End Property

        Public Property BYTE_2A As Byte
            Get
                Return eep_page(42)
            End Get
            Set(value As Byte)
                eep_page(42) = value
            End Set
        End Property

        Public Property BYTE_2B As Byte
            Get
                Return eep_page(43)
            End Get
            Set(value As Byte)
                eep_page(43) = value
            End Set
        End Property

        Public Property BYTE_2C As Byte
            Get
                Return eep_page(44)
            End Get
            Set(value As Byte)
                eep_page(44) = value
            End Set
        End Property

        Public Property BYTE_2D As Byte
            Get
                Return eep_page(45)
            End Get
            Set(value As Byte)
                eep_page(45) = value
            End Set
        End Property

        Public Property BYTE_2E As Byte
            Get
                Return eep_page(46)
            End Get
            Set(value As Byte)
                eep_page(46) = value
            End Set
        End Property

        Public Property BYTE_2F As Byte
            Get
                Return eep_page(47)
            End Get
            Set(value As Byte)
                eep_page(47) = value
            End Set
        End Property

        Public Property BYTE_30 As Byte
            Get
                Return eep_page(48)
            End Get
            Set(value As Byte)
                eep_page(48) = value
            End Set
        End Property

        Public Property BYTE_31 As Byte
            Get
                Return eep_page(49)
            End Get
            Set(value As Byte)
                eep_page(49) = value
            End Set
        End Property

        Public Property BYTE_32 As Byte
            Get
                Return eep_page(50)
            End Get
            Set(value As Byte)
                eep_page(50) = value
            End Set
        End Property

        Public Property BYTE_33 As Byte
            Get
                Return eep_page(51)
            End Get
            Set(value As Byte)
                eep_page(51) = value
            End Set
        End Property

        Public Property BYTE_34 As Byte
            Get
                Return eep_page(52)
            End Get
            Set(value As Byte)
                eep_page(52) = value
            End Set
        End Property

        Public Property BYTE_35 As Byte
            Get
                Return eep_page(53)
            End Get
            Set(value As Byte)
                eep_page(53) = value
            End Set
        End Property

        Public Property BYTE_36 As Byte
            Get
                Return eep_page(54)
            End Get
            Set(value As Byte)
                eep_page(54) = value
            End Set
        End Property

        Public Property BYTE_37 As Byte
            Get
                Return eep_page(55)
            End Get
            Set(value As Byte)
                eep_page(55) = value
            End Set
        End Property

        Public Property BYTE_38 As Byte
            Get
                Return eep_page(56)
            End Get
            Set(value As Byte)
                eep_page(56) = value
            End Set
        End Property

        Public Property BYTE_39 As Byte
            Get
                Return eep_page(57)
            End Get
            Set(value As Byte)
                eep_page(57) = value
            End Set
        End Property

        Public Property BYTE_3A As Byte
            Get
                Return eep_page(58)
            End Get
            Set(value As Byte)
                eep_page(58) = value
            End Set
        End Property

        Public Property BYTE_3B As Byte
            Get
                Return eep_page(59)
            End Get
            Set(value As Byte)
                eep_page(59) = value
            End Set
        End Property

        Public Property BYTE_3C As Byte
            Get
                Return eep_page(60)
            End Get
            Set(value As Byte)
                eep_page(60) = value
            End Set
        End Property

        Public Property BYTE_3D As Byte
            Get
                Return eep_page(61)
            End Get
            Set(value As Byte)
                eep_page(61) = value
            End Set
        End Property

        Public Property BYTE_3E As Byte
            Get
                Return eep_page(62)
            End Get
            Set(value As Byte)
                eep_page(62) = value
            End Set
        End Property

        Public Property BYTE_3F As Byte
            Get
                Return eep_page(63)
            End Get
            Set(value As Byte)
                eep_page(63) = value
            End Set
        End Property

        ''' <summary>
        ''' Gives the page's own array, not a copy, so changes through it change the page. The
        ''' setter accepts any length, and WritePage then writes the page only if that length is 64.
        ''' </summary>
        Public Property toarray As Byte()
            Get
                Return eep_page
            End Get
            Set(value As Byte())
                eep_page = value
            End Set
        End Property
    End Class

End Class


' questa è la lettura dello STATUS
Public Class ClassStatus

    ''' <summary>
    ''' SMS_COUNTER, PURCHASE_DATE, SMS_CENTER and IMSI read databytes2; every other field reads
    ''' databytes1.
    ''' </summary>
    Private databytes1 As Byte()
    Private databytes2 As Byte()


    ''' <summary>
    ''' Keeps a reference to each report that is at least 64 bytes long, and longer arrays are kept
    ''' whole. A shorter report is replaced by 64 zero bytes like a missing one, so every fixed
    ''' offset up to 63 can be read without going out of range.
    ''' </summary>
    Public Sub New(ByVal status1 As Byte(), ByVal Status2 As Byte())
        Try
            If status1 Is Nothing OrElse status1.Length < 64 Then        'se non passato il parametro inizializzo la memoria a zero
                Me.databytes1 = New Byte(63) {}
            Else
                Me.databytes1 = status1
            End If

            If Status2 Is Nothing OrElse Status2.Length < 64 Then
                Me.databytes2 = New Byte(63) {}
            Else
                Me.databytes2 = Status2
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Signed readings of two probes, each stored as a sign character, a whole part and a tenths
    ''' part as they appear in the first report.
    ''' </summary>
    Structure NtcSensors
        Friend NTC1_int As Integer
        Friend NTC1_dec As Integer
        Friend NTC1_sym As Char
        Friend NTC2_int As Integer
        Friend NTC2_dec As Integer
        Friend NTC2_sym As Char

        ''' <summary>
        ''' Adds the tenths to the whole part, then negates the result when the sign character is
        ''' "-": sign "-", 12 and 5 give -12.5. Any other sign character leaves the value positive.
        ''' </summary>
        Public ReadOnly Property NTCinternal As Single
            Get
                Dim internaltemp As Single = Me.NTC1_dec / 10.0F
                internaltemp += Me.NTC1_int
                If Me.NTC1_sym = "-" Then
                    internaltemp *= -1
                End If
                Return internaltemp
            End Get
        End Property


        ''' <summary>
        ''' Same rule for the second probe: sign "+", 3 and 7 give 3.7.
        ''' </summary>
        Public ReadOnly Property NTCexternal As Single
            Get
                Dim ExternalTemp As Single = Me.NTC2_dec / 10.0F
                ExternalTemp += Me.NTC2_int
                If Me.NTC2_sym = "-" Then
                    ExternalTemp *= -1
                End If
                Return ExternalTemp
            End Get
        End Property
    End Structure

    ''' <summary>
    ''' Fills both probes from fixed offsets of the first report. Bytes 1 to 3 are the sign, whole
    ''' part and tenths of the first probe, and bytes 4 to 6 are those of the second. Each sign byte
    ''' becomes a character by its code, so byte 45 becomes "-".
    ''' </summary>
    Public Function GetProbe() As NtcSensors
        Dim TempSensors As New NtcSensors
        TempSensors.NTC1_sym = Chr(databytes1(1))
        TempSensors.NTC1_int = databytes1(2)
        TempSensors.NTC1_dec = databytes1(3)

        TempSensors.NTC2_sym = Chr(databytes1(4))
        TempSensors.NTC2_int = databytes1(5)
        TempSensors.NTC2_dec = databytes1(6)
        Return TempSensors
    End Function

    ''' <summary>
    ''' Byte 7 counts only when byte 8, the ServiceAvailable value, is exactly 1. Any other value of
    ''' byte 8 gives -1, so -1 means no reading rather than a signal of zero.
    ''' </summary>
    Public ReadOnly Property Signal As Integer
        Get
            If databytes1(8) = 1 Then
                Return databytes1(7)
            End If
            Return -1
        End Get

    End Property

    Public ReadOnly Property ServiceAvailable As Integer
        Get
            Return databytes1(8)
        End Get

    End Property

    Public ReadOnly Property isMessaging As Integer
        Get
            Return databytes1(9)
        End Get
    End Property

    Public ReadOnly Property isCalling As Integer
        Get
            Return databytes1(10)
        End Get
    End Property

    ''' <summary>
    ''' Any nonzero byte 11 counts as roaming.
    ''' </summary>
    Public ReadOnly Property IsRoaming() As Boolean
        Get
            If databytes1(11) <> 0 Then
                Return True
            End If
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Reads byte 13 inverted: zero means pressed, and any other value means not pressed.
    ''' </summary>
    Public ReadOnly Property ButtonPressed As Boolean
        Get
            If databytes1(13) = 0 Then
                Return True
            End If
            Return False
        End Get

    End Property

    ''' <summary>
    ''' Returns byte 14. The 0 fallback is reached only for an array shorter than 15 bytes, which
    ''' the constructor's 64-byte minimum rules out.
    ''' </summary>
    Public ReadOnly Property Input1status As Integer
        Get
            If databytes1.Length >= 15 Then
                Return databytes1(14)
            End If
            Return 0 'inesistente
        End Get
    End Property

    Public ReadOnly Property Input2status As Integer
        Get
            Return databytes1(15)
        End Get


    End Property

    Public ReadOnly Property Outputstatus As Integer
        Get
            Return databytes1(16)
        End Get
    End Property

    ''' <summary>
    ''' Byte 17 is inverted: zero means a SIM is present, and any nonzero value means none.
    ''' </summary>
    Public ReadOnly Property SimPresent As Boolean
        Get
            If databytes1(17) <> 0 Then
                Return False
            Else
                Return True
            End If
        End Get
    End Property

    Public ReadOnly Property ModemReady As Integer
        Get
            Return databytes1(18)
        End Get
    End Property

    ''' <summary>
    ''' RI, RTS, CTS, DSR, DCD and DTR return bytes 19 to 24, in that order, as raw values.
    ''' </summary>
    Public ReadOnly Property RI As Integer
        Get
            Return databytes1(19)
        End Get
    End Property

    Public ReadOnly Property RTS As Integer
        Get
            Return databytes1(20)
        End Get
    End Property

    Public ReadOnly Property CTS As Integer
        Get
            Return databytes1(21)
        End Get

    End Property

    Public ReadOnly Property DSR As Integer
        Get
            Return databytes1(22)
        End Get
    End Property

    Public ReadOnly Property DCD As Integer
        Get
            Return databytes1(23)
        End Get
    End Property

    Public ReadOnly Property DTR As Integer
        Get
            Return databytes1(24)
        End Get
    End Property

    ''' <summary>
    ''' Gives byte 25 as decimal text, so 87 becomes "87".
    ''' </summary>
    Public ReadOnly Property Battery As String
        Get
            Return CStr(databytes1(25))
        End Get
    End Property

    ''' <summary>
    ''' Byte 26 is the whole part and byte 27 the hundredths: 12 and 50 give 12.5. A sum above 255
    ''' returns -1 instead, so 255 and 10 give 255.1 and therefore -1.
    ''' </summary>
    Public ReadOnly Property Credit As Single
        Get
            Dim tempcred As Single = databytes1(27) / 100
            tempcred += databytes1(26)
            If tempcred > 255 Then
                Return -1
            End If
            Return tempcred
        End Get
    End Property

    Public ReadOnly Property IMEI As String
        Get
            ' Decodes the whole report as ASCII with one character per byte, so string positions
            ' match byte offsets. The 15 characters at 28 to 42 are returned as they stand, with
            ' NULs included and bytes above 127 shown as "?".
            Return System.Text.Encoding.ASCII.GetString(databytes1).Substring(28, 15)
        End Get
    End Property

    Public ReadOnly Property VERSION As String
        Get
            Try
                ' Takes characters 43 to 53; any exception from decoding or Substring yields an
                ' empty string.
                Return System.Text.Encoding.ASCII.GetString(Me.databytes1).Substring(43, 11)
            Catch

            End Try
            Return ""
        End Get
    End Property

    Public ReadOnly Property AutoUpdate As Byte
        Get
            Return Me.databytes1(54)
        End Get
    End Property

    Public ReadOnly Property Curr_Operator As String
        Get
            ' Takes characters 55 to 60 and strips NUL padding from both ends, so a shorter name
            ' padded with zeros comes back without them.
            Return System.Text.Encoding.ASCII.GetString(Me.databytes1).Substring(55, 6).Trim(Chr(0))
        End Get

    End Property

    Public ReadOnly Property LedCode As Byte
        Get
            Return Me.databytes1(61)
        End Get
    End Property

    Public ReadOnly Property SMS_COUNTER As Integer
        Get
            Try
                ' Joins byte 1 of the second report as the high byte and byte 2 as the low byte,
                ' so 1 and 2 give 258. Any exception yields 0.
                Return ByteConversion.BytesToWord(Me.databytes2(1), Me.databytes2(2))
            Catch ex As Exception
                Return 0
            End Try

        End Get
    End Property

    ''' <summary>
    ''' Takes bytes 3 to 10 of the second report with only letters and digits kept, and accepts the
    ''' result only when exactly six characters remain and all are digits. It is then read as year,
    ''' month and day in yyMMdd form and shown as a short date in the current culture. Anything else
    ''' gives "Not available", including a leftover letter.
    ''' </summary>
    Public ReadOnly Property PURCHASE_DATE As String
        Get
            Dim StrToConvert As String = Me.ByteToString(3, 8)
            If StrToConvert.Length = 6 Then
                For Each cha As Char In StrToConvert
                    If Not Char.IsDigit(cha) Then
                        Return "Not available"
                    End If
                Next
                Dim myDate As DateTime
                myDate = DateTime.ParseExact(StrToConvert, "yyMMdd",
                                             System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat)
                Return myDate.ToShortDateString
            End If
            Return "Not available"

        End Get
    End Property

    Public ReadOnly Property SMS_CENTER As String
        Get
            ' Takes bytes 11 to 30 of the second report with only letters and digits kept, so a
            ' leading "+" or any separator is dropped.
            Return Me.ByteToString(11, 20)
        End Get
    End Property

    Public ReadOnly Property IMSI As String
        Get
            ' Takes bytes 31 to 45 of the second report, with letters and digits only.
            Return Me.ByteToString(31, 15)
        End Get
    End Property

    ''' <summary>
    ''' Decodes the second report as ASCII and takes stop_index characters starting at start_index,
    ''' because Substring reads its second argument as a length; (3, 8) covers bytes 3 to 10. Any
    ''' character that is not a letter or digit is dropped, which removes NUL padding. start_index
    ''' plus stop_index must not exceed the report length, or Substring throws.
    ''' </summary>
    Private Function ByteToString(ByVal start_index As Integer, ByVal stop_index As Integer) As String
        Dim StrTemp As String = ""
        Dim str As String = System.Text.Encoding.ASCII.GetString(Me.databytes2).Substring(start_index, stop_index)
        For Each chara As Char In str

            If Char.IsLetterOrDigit(chara) Then
                StrTemp &= chara
            End If
        Next
        Return StrTemp
    End Function

End Class


''' <summary>
''' Splits 16-bit values into the two bytes that the box's reports carry, high byte first, and
''' joins them back.
''' </summary>
Module ByteConversion

    ''' <summary>
    ''' Bits 8 to 15, so &amp;H5080 gives &amp;H50, and a negative Short gives its two's complement
    ''' high byte: -5 gives &amp;HFF.
    ''' </summary>
    Function HighByte(value As Integer) As Byte
        ' Shifting an Integer right keeps its sign, so the mask is what confines the result to 0
        ' to 255; without it, CByte would throw for a negative value or one above &HFFFF.
        Return CByte((value >> 8) And &HFF)
    End Function

    ''' <summary>
    ''' Bits 0 to 7, so &amp;H5080 gives &amp;H80 and -5 gives &amp;HFB.
    ''' </summary>
    Function LowByte(value As Integer) As Byte
        ' The mask keeps CByte in range for any Integer, negatives included.
        Return CByte(value And &HFF)
    End Function

    ''' <summary>
    ''' The reverse of HighByte and LowByte: 1 and 2 give 258.
    ''' </summary>
    Function BytesToWord(high As Byte, low As Byte) As Integer
        ' high is widened to Integer first because VB masks a Byte's shift count to 0 to 7, so
        ' shifting the Byte itself by 8 would leave it unchanged. Or is enough to join the two
        ' because the shifted value's low 8 bits are zero.
        Return (CInt(high) << 8) Or low
    End Function
End Module
