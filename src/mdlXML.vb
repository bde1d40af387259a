Imports System.IO
Imports System.Text.Encoding
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Reflection

''' <summary>
''' Helpers that round-trip objects through XmlSerializer. The serializer is built from the object's
''' runtime type, so the object passed must not be Nothing.
''' </summary>
Module mdlXML
    ''' =============================================================
    ''' Serializza un oggetto in formato XML (restituiscela stringa
    ''' xml che rapp. l'oggetto)
    ''' 
    ''' vobjRef : Riferimento all'oggetto da serializzare
    ''' 
    ''' output : stringa XML
    ''' =============================================================
    Public Function XmlSerializeObj(ByVal vobjRef As Object) As String

        Dim objStreamReader As StreamReader = Nothing
        Dim objMemoryStream As New MemoryStream
        Dim xmlSettings As New XmlWriterSettings()
        Dim objXmlWriter As XmlWriter

        Try
            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            'Create XmlWrite
            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            xmlSettings.Encoding = UTF8
            xmlSettings.Indent = True

            ' The UTF-8 setting makes the writer emit a byte order mark and declare utf-8 in the
            ' XML header.
            objXmlWriter = XmlWriter.Create(objMemoryStream, xmlSettings)

            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            'Serializzo
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            Dim xsSubmit As New XmlSerializer(vobjRef.GetType)
            xsSubmit.Serialize(objXmlWriter, vobjRef)

            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            'Leggo il flusso e restituisco la stringa XML
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            objMemoryStream.Seek(0, SeekOrigin.Begin)

            ' Serializing leaves the stream position at the end, which is why it is rewound before
            ' reading. The reader detects the byte order mark and drops it from the returned
            ' string.
            objStreamReader = New StreamReader(objMemoryStream)
            Return objStreamReader.ReadToEnd()
        Finally
            If Not (objStreamReader Is Nothing) Then
                objStreamReader.Dispose()
            End If
            ' Disposing the reader already closes this stream; a second Dispose on a MemoryStream
            ' has no further effect.
            If Not (objMemoryStream Is Nothing) Then
                objMemoryStream.Dispose()
            End If
        End Try

    End Function

    ''' =============================================================
    ''' Deserializza una stringa XML in un oggetto (l'oggetto deve 
    ''' essere gia' istanziato)
    ''' 
    ''' vstrXML : Stringa XML 
    '''' vobjRef : Riferimento all'oggetto in cui deserializzare 
    ''' =============================================================
    Public Sub XmlDeSerializeObj(ByVal vstrXML As String, ByRef vobjRef As Object)
        Dim objStrReader As StringReader

        ' vobjRef must already hold an instance, because only its type chooses the serializer.
        Dim xsSubmit As New XmlSerializer(vobjRef.GetType)

        objStrReader = New StringReader(vstrXML)
        ' A new object replaces the caller's reference through ByRef; the existing instance is not
        ' filled in.
        vobjRef = xsSubmit.Deserialize(XmlReader.Create(objStrReader))

    End Sub
    ''' =============================================================
    ''' Scrive serializzazione XML di Oggetto su File
    ''' 
    ''' vobjRef : Riferimento all'oggetto da serializzare
    ''' vstrFileName : nome del file su cui salvarlo
    ''' =============================================================
    Public Sub XmlSaveToFile(ByVal vobjRef As Object, _
           ByVal vstrFileName As String)
        Dim objStreamWriter As StreamWriter = Nothing

        Try
            ''''''''''''''''''''''''''''''''''''''''''''
            'Serializzo
            ''''''''''''''''''''''''''''''''''''''''''''
            Dim xmlData As String
            ' The Finally block releases the writer even when serialization or writing throws.
            xmlData = XmlSerializeObj(vobjRef)

            ''''''''''''''''''''''''''''''''''''''''''''
            'Salvo
            ''''''''''''''''''''''''''''''''''''''''''''
            objStreamWriter = New StreamWriter(vstrFileName, False, UTF8)
            ' The file is overwritten rather than appended to, and the XML is followed by a line
            ' break.
            objStreamWriter.WriteLine(xmlData)
            objStreamWriter.Close()

        Finally
            If Not (objStreamWriter Is Nothing) Then
                objStreamWriter.Dispose()
            End If
        End Try


    End Sub

    ''' =============================================================
    ''' Legge da file la serializzazione XML di Oggetto 
    ''' 
    ''' vstrFileName : nome del file su cui salvarlo
    ''' vobjRef : Riferimento all'oggetto da serializzare
    ''' =============================================================
    Public Sub XmlLoadFromFile(ByVal vstrFileName As String, _
           ByRef vobjRef As Object)
        Dim objStreamReader As StreamReader = Nothing
        Try
            ''''''''''''''''''''''''''''''''''''''''''''''''''
            ' Leggo il contenuto del file
            ''''''''''''''''''''''''''''''''''''''''''''''''''
            objStreamReader = New StreamReader(vstrFileName, UTF8)
            Dim xmlData As String
            xmlData = objStreamReader.ReadToEnd
            objStreamReader.Close()

            ''''''''''''''''''''''''''''''''''''''''''''''''''
            ' De-Serializzo i dati
            ''''''''''''''''''''''''''''''''''''''''''''''''''
            If xmlData.Length > 1 Then
                ' Reached only for content longer than one character. An empty file leaves vobjRef
                ' exactly as passed in.
                XmlDeSerializeObj(xmlData, vobjRef)
            End If
        Finally
            If Not (objStreamReader Is Nothing) Then
                objStreamReader.Dispose()
            End If
        End Try

    End Sub


End Module
