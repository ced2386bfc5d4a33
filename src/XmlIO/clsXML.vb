' Saves a string array to an XML file and reads it back, using an XmlSerializer for String() in
' both directions, so a file written by WriteXML has the shape ReadXML expects.
Option Strict On
Option Explicit On

Imports System.Xml
Imports System.IO
Imports System.Text

Namespace XmlIO

    Public Class clsXML

        Friend Shared Function ReadXML(ByVal XMLPath As String) As String()

            Try
                Dim Doc As New XmlDocument()

                ' Keeps whitespace nodes from the file instead of discarding them while loading.
                Doc.PreserveWhitespace = True
                Doc.Load(XMLPath)

                Dim XMLS As New System.Xml.Serialization.XmlSerializer(GetType(String()))

                Dim xmlR As New System.Xml.XmlNodeReader(Doc.DocumentElement)

                Dim ob As Object = XMLS.Deserialize(xmlR)
                xmlR.Close()
                Return CType(ob, String())
            Catch ex As Exception
                Throw
            End Try
        End Function

        Friend Shared Sub WriteXML(ByVal XMLPath As String, ByVal Data() As String)

            Try
                Dim XMLS As New System.Xml.Serialization.XmlSerializer(GetType(String()))
                ' False means any existing file is overwritten, not appended to, and
                ' UTF8Encoding(False) writes no byte-order mark.
                Dim XMLW As New StreamWriter(XMLPath, False, New UTF8Encoding(False))
                XMLS.Serialize(XMLW, Data)
                XMLW.Close()
            Catch ex As Exception
                Throw
            End Try
        End Sub

    End Class

End Namespace
