' Settings come from two stores. The shared constructor reads Settings.xml beside the executable
' once, and merges the key/value children of the first hsinfo, imeconfig and dictconfig elements
' into m_settings, which getTag and getSetting read. setValue separately fills n_settings from an
' element the caller names, and DataPath and TuDongAm depend on that call. The hs_config table in
' HSdict.dat is the second store: loadConfigSQLite caches it in napCauHinh, and addConfigKeySQLite
' adds a row there and writes it back through saveConfigSQLite.
Imports System.Collections.Specialized
Imports System.Data
Imports System.Data.SQLite
Imports System.IO
Imports System.Xml

Namespace OBTARIX.Business
    ' .Net configuration file for program - version: 1.1 - Update: 12/02/2007
    Public Class dicConfig
        'System
        Private Shared strTag As String = Nothing

        Private Shared m_settingsPath As String
        Private Shared m_settings As NameValueCollection
        ''' <summary>
        ''' Holds only DataPath and TuDongAm and stays Nothing until setValue runs, so those two
        ''' properties throw NullReferenceException before then.
        ''' </summary>
        Private Shared n_settings As NameValueCollection

        Public Shared napCauHinh As DataTable = Nothing

        Public Shared Property Tag() As String
            Get
                Return strTag
            End Get
            Set(ByVal value As String)
                strTag = value
            End Set
        End Property

        Public Shared Property DataPath() As String
            Get
                Return n_settings.Get("DataPath")
            End Get
            Set(ByVal value As String)
                n_settings.Set("DataPath", value)
            End Set
        End Property
        Public Shared Property TuDongAm() As String
            Get
                Return n_settings.Get("TuDongAm")
            End Get
            Set(ByVal value As String)
                n_settings.Set("TuDongAm", value)
            End Set
        End Property

        ''' <summary>
        ''' Runs once, on first use of the class; a missing file throws here, and the runtime
        ''' reports it as a TypeInitializationException on that use and on every later use of the
        ''' class.
        ''' </summary>
        Shared Sub New()
            m_settingsPath = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Settings.xml")

            If Not System.IO.File.Exists(m_settingsPath) Then
                Throw New System.IO.FileNotFoundException(m_settingsPath + " could not be found.")
            End If

            ' Add load setting

            Dim doc As New XmlDocument()
            doc.Load(m_settingsPath)
            m_settings = New NameValueCollection()
            Dim nodes As XmlNodeList = doc.GetElementsByTagName("hsinfo")
            ' Only the first matching element is read; with no hsinfo element, nodes(0) is Nothing
            ' and ChildNodes throws.
            Dim list As XmlNodeList = nodes(0).ChildNodes
            For Each el As XmlNode In list
                m_settings.Add(el.Attributes("key").Value, el.Attributes("value").Value)
            Next

            'lay gia tri cau hinh

            nodes = doc.GetElementsByTagName("imeconfig")
            list = nodes(0).ChildNodes
            For Each el As XmlNode In list
                m_settings.Add(el.Attributes("key").Value, el.Attributes("value").Value)
            Next

            nodes = doc.GetElementsByTagName("dictconfig")
            list = nodes(0).ChildNodes
            For Each el As XmlNode In list
                m_settings.Add(el.Attributes("key").Value, el.Attributes("value").Value)
            Next
        End Sub

        ''' <summary>
        ''' The strTag parameter hides the shared field of the same name, so Tag is left unchanged.
        ''' </summary>
        Public Shared Sub setValue(ByVal strTag As String)

            m_settingsPath = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Settings.xml")
            If Not System.IO.File.Exists(m_settingsPath) Then
                Throw New System.IO.FileNotFoundException(m_settingsPath & "File Config could not be found or changed.")
            End If

            ' Add load setting

            Dim doc As New XmlDocument()
            doc.Load(m_settingsPath)
            Dim nodes As XmlNodeList = doc.GetElementsByTagName(strTag)
            Dim list As XmlNodeList = nodes(0).ChildNodes
            n_settings = New NameValueCollection()
            ' Values are taken by position: the first child's value becomes DataPath and the
            ' second's TuDongAm, whatever their key attributes say; fewer than two children
            ' throws.
            n_settings.Add("DataPath", list.Item(0).Attributes("value").Value)
            n_settings.Add("TuDongAm", list.Item(1).Attributes("value").Value)
        End Sub

        Public Shared Sub addKeyValue(ByVal strTag As String)
            ' The pair goes into the in-memory m_settings only; if HS_nomWEB was already loaded,
            ' getTag keeps returning the earlier value.
            m_settings.Add("HS_nomWEB", "www.dictionary.example")
            m_settingsPath = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Settings.xml")
            If Not System.IO.File.Exists(m_settingsPath) Then
                Throw New System.IO.FileNotFoundException(m_settingsPath + " could not be found.")
            End If

            ' Add load setting

            Dim doc As New XmlDocument()

        End Sub
        Public Shared Function getTag(ByVal strKey As String) As String
            Dim a As String = Nothing

            ' A key added more than once holds all its values and only the first is returned;
            ' values A then B under one key give A, and an unknown key gives Nothing.
            If m_settings.GetValues(strKey) IsNot Nothing Then
                Dim s() As String = m_settings.GetValues(strKey)
                a = s(0)
            End If
            Return a
        End Function

        Public Shared Function getSetting() As String
            Dim setting As NameValueCollection = m_settings
            Dim configList As String = Nothing

            ' Enumeration yields keys, and Get joins a duplicated key's values with commas, so
            ' each key makes one line; an empty collection leaves configList as Nothing.
            For Each s As String In setting
                configList = configList & setting.Get(s).ToString & vbLf
            Next

            MessageBox.Show(configList)
            Return configList
        End Function

        '=================================== Update ==============================
        ' UI windows change size
        Public Shared Sub setFormType(ByVal lsbWord As ListBox, ByVal lsbWordSame As ListBox, ByVal bState As Boolean)
            ' A True state narrows lsbWord and shows lsbWordSame beside it.
            If bState = True Then
                lsbWordSame.Visible = True
                lsbWord.Size = New Size(134, 66)
            Else
                lsbWordSame.Visible = False
                lsbWord.Size = New Size(240, 66)
            End If
        End Sub

        '=================================== Update ==============================
        ' Load configuration
        Public Shared Sub loadConfig()

        End Sub

        '=================================== Update ==============================
        ' Save configuration
        Public Shared Sub saveConfig()

        End Sub

        '=================================== Update ==============================
        ' Add new key to configuration
        Public Shared Sub addConfigKey(ByVal skey As String, ByVal sval As String)

        End Sub

        'add config file to dict.dat bu dung SQLite

        Public Shared Sub loadConfigSQLite()
            Dim strConnect As String = "Data Source=" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "HSdict.dat") & ";Version=3;New=False;Compress=True;"
            Dim strQuery As String = "select * from hs_config"

            Dim conn As New SQLiteConnection(strConnect)
            Try
                Dim da As New SQLiteDataAdapter()
                da.SelectCommand = New SQLiteCommand(strQuery, conn)
                ' The builder attaches to the adapter and derives insert, update and delete
                ' commands from the select text.
                Dim cb As New SQLiteCommandBuilder(da)

                ' Populate the DS
                Dim ds As New DataSet()
                ' Fill opens the closed connection and closes it again; on error the message only
                ' goes to the console and napCauHinh keeps its previous value, which is Nothing
                ' before the first successful load.
                da.Fill(ds, "hs_config")
                napCauHinh = ds.Tables("hs_config")
            Catch ex As Exception
                Console.WriteLine("Error: " & ex.ToString)
            Finally
                conn.Close()
            End Try
        End Sub

        Public Shared Sub saveConfigSQLite()
            Dim strConnect As String = "Data Source=" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "HSdict.dat") & ";Version=3;New=False;Compress=True;"
            Dim strQuery As String = "select * from hs_config"

            Dim conn As New SQLiteConnection(strConnect)
            Try
                Dim da As New SQLiteDataAdapter()
                da.SelectCommand = New SQLiteCommand(strQuery, conn)
                Dim cb As New SQLiteCommandBuilder(da)

                ' Populate the DS
                Dim ds As New DataSet()
                da.Fill(ds, "hs_config")
                ' Update writes only the rows of napCauHinh marked Added, Modified or Deleted,
                ' using the builder's commands; the freshly filled ds is not what gets saved.
                da.Update(napCauHinh)
            Catch ex As Exception
                Console.WriteLine("Error: " & ex.ToString)
            Finally
                conn.Close()
            End Try
        End Sub

        Public Shared Sub addConfigKeySQLite(ByVal skey As String, ByVal sval As String)
            ' napCauHinh must already hold the hs_config schema from loadConfigSQLite with KeyName
            ' and KeyValue columns, or NewRow or the assignments throw.
            Dim localRow As DataRow = napCauHinh.NewRow()
            localRow("KeyName") = skey
            localRow("KeyValue") = sval
            napCauHinh.Rows.Add(localRow)
            saveConfigSQLite()
        End Sub
    End Class

End Namespace
