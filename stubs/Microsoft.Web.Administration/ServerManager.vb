' STAND-IN for Microsoft.Web.Administration, and for IIS itself, which is a host program that is
' not rebuilt here. No package registry serves the library, so this holds only the members that
' AutoUpdate calls, under the library's own names and signatures, so the program builds unchanged
' against the real one on Windows.
' IIS's configuration (sites, bindings, application pools and their state, applications, virtual
' directories, ISAPI restrictions, handler access) is kept in one machine-wide applicationHost.config
' XML file: the path in the environment variable IIS_APPLICATIONHOST_CONFIG, or else
' <CommonApplicationData>/inetsrv/applicationHost.config. Changes are written by CommitChanges; the
' state of a pool or site, as in IIS, changes at once on Start and Stop.
Imports System.Collections
Imports System.Collections.Generic
Imports System.IO
Imports System.Xml

Namespace Microsoft.Web.Administration

    Public Enum ObjectState
        Starting = 0
        Started = 1
        Stopping = 2
        Stopped = 3
        Unknown = 4
    End Enum

    Public Class ServerManager
        Implements IDisposable

        Friend ReadOnly Document As New XmlDocument()
        Friend ReadOnly ConfigPath As String

        Public Sub New()
            ConfigPath = Environment.GetEnvironmentVariable("IIS_APPLICATIONHOST_CONFIG")
            If String.IsNullOrEmpty(ConfigPath) Then
                ConfigPath = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "inetsrv", "applicationHost.config")
            End If
            If File.Exists(ConfigPath) Then
                Document.Load(ConfigPath)
            Else
                Document.LoadXml("<configuration />")
            End If
        End Sub

        Public ReadOnly Property Sites As SiteCollection
            Get
                Return New SiteCollection(Me, GetApplicationHostConfiguration().GetSection("system.applicationHost/sites").Xml)
            End Get
        End Property

        Public ReadOnly Property ApplicationPools As ApplicationPoolCollection
            Get
                Return New ApplicationPoolCollection(Me, GetApplicationHostConfiguration().GetSection("system.applicationHost/applicationPools").Xml)
            End Get
        End Property

        Public Function GetApplicationHostConfiguration() As Configuration
            Return New Configuration(Document.DocumentElement)
        End Function

        Public Sub CommitChanges()
            Directory.CreateDirectory(Path.GetDirectoryName(Path.GetFullPath(ConfigPath)))
            Document.Save(ConfigPath)
        End Sub

        ' A state change reaches the file at once, whatever else is still uncommitted.
        Friend Function SetState(element As ConfigurationElement, state As ObjectState, find As Func(Of ServerManager, ConfigurationElement)) As ObjectState
            ' Unlike IIS, which throws when asked to start or stop a pool or site that has not
            ' been committed yet, this stub then only marks the element in memory and returns the
            ' new state as if it had worked.
            element.Xml.SetAttribute("state", state.ToString())
            Dim saved As New ServerManager()
            Dim same As ConfigurationElement = find(saved)
            If same IsNot Nothing Then
                same.Xml.SetAttribute("state", state.ToString())
                saved.CommitChanges()
            End If
            Return state
        End Function

        ' The file is read whole when the manager is made: nothing stays open to release.
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class Configuration
        Private ReadOnly root As XmlElement

        Friend Sub New(root As XmlElement)
            Me.root = root
        End Sub

        Public Function GetSection(sectionPath As String) As ConfigurationSection
            Return New ConfigurationSection(Descend(root, sectionPath.Split("/"c)))
        End Function

        Public Function GetSection(sectionPath As String, locationPath As String) As ConfigurationSection
            Dim location As XmlElement = root.SelectSingleNode("location[@path='" & locationPath & "']")
            If location Is Nothing Then
                location = root.AppendChild(root.OwnerDocument.CreateElement("location"))
                location.SetAttribute("path", locationPath)
            End If
            Return New ConfigurationSection(Descend(location, sectionPath.Split("/"c)))
        End Function

        ' Walks down to the named child elements, creating those that are missing.
        Friend Shared Function Descend(parent As XmlElement, names As IEnumerable(Of String)) As XmlElement
            For Each name As String In names
                Dim child As XmlElement = parent(name)
                If child Is Nothing Then child = parent.AppendChild(parent.OwnerDocument.CreateElement(name))
                parent = child
            Next
            Return parent
        End Function
    End Class

    Public Class ConfigurationElement
        Friend ReadOnly Xml As XmlElement

        Friend Sub New(xml As XmlElement)
            Me.Xml = xml
        End Sub

        Default Public Property Item(attributeName As String) As Object
            Get
                ' Unlike the library, which gives the schema's default for an unset attribute and
                ' a typed value (a Boolean for allowed, for instance) and throws on a name the
                ' schema lacks, this stub gives Nothing or the raw string and accepts any name.
                If Not Xml.HasAttribute(attributeName) Then Return Nothing
                Return Xml.GetAttribute(attributeName)
            End Get
            Set(value As Object)
                If TypeOf value Is Boolean Then value = value.ToString().ToLowerInvariant()
                Xml.SetAttribute(attributeName, Convert.ToString(value))
            End Set
        End Property

        Public Function GetCollection() As ConfigurationElementCollection
            Return New ConfigurationElementCollection(Xml)
        End Function
    End Class

    Public Class ConfigurationSection
        Inherits ConfigurationElement

        Friend Sub New(xml As XmlElement)
            MyBase.New(xml)
        End Sub
    End Class

    ''' <summary>The child elements of one configuration element that carry one tag.</summary>
    Public MustInherit Class ConfigurationElementCollectionBase(Of T As ConfigurationElement)
        Implements IEnumerable(Of T)

        Friend ReadOnly Parent As XmlElement
        Private ReadOnly tag As String

        Friend Sub New(parent As XmlElement, tag As String)
            Me.Parent = parent
            Me.tag = tag
        End Sub

        Friend MustOverride Function Wrap(xml As XmlElement) As T

        Friend Function Elements() As List(Of T)
            Dim list As New List(Of T)
            For Each node As XmlNode In Parent.ChildNodes
                If node.NodeType = XmlNodeType.Element AndAlso node.Name = tag Then list.Add(Wrap(node))
            Next
            Return list
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return Elements().Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As T
            Get
                Return Elements()(index)
            End Get
        End Property

        Public Function CreateElement(elementTagName As String) As T
            Return Wrap(Parent.OwnerDocument.CreateElement(elementTagName))
        End Function

        Public Function Add(element As T) As T
            ' The library throws when an entry repeats the key of one already there, such as a
            ' second pool or site of the same name; this stub appends the duplicate anyway.
            Parent.AppendChild(element.Xml)
            Return element
        End Function

        Public Sub Remove(element As T)
            Parent.RemoveChild(element.Xml)
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of T) Implements IEnumerable(Of T).GetEnumerator
            Return Elements().GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    ''' <summary>The sites, pools, applications and virtual directories: found by their name or path.</summary>
    Public MustInherit Class NamedCollectionBase(Of T As ConfigurationElement)
        Inherits ConfigurationElementCollectionBase(Of T)
        Private ReadOnly key As String

        Friend Sub New(parent As XmlElement, tag As String, key As String)
            MyBase.New(parent, tag)
            Me.key = key
        End Sub

        ''' <summary>The element whose name or path is the one given, or Nothing.</summary>
        Default Public Overloads ReadOnly Property Item(keyValue As String) As T
            Get
                Return Elements().Find(Function(e) String.Equals(e.Xml.GetAttribute(key), keyValue, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property
    End Class

    Public Class ConfigurationElementCollection
        Inherits ConfigurationElementCollectionBase(Of ConfigurationElement)

        Friend Sub New(parent As XmlElement)
            MyBase.New(parent, "add")
        End Sub

        Friend Overrides Function Wrap(xml As XmlElement) As ConfigurationElement
            Return New ConfigurationElement(xml)
        End Function
    End Class

    Public Class SiteCollection
        Inherits NamedCollectionBase(Of Site)
        Private ReadOnly manager As ServerManager

        Friend Sub New(manager As ServerManager, parent As XmlElement)
            MyBase.New(parent, "site", "name")
            Me.manager = manager
        End Sub

        Friend Overrides Function Wrap(xml As XmlElement) As Site
            Return New Site(manager, xml)
        End Function

        Public Overloads Function Add(name As String, bindingProtocol As String, bindingInformation As String, physicalPath As String) As Site
            Dim id As Long = 0
            For Each existing As Site In Me
                id = Math.Max(id, existing.Id)
            Next
            Dim site As Site = Add(CreateElement("site"))
            site.Xml.SetAttribute("name", name)
            site.Xml.SetAttribute("id", (id + 1).ToString())
            site.Applications.Add("/", physicalPath)
            Dim binding As XmlElement = Configuration.Descend(site.Xml, {"bindings"}).AppendChild(site.Xml.OwnerDocument.CreateElement("binding"))
            binding.SetAttribute("protocol", bindingProtocol)
            binding.SetAttribute("bindingInformation", bindingInformation)
            Return site
        End Function
    End Class

    Public Class Site
        Inherits ConfigurationElement
        Private ReadOnly manager As ServerManager

        Friend Sub New(manager As ServerManager, xml As XmlElement)
            MyBase.New(xml)
            Me.manager = manager
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return Xml.GetAttribute("name")
            End Get
        End Property

        Public ReadOnly Property Id As Long
            Get
                Return CLng(Xml.GetAttribute("id"))
            End Get
        End Property

        Public ReadOnly Property Applications As ApplicationCollection
            Get
                Return New ApplicationCollection(Xml)
            End Get
        End Property

        Public Function Start() As ObjectState
            Return manager.SetState(Me, ObjectState.Started, Function(m) m.Sites(Name))
        End Function
    End Class

    Public Class ApplicationPoolCollection
        Inherits NamedCollectionBase(Of ApplicationPool)
        Private ReadOnly manager As ServerManager

        Friend Sub New(manager As ServerManager, parent As XmlElement)
            MyBase.New(parent, "add", "name")
            Me.manager = manager
        End Sub

        Friend Overrides Function Wrap(xml As XmlElement) As ApplicationPool
            Return New ApplicationPool(manager, xml)
        End Function

        Public Overloads Function Add(name As String) As ApplicationPool
            Dim pool As ApplicationPool = Add(CreateElement("add"))
            pool.Xml.SetAttribute("name", name)
            Return pool
        End Function
    End Class

    Public Class ApplicationPool
        Inherits ConfigurationElement
        Private ReadOnly manager As ServerManager

        Friend Sub New(manager As ServerManager, xml As XmlElement)
            MyBase.New(xml)
            Me.manager = manager
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return Xml.GetAttribute("name")
            End Get
        End Property

        Public ReadOnly Property State As ObjectState
            Get
                ' A pool that was never stopped runs, as IIS starts its pools itself.
                If Not Xml.HasAttribute("state") Then Return ObjectState.Started
                ' IIS reports the live state of the worker process rather than a configuration
                ' attribute; in this stub the state is only what SetState last wrote.
                Return [Enum].Parse(GetType(ObjectState), Xml.GetAttribute("state"))
            End Get
        End Property

        Public Function Start() As ObjectState
            Return manager.SetState(Me, ObjectState.Started, Function(m) m.ApplicationPools(Name))
        End Function

        Public Function [Stop]() As ObjectState
            Return manager.SetState(Me, ObjectState.Stopped, Function(m) m.ApplicationPools(Name))
        End Function
    End Class

    Public Class ApplicationCollection
        Inherits NamedCollectionBase(Of Application)

        Friend Sub New(parent As XmlElement)
            MyBase.New(parent, "application", "path")
        End Sub

        Friend Overrides Function Wrap(xml As XmlElement) As Application
            Return New Application(xml)
        End Function

        Public Overloads Function Add(path As String, physicalPath As String) As Application
            Dim app As Application = Add(CreateElement("application"))
            app.Xml.SetAttribute("path", path)
            app.VirtualDirectories.Add("/", physicalPath)
            Return app
        End Function
    End Class

    Public Class Application
        Inherits ConfigurationElement

        Friend Sub New(xml As XmlElement)
            MyBase.New(xml)
        End Sub

        Public Property ApplicationPoolName As String
            Get
                Return Xml.GetAttribute("applicationPool")
            End Get
            Set(value As String)
                Xml.SetAttribute("applicationPool", value)
            End Set
        End Property

        Public ReadOnly Property VirtualDirectories As VirtualDirectoryCollection
            Get
                Return New VirtualDirectoryCollection(Xml)
            End Get
        End Property
    End Class

    Public Class VirtualDirectoryCollection
        Inherits NamedCollectionBase(Of VirtualDirectory)

        Friend Sub New(parent As XmlElement)
            MyBase.New(parent, "virtualDirectory", "path")
        End Sub

        Friend Overrides Function Wrap(xml As XmlElement) As VirtualDirectory
            Return New VirtualDirectory(xml)
        End Function

        Public Overloads Function Add(path As String, physicalPath As String) As VirtualDirectory
            Dim directory As VirtualDirectory = Add(CreateElement("virtualDirectory"))
            directory.Xml.SetAttribute("path", path)
            directory.PhysicalPath = physicalPath
            Return directory
        End Function
    End Class

    Public Class VirtualDirectory
        Inherits ConfigurationElement

        Friend Sub New(xml As XmlElement)
            MyBase.New(xml)
        End Sub

        Public Property PhysicalPath As String
            Get
                Return Xml.GetAttribute("physicalPath")
            End Get
            Set(value As String)
                Xml.SetAttribute("physicalPath", value)
            End Set
        End Property

        Public Property UserName As String
            Get
                Return Xml.GetAttribute("userName")
            End Get
            Set(value As String)
                Xml.SetAttribute("userName", value)
            End Set
        End Property

        Public Property Password As String
            Get
                Return Xml.GetAttribute("password")
            End Get
            Set(value As String)
                ' The library keeps this attribute encrypted in applicationHost.config; this stub
                ' writes it as plain text.
                Xml.SetAttribute("password", value)
            End Set
        End Property
    End Class

End Namespace
