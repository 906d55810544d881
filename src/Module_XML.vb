' Wraps XmlDocument loading and XPath selection. readXMLdocument yields a node list from a file or
' an XML string, and readXMLattribute and readXML pull text from nodes in such a list. Each
' function catches its exceptions and returns Nothing or an empty string instead.
Imports System.Xml

Module Module_XML

    Public Function readXMLdocument(ByVal my_XML As String, ByVal my_SelectNodes As String) As XmlNodeList
        Try
            Dim My_XML_Document As New XmlDocument()
            ' With no resolver set, the document does not fetch external DTDs or entities while
            ' loading.
            My_XML_Document.XmlResolver = Nothing
            ' An argument ending in ".xml" is loaded as a file path; anything else is parsed as
            ' XML text.
            If my_XML.EndsWith(".xml") Then
                My_XML_Document.Load(my_XML)
            Else
                My_XML_Document.LoadXml(my_XML)
            End If
            Return My_XML_Document.SelectNodes(my_SelectNodes)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ' my_XMLnode = Fonction(readXMLdocument(my_XML,my_SelectNodes))
    Public Function readXMLattribute(ByRef my_XMLnode As XmlNode, ByVal my_Attribute As String) As String
        Try
            ' A missing attribute makes ItemOf return Nothing, and the resulting exception becomes
            ' an empty string.
            Return my_XMLnode.Attributes.ItemOf(my_Attribute).InnerText
        Catch ex As Exception
            Return ""
        End Try
    End Function

    '    my_XML_Node = Fonction(readXMLdocument(my_XML,my_SelectNodes))
    '                  my_XML_Browse.SelectNodes(my_SelectNodes)
    ' my_Node = Tag
    ' my_Attribute = Attribute si utilisé.
    ' my_OnlyFirst = Normalement on sort en premier!
    Public Function readXML(ByRef my_XML_Node As XmlNode, Optional ByVal my_Node As String = "", Optional ByVal my_Attribute As String = "", Optional ByVal my_OnlyFirst As Boolean = False, Optional ByVal my_Separator As String = "") As String
        Dim my_Result As String = ""
        Try
            ' With no XPath given, the node's own InnerText is returned and the other options are
            ' ignored.
            If my_Node = "" Then
                my_Result = my_XML_Node.InnerText
                Return my_Result
            End If
            ' An empty separator forces my_OnlyFirst, so only the first match is read whatever the
            ' caller passed.
            If my_Separator = "" Then my_OnlyFirst = True

            Dim my_XML_NodeList As XmlNodeList
            my_XML_NodeList = my_XML_Node.SelectNodes(my_Node)
            If my_XML_NodeList Is Nothing Then Return ""
            Dim my_SubNode As XmlNode
            For Each my_SubNode In my_XML_NodeList
                If my_Attribute = "" Then
                    my_Result = my_Result + my_SubNode.InnerText + my_Separator
                Else
                    my_Result = my_Result + my_SubNode.Attributes.ItemOf(my_Attribute).InnerText + my_Separator
                End If
                If my_OnlyFirst Then Exit For
            Next
            ' Nodes "a" and "b" with separator ";" build "a;b;", and this trims the trailing
            ' separator to give "a;b".
            If Not my_Separator = "" And my_Result.EndsWith(my_Separator) Then
                my_Result = Left(my_Result, my_Result.Length - my_Separator.Length)
            End If
            Return my_Result
        Catch ex As Exception
            ' Errors are logged only when a debug flag is set; callers just see an empty string.
            If DEBUG_DEV Or DEBUG_MODE Then
                If Not my_Attribute = "" Then my_Attribute = " /" + my_Attribute
                Update_LOG("ERROR [readXML(" + my_Node + my_Attribute + ")] [" + ex.Message + "]", False, "", False)
            End If
            Return ""
        End Try
    End Function

End Module
