''' <summary>設定・履歴用 XML の読み書き</summary>
Public Class comXML

    ''' <summary>xpath のノードの子要素を 要素名 → テキスト で返す (ノードがなければ空)</summary>
    Public Shared Function ReadXML(ByVal inPath As String, ByVal inXPath As String) As Dictionary(Of String, String)
        ' Duplicate child element names collapse to one key, and the last one's text wins because
        ' the indexer overwrites; a missing or malformed file makes Load throw.
        Dim di As New Dictionary(Of String, String)
        Dim doc As New XmlDocument()
        doc.Load(inPath)
        Dim node As XmlNode = doc.SelectSingleNode(inXPath)
        If node IsNot Nothing Then
            For Each child As XmlNode In node.ChildNodes
                ' Only element children are kept, so text, comment and whitespace nodes under the
                ' matched node are skipped.
                If child.NodeType = XmlNodeType.Element Then
                    di(child.Name) = child.InnerText
                End If
            Next
        End If
        Return di
    End Function

    ''' <summary>親ノード配下の繰り返しノード (なければ作る) に、キーごとの子要素の値を置き換えて保存する</summary>
    Public Shared Sub WriteXML(ByVal inPath As String, ByVal inParentXPath As String, ByVal inRepeatNodeName As String,
                               ByVal inData As Dictionary(Of String, String))
        Dim doc As New XmlDocument()
        doc.Load(inPath)
        Dim parent As XmlNode = doc.SelectSingleNode(inParentXPath)
        ' The parent XPath must match a node, as parent is used without a check; only the first
        ' child with the repeat name is ever written to.
        Dim repeat As XmlNode = parent.SelectSingleNode(inRepeatNodeName)
        If repeat Is Nothing Then
            repeat = parent.AppendChild(doc.CreateElement(inRepeatNodeName))
        End If
        For Each kv As KeyValuePair(Of String, String) In inData
            ' Each key is used as a relative XPath, so it must be a valid element name; keys
            ' absent from inData leave their elements untouched.
            Dim node As XmlNode = repeat.SelectSingleNode(kv.Key)
            If node Is Nothing Then
                node = repeat.AppendChild(doc.CreateElement(kv.Key))
            End If
            node.InnerText = kv.Value
        Next
        ' The whole document is written back over the file it was loaded from.
        doc.Save(inPath)
    End Sub

End Class
