' Keeps two path settings and stores them as XML in conf.xml in the application base folder, using
' XmlSerializer on this class itself. The constructor loads the file, and if loading fails for any
' reason, it resets both paths to empty and writes a new file. loadXML copies the values it reads
' into the current instance, and saveXML writes the public properties of the current instance.
Option Explicit On

Imports System.IO
Imports System.Xml.Serialization

Public Class clsXML

    Private OpenPathValue As String
    Public Property OpenPath() As String
        Get
            Return OpenPathValue
        End Get
        Set(ByVal Value As String)
            OpenPathValue = Value
        End Set
    End Property

    Private SavePathValue As String
    Public Property SavePath() As String
        Get
            Return SavePathValue
        End Get
        Set(ByVal Value As String)
            SavePathValue = Value
        End Set
    End Property

    Public Sub New()
        Dim bResult As Boolean = loadXML()
        ' The result of saveXML is ignored, so if the write fails, the empty paths exist only in
        ' memory.
        If bResult = False Then
            OpenPathValue = ""
            SavePathValue = ""
            saveXML()
        End If
    End Sub

    Public Function loadXML(Optional ByVal fileName As String = Nothing) As Boolean
        loadXML = True
        Try
            If IsNothing(fileName) Then
                fileName = System.AppDomain.CurrentDomain.BaseDirectory & "conf.xml"
            End If

            Dim xs As XmlSerializer = New XmlSerializer(GetType(clsXML))
            Using fs As FileStream = New FileStream(fileName, FileMode.Open)
                ' Values are copied one by one because the deserialized object is a separate
                ' instance.
                Dim obj As clsXML = DirectCast(xs.Deserialize(fs), clsXML)
                OpenPathValue = obj.OpenPath
                SavePathValue = obj.SavePath
            End Using

        Catch ex As Exception
            loadXML = False
        End Try
    End Function

    Public Function saveXML(Optional ByVal fileName As String = Nothing) As Boolean
        saveXML = True
        Try
            If IsNothing(fileName) Then
                fileName = System.AppDomain.CurrentDomain.BaseDirectory & "conf.xml"
            End If

            Dim xs As XmlSerializer = New XmlSerializer(GetType(clsXML))
            ' Any existing file is emptied only once the open is granted, so a refused open leaves it as it was.
            Dim fs As FileStream = New FileStream(fileName, FileMode.OpenOrCreate)
            fs.SetLength(0)
            ' XmlSerializer writes the public read/write properties OpenPath and SavePath.
            xs.Serialize(fs, Me)
            fs.Close()

        Catch ex As Exception
            saveXML = False
        End Try

    End Function

End Class
