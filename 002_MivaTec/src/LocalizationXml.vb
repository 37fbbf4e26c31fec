' Reads the localized strings for one language from an XML file embedded in the assembly. The enum
' value picks an element name. The first manifest resource whose name contains the given file name
' is parsed. The inner text of every element with that name is returned in document order, so
' callers index the array by position.
Imports System.Reflection
Imports System.Xml

Module LocalizationXml
    Public Enum LocaleLanguages
        English
        German
        Italian
        French
        Spanish
    End Enum
    Public Function GetLocalizationStrings(filename As String, language As LocaleLanguages) As String()
        Dim Lang As String
        Select Case language
            Case LocaleLanguages.German
                Lang = "German"
            Case LocaleLanguages.French
                Lang = "French"
            Case LocaleLanguages.Italian
                Lang = "Italian"
            Case LocaleLanguages.Spanish
                Lang = "Spanisch"
            Case Else
                Lang = "English"
        End Select
        Dim Asm As Assembly = Assembly.GetExecutingAssembly
        Dim resName = ""
        ' This is a substring match; the first resource name containing filename, in the order the
        ' assembly lists them, is used.
        For Each res In Asm.GetManifestResourceNames
            If res.Contains(filename) Then
                resName = res
                Exit For
            End If
        Next
        Dim docIn As XmlDocument = New XmlDocument
        Using stream As IO.Stream = Asm.GetManifestResourceStream(resName)
            docIn.Load(stream)
        End Using
        Dim Strs As XmlNodeList = docIn.GetElementsByTagName(Lang)
        Dim LocStrings As List(Of String) = New List(Of String)
        For Each str As XmlNode In Strs
            LocStrings.Add(str.InnerText)
        Next
        Return LocStrings.ToArray
    End Function
End Module
