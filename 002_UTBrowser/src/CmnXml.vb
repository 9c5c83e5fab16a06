' Reads and writes single text values stored as child elements of a named head element in an XML
' file on disk. Both methods load the file into one XmlDocument held in a field, take the first
' element named by the head tag anywhere in the document, and scan its direct children for a name
' match. Reading returns an empty string when the file, head element or child is absent. Writing
' creates the file when it is missing, or appends a new child under the document root when no
' match exists, and errors are rethrown to the caller.
Imports System.Xml
Imports System

Public Class CmnXml

    ''' <summary>
    ''' Both methods share this document and each Load replaces its contents; external resources are
    ''' not resolved while loading.
    ''' </summary>
    Dim XmlDocument As New XmlDocument With {.XmlResolver = Nothing}
    Dim XmlNodeList As XmlNodeList = Nothing
    Dim XmlElement As XmlElement = Nothing
    Dim XmlNode As XmlNode = Nothing
    Dim i As Integer

    '************************************************************************
    ' 機能：指定されたXmlファイルから該当パス要素を取得
    ' 引数： [I] strFullPath：XMLファイルの完全パス
    '        [I] strHeadTag：XMLファイルのHeadTag（ルート要素）
    '        [I] strTag：タグ名称
    '************************************************************************
    Public Function GetXmlData(ByVal strFullPath As String, ByVal strHeadTag As String, ByVal strTag As String) As String

        GetXmlData = ""
        Try

            ' Dir returns an empty string for a path that does not exist, so a missing file yields
            ' "" instead of an error.
            If Dir(strFullPath) <> "" Then
                XmlDocument.Load(strFullPath)
                ' The tag search covers the whole document, so only the first element with this
                ' name is used, wherever it sits.
                XmlNodeList = XmlDocument.GetElementsByTagName(strHeadTag)

                If XmlNodeList.Count > 0 Then
                    XmlElement = XmlNodeList(0) 'Root要素の取得
                    If XmlElement.FirstChild IsNot Nothing Then
                        For Each XmlNode In XmlElement.ChildNodes
                            If XmlNode.Name = strTag Then
                                ' Only direct children are compared and the first match wins; for
                                ' <Setting><Url>x</Url></Setting>, asking for "Url" under
                                ' "Setting" returns "x".
                                GetXmlData = XmlNode.InnerText
                                Exit Function
                            End If
                        Next
                    End If
                End If
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    '************************************************************************
    ' 機能：指定されたXmlファイルを作成、又は存在する場合は該当パス更新
    ' 引数： [I] strFullPath：XMLファイルの完全パス
    '        [I] strHeadTag：XMLファイルのHeadTag（ルート要素）
    '        [I] strTag：タグ名称
    '        [I] strData：書込データ
    '************************************************************************
    Public Function SetXmlData(ByVal strFullPath As String, ByVal strHeadTag As String, ByVal strTag As String, _
                               ByVal strData As String) As Boolean
        Try

            Dim OrgElement As XmlElement
            If Dir(strFullPath) <> "" Then
                XmlDocument.Load(strFullPath)
                XmlNodeList = XmlDocument.GetElementsByTagName(strHeadTag)

                If XmlNodeList.Count > 0 Then
                    XmlElement = XmlNodeList(0) 'Root要素の取得
                    If XmlElement.FirstChild IsNot Nothing Then
                        For Each XmlNode In XmlElement.ChildNodes
                            If XmlNode.Name = strTag Then

                                XmlNode.InnerText = strData
                                ' The whole file is rewritten with indentation; passing Nothing as
                                ' the encoding makes the writer use UTF-8.
                                Dim writer As New XmlTextWriter(strFullPath, Nothing)
                                writer.Formatting = Formatting.Indented
                                XmlDocument.Save(writer)
                                writer.Close()

                                Return True
                            End If
                        Next
                    End If
                End If
                '該当パス要素なしの場合
                XmlElement = XmlDocument.CreateElement(strTag)
                Dim XmlText As XmlText
                XmlText = XmlDocument.CreateTextNode(strData)
                XmlElement.AppendChild(XmlText)
                OrgElement = XmlDocument.DocumentElement
                OrgElement.AppendChild(XmlElement)
                XmlDocument.Save(strFullPath)
                Return True
            Else
                ' A missing file is created holding only the declaration, the head element and one
                ' child with strData.
                Dim writer As New XmlTextWriter(strFullPath, Nothing)
                writer.Formatting = Formatting.Indented
                writer.WriteStartDocument()
                writer.WriteStartElement(strHeadTag)
                writer.WriteElementString(strTag, strData)
                writer.WriteEndElement()
                writer.WriteEndDocument()
                writer.Flush()
                writer.Close()
                Return True
            End If


        Catch ex As Exception
            Throw
        End Try
    End Function


End Class
