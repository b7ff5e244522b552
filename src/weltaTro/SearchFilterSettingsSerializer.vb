' Writes a SearchFilterSettings object to an XML file with XmlSerializer and reads it back, using
' the path given to the constructor for both. Any failure is turned into a return value, False
' from saving and Nothing from loading, and callers need to check it. Unless background was set to
' True, the user also sees a message box.
Imports System.Xml
Imports System.Xml.Serialization
Imports System.IO

Namespace weltaTro

Public Class SearchFilterSettingsSerializer

    'describes the file name
    Private filename As String

    'describes if something is done in background
    Private background As Boolean = False

    ''' <summary>
    ''' Serializes SearchFilterSetting
    ''' </summary>
    ''' <param name="cfilename"></param>
    Public Sub New(cfilename As String)
        filename = cfilename
    End Sub

    ''' <summary>
    ''' Pass True for background_value so that failures are reported only through the return value,
    ''' with no message box.
    ''' </summary>
    Public Sub New(cfilename As String, background_value As Boolean)
        filename = cfilename
        background = background_value
    End Sub


    ''' <summary>
    ''' Saves a SearchFilterSettings object
    ''' </summary>
    ''' <param name="pFilter"></param>
    ''' <returns></returns>
    Public Function SaveSettings(pFilter As SearchFilterSettings) As Boolean

        'options for file
        Dim fs As System.IO.FileStream = Nothing
        Dim xs As XmlSerializer = New XmlSerializer(GetType(SearchFilterSettings))
        Try
            ' FileMode.Create overwrites an existing file or creates a new one, so each save
            ' replaces the whole previous content.
            fs = System.IO.File.Open(filename, System.IO.FileMode.Create)
            xs.Serialize(fs, pFilter)
            fs.Close()
        Catch
            If Not background Then
                MsgBox("There occured an error while saving your settings. Your filters will not be usable", vbExclamation + vbOKOnly, BTApplicationTitle)
            End If
            Return False
        Finally
            If fs IsNot Nothing Then fs.Close()
        End Try

        Return True
    End Function


    ''' <summary>
    ''' Loads a SearchFilterSettings object
    ''' </summary>
    ''' <returns></returns>
    Public Function loadSettings() As SearchFilterSettings
        Dim Filter As SearchFilterSettings

        'options for file
        Dim fs As System.IO.FileStream = Nothing
        Dim xs As XmlSerializer = New XmlSerializer(GetType(SearchFilterSettings))
        Try
            ' FileMode.Open throws when the file is missing; the Catch then turns this into a
            ' Nothing result.
            fs = System.IO.File.Open(filename, System.IO.FileMode.Open)
            ' DTD processing is prohibited and no resolver is set, so reading the XML cannot pull
            ' in external entities or documents.
            Filter = xs.Deserialize(XmlReader.Create(fs, New XmlReaderSettings With {.DtdProcessing = DtdProcessing.Prohibit, .XmlResolver = Nothing}))
            fs.Close()
        Catch
            If Not background Then
                MsgBox("There occured an error while loading your settings for search filters, no filters could be loaded.", vbExclamation + vbOKOnly, BTApplicationTitle)
            End If
            Return Nothing
        Finally
            If fs IsNot Nothing Then fs.Close()
        End Try
        Return Filter
    End Function
End Class

End Namespace
