' Keeps a list of connections in emails.xml next to the binaries, checks an XML file against a
' schema, turns a DataSet into text with an XSLT, and writes a DataSet to a temporary XML file.
' Schema errors, plus the start and finish markers, reach callers only through the Progress event.
' The validating reader's handler forwards each error message to that event. SaveFile strips the
' NewDataSet wrapper text before writing, while LoadFile deserializes with connections as the root
' element.
Imports System.Xml
Imports System.Xml.Schema
Imports System.IO
Imports System.Text

Public Class XMLUtil
    Event Progress(ByVal Message As String)
    ''' <summary>
    ''' WithEvents lets the Handles clause below receive validation errors. The field is set only
    ''' while ValidateAgainstXSD runs and is reset to Nothing afterwards.
    ''' </summary>
    Private WithEvents mxmlReader As Xml.XmlValidatingReader

    Friend Function FullFilename() As String
        Dim fileU As New FileUtil
        Return fileU.GetBinFolderFullFilename("emails.xml")
    End Function

    Function LoadFile() As NewDataSet
        Dim reader As TextReader = New StreamReader(FullFilename)
        Dim RootAttributes As New System.Xml.Serialization.XmlRootAttribute("connections")
        Dim Serializer As New System.Xml.Serialization.XmlSerializer(GetType(NewDataSet), RootAttributes)
        Dim objects As NewDataSet
        Try
            ' The reader is closed in Finally even when deserialization throws, so the file is
            ' released. The exception still reaches the caller.
            objects = Serializer.Deserialize(reader)
        Finally
            reader.Close()
        End Try
        Return objects
    End Function

    Sub SaveFile(ByVal objects As NewDataSet)
        Dim tw As TextWriter = New StreamWriter(FullFilename)
        Dim xml As String
        xml = objects.GetXml
        xml = Replace(xml, "<NewDataSet xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"">", "")
        xml = Replace(xml, "</NewDataSet>", "")
        ' The wrapper declared xsi, so xsi:nil goes too: a null element is written empty, which
        ' reads back as null.
        xml = Replace(xml, " xsi:nil=""true""", "")
        ' The declaration says utf-8, which matches StreamWriter's default encoding.
        xml = "<?xml version=""1.0"" encoding=""utf-8"" ?>" & xml
        tw.Write(xml)
        tw.Close()

    End Sub

    Sub ValidateAgainstXSD(ByVal fileName As String, ByVal schemaFile As String)
        RaiseEvent Progress("Start validation")

        Dim fsXsd As System.IO.FileStream
        fsXsd = IO.File.OpenRead(schemaFile)

        Dim trXsd As New XmlTextReader(fsXsd)
        Dim xcol As New XmlSchemaCollection
        xcol.Add("", trXsd)

        Dim fs As System.IO.FileStream
        fs = IO.File.OpenRead(fileName)

        Dim tr As New XmlTextReader(fs)

        'Create the validating reader and specify schema validation.
        mxmlReader = New XmlValidatingReader(tr)
        mxmlReader.ValidationType = ValidationType.Schema
        mxmlReader.Schemas.Add(xcol)

        'Read and validate the XML data.
        Try
            ' Reading to the end is what drives validation. Because a handler is attached, schema
            ' errors raise ValidationEventHandler instead of throwing, and the loop keeps going.
            While (mxmlReader.Read())
            End While
        Finally
            ' Everything is closed in Finally so both files are released if Read throws on
            ' malformed XML. In that case the finish messages below are not raised.
            mxmlReader.Close()
            mxmlReader = Nothing
            tr.Close()
            tr = Nothing
            fs.Close()
            fs = Nothing
            trXsd.Close()
            trXsd = Nothing
            fsXsd.Close()
            fsXsd = Nothing
        End Try

        RaiseEvent Progress("Finish validation")
        RaiseEvent Progress("-----")
    End Sub
    'Display any validation errors.
    Sub xmlReader_ValidationEventHandler(ByVal sender As Object, _
    ByVal args As System.Xml.Schema.ValidationEventArgs) _
    Handles mxmlReader.ValidationEventHandler
        ' Each schema error becomes a Progress message, so listeners see it between the start and
        ' finish markers.
        RaiseEvent Progress(args.Message)
    End Sub

    Function Transform(ByVal ds As System.Data.DataSet, ByVal XSLFile As String, ByVal log As Log) As String
        Dim XmlDoc As System.Xml.XmlDocument = New System.Xml.XmlDocument
        Dim Xslt As System.Xml.Xsl.XslTransform = New System.Xml.Xsl.XslTransform
        Dim Stream As System.IO.StringWriter = New System.IO.StringWriter

        ' The stylesheet is run over the root element of the XML that GetXml produces from the
        ' DataSet.
        XmlDoc.LoadXml(ds.GetXml)
        Dim root As System.Xml.XmlElement = XmlDoc.DocumentElement
        Dim Navigator As System.Xml.XPath.XPathNavigator = root.CreateNavigator
        Dim HasError As Boolean
        Try
            Xslt.Load(XSLFile)
            HasError = False
        Catch ex As System.Xml.Xsl.XsltCompileException
            ' A stylesheet that fails to compile is logged and skipped. The function then returns
            ' Nothing, because Transform is never assigned.
            log.Add(ex.InnerException.Message)
            HasError = True
        End Try
        If Not HasError Then
            Xslt.Transform(Navigator, Nothing, Stream, Nothing)

            Transform = Stream.ToString
        End If
        Xslt = Nothing
        Navigator = Nothing
        root = Nothing
        Stream.Close()
        Stream = Nothing
        XmlDoc = Nothing
    End Function

    Shared Sub GenerateXML(ByVal DS As DataSet, ByRef Filename As String, ByVal Log As Log)
        Dim f As New FileUtil
        ' Filename is ByRef so the caller gets back the generated temporary path that WriteXml
        ' wrote to.
        Filename = f.GetTempFilename(".xml")
        DS.WriteXml(Filename)
    End Sub
End Class
