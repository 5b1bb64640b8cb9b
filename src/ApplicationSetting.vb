' Reads, changes and removes string settings in an XML file laid out as a configuration root that
' holds named section elements, each holding setting elements with a name attribute and a value
' child. Open loads the file into one in-memory XmlDocument and sets the editing flag. The lookup
' and edit methods all work on that document, and nothing reaches disk until Save, which writes
' only while the flag is set. Close clears the flag but keeps the document, and Dispose drops the
' document.
Imports System.Xml

Public NotInheritable Class ApplicationSetting
    ''' <summary>
    ''' Layout names, e.g. &lt;configuration&gt;&lt;Layout&gt;&lt;setting name="Size"
    ''' serializeAs="String"&gt;&lt;value&gt;12&lt;/value&gt;&lt;/setting&gt;&lt;/Layout&gt;&lt;/configuration&gt;.
    ''' </summary>
    Private Const RootNodeName As String = "configuration"
    Private Const KeyNodeName As String = "setting"
    Private Const ValueNodeName As String = "value"

    Private Const KeyAttributeName As String = "name"
    Private Const TypeAttributeName As String = "serializeAs"

    Private m_document As XmlDocument = New XmlDocument
    ''' <summary>
    ''' True from a successful Open until the next Close; Save writes only while it is set.
    ''' </summary>
    Private m_isEditting As Boolean
    Private m_settingFilePath As String

    Public Sub New(ByVal filePath As String)
        MyBase.New()
        Me.m_settingFilePath = filePath
        Me.m_isEditting = False
    End Sub

    Public Property SettingFilePath() As String
        Get
            Return Me.m_settingFilePath
        End Get
        Set(ByVal value As String)
            Me.m_settingFilePath = value
        End Set
    End Property

    ''' <summary>
    ''' If Load throws on a missing file or malformed XML, the flag stays unset, so a later Save
    ''' writes nothing; the exception reaches the caller unchanged.
    ''' </summary>
    Public Sub Open()
        Try
            Me.m_document.Load(m_settingFilePath)
            Me.m_isEditting = True
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Save()
        Try
            If Me.m_isEditting Then
                Me.m_document.Save(m_settingFilePath)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Only clears the flag; lookups still work on the loaded document, but Save does nothing until
    ''' Open succeeds again.
    ''' </summary>
    Public Sub Close()
        Try
            Me.m_isEditting = False
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns the value text of the first setting whose name matches keyName exactly (ordinal,
    ''' case-sensitive), or Nothing when the root, section or key is absent. Every child of the
    ''' section is expected to have a name attribute and a value child.
    ''' </summary>
    Public Function GetValue(ByVal sectionName As String, ByVal keyName As String) As String

        Dim _ret As String = Nothing
        Dim _root As XmlElement
        Dim _section As XmlElement

        Try
            If Me.m_document Is Nothing Then
                Throw New ArgumentException("設定ファイルが開かれていません")
            End If

            _root = Me.m_document.Item(ApplicationSetting.RootNodeName)
            If Not _root Is Nothing Then
                _section = _root.Item(sectionName)
                If Not _section Is Nothing Then
                    For Each _key As XmlNode In _section.ChildNodes
                        If _key.Attributes(ApplicationSetting.KeyAttributeName).Value.Equals(keyName) Then
                            _ret = _key.Item(ApplicationSetting.ValueNodeName).InnerText
                            Exit For
                        End If
                    Next
                End If
            End If

            Return _ret

        Catch ex As Exception
            Throw
        Finally
            _section = Nothing
        End Try

    End Function

    ''' <summary>
    ''' With isAppend False, only an existing setting changes, and a missing section or key leaves
    ''' the document as it is. With isAppend True, a missing section is created under the root
    ''' (which must exist) and a missing key is added, e.g. ("Layout", "Size", "12", True) on an
    ''' empty root gives one setting named Size, serializeAs String, value 12. Changes stay in
    ''' memory until Save.
    ''' </summary>
    Public Sub UpdateValue(ByVal sectionName As String, ByVal keyName As String, ByVal value As String, ByVal isAppend As Boolean)

        Dim _isFind = False

        Dim _key As XmlElement
        Dim _root As XmlElement
        Dim _section As XmlElement
        Dim _value As XmlElement

        Try
            If Me.m_document Is Nothing Then
                Throw New ArgumentException("設定ファイルが開かれていません")
            End If

            _root = Me.m_document.Item(ApplicationSetting.RootNodeName)
            _section = _root.Item(sectionName)
            If Not _section Is Nothing Then
                For Each _node As XmlNode In _section.ChildNodes
                    If _node.Attributes(ApplicationSetting.KeyAttributeName).Value.Equals(keyName) Then
                        If Not _node.Item(ApplicationSetting.ValueNodeName).InnerText.Equals(value) Then
                            _node.Item(ApplicationSetting.ValueNodeName).InnerText = value
                        End If
                        _isFind = True
                        Exit For
                    End If
                Next
            Else
                If isAppend Then
                    _section = DirectCast(m_document.CreateNode(XmlNodeType.Element, sectionName, String.Empty), XmlElement)
                    _root.AppendChild(_section)
                End If
            End If

            ' Reached both when the section was just created and when an existing section holds no
            ' matching key.
            If (isAppend And Not _isFind) Then
                _key = DirectCast(m_document.CreateNode(XmlNodeType.Element, ApplicationSetting.KeyNodeName, String.Empty), XmlElement)
                _value = DirectCast(m_document.CreateNode(XmlNodeType.Element, ApplicationSetting.ValueNodeName, String.Empty), XmlElement)
                _value.InnerText = value
                _key.AppendChild(_value)
                _key.SetAttribute(ApplicationSetting.KeyAttributeName, keyName)
                _key.SetAttribute(ApplicationSetting.TypeAttributeName, GetType(String).Name)
                _section.AppendChild(_key)
            End If

        Catch ex As XmlException
            Throw
        Catch ex As Exception
            Throw
        Finally
            _root = Nothing
            _section = Nothing
            _key = Nothing
            _value = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Removes the first matching setting, and also removes the section when that leaves it empty;
    ''' a missing section or key changes nothing, but the root must exist.
    ''' </summary>
    Public Sub RemoveValue(ByVal sectionName As String, ByVal keyName As String)

        Dim _section As XmlElement

        Try
            If Me.m_document Is Nothing Then
                Throw New ArgumentException("設定ファイルが開かれていません")
            End If

            _section = Me.m_document.Item(ApplicationSetting.RootNodeName).Item(sectionName)
            If Not _section Is Nothing Then
                For Each _key As XmlNode In _section.ChildNodes
                    If _key.Attributes(ApplicationSetting.KeyAttributeName).Value.Equals(keyName) Then
                        ' The loop has to end right after this, because the removal changes the
                        ' ChildNodes collection being enumerated.
                        _key.ParentNode.RemoveChild(_key)
                        If _section.HasChildNodes Then
                            Exit For
                        Else
                            _section.ParentNode.RemoveChild(_section)
                            Exit For
                        End If
                    End If
                Next
            End If

        Catch ex As Exception
            Throw
        Finally
            _section = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Afterwards GetValue, UpdateValue and RemoveValue throw ArgumentException through their
    ''' Nothing check.
    ''' </summary>
    Public Sub Dispose()
        Try
            m_document = Nothing
        Catch ex As Exception
            Throw

        End Try
    End Sub

End Class
