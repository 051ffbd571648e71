' Stand-in for Outlook's message store (the PST that Outlook and Redemption both work on).
' Outlook is not to be had here; this keeps folders and items with their properties in an XML
' file under the user's application data, so entries survive a restart as they do in Outlook.
' The Outlook stand-in (Application.Session.MAPIOBJECT) and the Redemption stand-in (RDOSession)
' share one MessageStore object per file.
Imports System.IO
Imports System.Globalization
Imports System.Runtime.InteropServices

Namespace Microsoft.Office.Interop.Outlook

    ''' <summary>A folder of the stand-in store.</summary>
    Public Class StoreFolder
        Public Property EntryID As String
        Public Property Name As String
        Public Property Parent As StoreFolder
        Public Property Store As MessageStore
        ''' <summary>The OlItemType of the items the folder holds (olAppointmentItem for a calendar).</summary>
        Public Property DefaultItemType As Integer
        Public ReadOnly Property Folders As New List(Of StoreFolder)
        Public ReadOnly Property Items As New List(Of StoreItem)

        ''' <summary>"\\Store name\Folder\Subfolder", as Outlook writes a folder path.</summary>
        Public ReadOnly Property FolderPath As String
            Get
                If Parent Is Nothing Then Return "\\" & Name
                Return Parent.FolderPath & "\" & Name
            End Get
        End Property
    End Class

    ''' <summary>An item (mail, appointment, ...) of the stand-in store: a bag of named properties.</summary>
    Public Class StoreItem
        Public Property EntryID As String
        Public Property Parent As StoreFolder
        Public ReadOnly Property Props As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

        ''' <summary>A property's value, or Nothing when it was never set.</summary>
        Default Public Property Item(ByVal name As String) As Object
            Get
                Dim value As Object = Nothing
                Props.TryGetValue(name, value)
                Return value
            End Get
            Set(ByVal value As Object)
                Props(name) = value
            End Set
        End Property
    End Class

    ''' <summary>The stand-in store: a tree of folders kept in one XML file.</summary>
    Public Class MessageStore
        Private Shared ReadOnly OpenStores As New Dictionary(Of String, MessageStore)(StringComparer.OrdinalIgnoreCase)

        ' Outlook's default folders (OlDefaultFolders value, name, item type).
        Private Shared ReadOnly DefaultFolders As Object(,) = {
            {3, "Gelöschte Objekte", 0}, {4, "Postausgang", 0}, {5, "Gesendete Objekte", 0},
            {6, "Posteingang", 0}, {9, "Kalender", 1}, {10, "Kontakte", 2}, {11, "Journal", 4},
            {12, "Notizen", 5}, {13, "Aufgaben", 3}, {16, "Entwürfe", 0}}

        Public Property Name As String = "Persönliche Ordner"
        Public Property StoreID As String
        Public Property FilePath As String
        Public Property Root As StoreFolder

        ''' <summary>The default file: "OutlookStub\Store.xml" under the user's application data.</summary>
        Public Shared ReadOnly Property DefaultPath As String
            Get
                Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "OutlookStub", "Store.xml")
            End Get
        End Property

        ''' <summary>The store kept in the file (the default file without a path); one object per file.</summary>
        Public Shared Function Open(Optional ByVal filePath As String = Nothing) As MessageStore
            If String.IsNullOrEmpty(filePath) Then filePath = DefaultPath
            SyncLock OpenStores
                Dim store As MessageStore = Nothing
                If Not OpenStores.TryGetValue(filePath, store) Then
                    store = New MessageStore With {.FilePath = filePath}
                    store.Load()
                    OpenStores(filePath) = store
                End If
                Return store
            End SyncLock
        End Function

        ''' <summary>Forgets the open store objects, so the next Open reads the file again.</summary>
        Public Shared Sub CloseAll()
            SyncLock OpenStores
                OpenStores.Clear()
            End SyncLock
        End Sub

        Public Function DefaultFolder(ByVal folderType As Integer) As StoreFolder
            For i As Integer = 0 To DefaultFolders.GetUpperBound(0)
                If DefaultFolders(i, 0) = folderType Then
                    Dim name As String = DefaultFolders(i, 1)
                    Dim f As StoreFolder = Root.Folders.Find(Function(x) x.Name = name)
                    If f Is Nothing Then f = AddFolder(Root, name, DefaultFolders(i, 2))
                    Return f
                End If
            Next
            Throw New COMException("Der Standardordner " & folderType & " ist nicht vorhanden.")
        End Function

        Public Function AddFolder(ByVal parent As StoreFolder, ByVal folderName As String, ByVal itemType As Integer) As StoreFolder
            Dim f As New StoreFolder With {.EntryID = NewID(), .Name = folderName, .Parent = parent, .Store = Me, .DefaultItemType = itemType}
            parent.Folders.Add(f)
            Return f
        End Function

        ''' <summary>A new item in the folder; it is written to the file with the next Save.</summary>
        Public Function AddItem(ByVal folder As StoreFolder, ByVal messageClass As String) As StoreItem
            Dim it As New StoreItem With {.EntryID = NewID(), .Parent = folder}
            it("MessageClass") = messageClass
            folder.Items.Add(it)
            Return it
        End Function

        Public Sub DeleteItem(ByVal it As StoreItem)
            If it.Parent IsNot Nothing Then it.Parent.Items.Remove(it)
            it.Parent = Nothing
            Save()
        End Sub

        ''' <summary>Moves the item into another folder and writes the store (the spooler's move to sent items).</summary>
        Public Sub MoveItem(ByVal it As StoreItem, ByVal folder As StoreFolder)
            If it.Parent IsNot Nothing Then it.Parent.Items.Remove(it)
            folder.Items.Add(it)
            it.Parent = folder
            Save()
        End Sub

        Public Iterator Function AllFolders(Optional ByVal start As StoreFolder = Nothing) As IEnumerable(Of StoreFolder)
            If start Is Nothing Then start = Root
            Yield start
            For Each f As StoreFolder In start.Folders
                For Each s As StoreFolder In AllFolders(f)
                    Yield s
                Next
            Next
        End Function

        Public Function FindFolder(ByVal entryID As String) As StoreFolder
            Return AllFolders().FirstOrDefault(Function(f) f.EntryID = entryID)
        End Function

        Public Function FindItem(ByVal entryID As String) As StoreItem
            For Each f As StoreFolder In AllFolders()
                Dim it As StoreItem = f.Items.Find(Function(x) x.EntryID = entryID)
                If it IsNot Nothing Then Return it
            Next
            Return Nothing
        End Function

        ''' <summary>The folder with the path "\\Store\Folder\Sub" (case-insensitive), or Nothing.</summary>
        Public Function FolderFromPath(ByVal folderPath As String) As StoreFolder
            Return AllFolders().FirstOrDefault(Function(f) String.Equals(f.FolderPath, folderPath, StringComparison.OrdinalIgnoreCase))
        End Function

        Private Shared Function NewID() As String
            Return Guid.NewGuid().ToString("N").ToUpperInvariant()
        End Function

#Region "File"
        Private Sub Load()
            If File.Exists(FilePath) Then
                Dim doc As XDocument = XDocument.Load(FilePath)
                Name = doc.Root.@name
                StoreID = doc.Root.@id
                Root = ReadFolder(doc.Root.Element("folder"), Nothing)
            Else
                StoreID = NewID()
                Root = New StoreFolder With {.EntryID = NewID(), .Name = Name, .Store = Me}
                For i As Integer = 0 To DefaultFolders.GetUpperBound(0)
                    AddFolder(Root, DefaultFolders(i, 1), DefaultFolders(i, 2))
                Next
            End If
        End Sub

        Private Function ReadFolder(ByVal x As XElement, ByVal parent As StoreFolder) As StoreFolder
            Dim f As New StoreFolder With {.EntryID = x.@id, .Name = x.@name, .Parent = parent, .Store = Me,
                                           .DefaultItemType = CInt(x.@type)}
            For Each xi As XElement In x.Elements("item")
                Dim it As New StoreItem With {.EntryID = xi.@id, .Parent = f}
                For Each xp As XElement In xi.Elements("p")
                    it(xp.@n) = ReadValue(xp.@t, xp.Value)
                Next
                f.Items.Add(it)
            Next
            For Each xf As XElement In x.Elements("folder")
                f.Folders.Add(ReadFolder(xf, f))
            Next
            Return f
        End Function

        ''' <summary>Writes the whole store to its file.</summary>
        Public Sub Save()
            Directory.CreateDirectory(Path.GetDirectoryName(FilePath))
            Dim doc As New XDocument(<store name=<%= Name %> id=<%= StoreID %>><%= WriteFolder(Root) %></store>)
            ' Line breaks in texts (a body's CR LF) are kept as written; a plain save would leave only LF.
            Using w As Xml.XmlWriter = Xml.XmlWriter.Create(FilePath, New Xml.XmlWriterSettings With {.Indent = True, .NewLineHandling = Xml.NewLineHandling.Entitize})
                doc.Save(w)
            End Using
        End Sub

        Private Function WriteFolder(ByVal f As StoreFolder) As XElement
            Dim x As XElement = <folder id=<%= f.EntryID %> name=<%= f.Name %> type=<%= f.DefaultItemType %>/>
            For Each it As StoreItem In f.Items
                Dim xi As XElement = <item id=<%= it.EntryID %>/>
                For Each kv As KeyValuePair(Of String, Object) In it.Props
                    If kv.Value Is Nothing OrElse TypeOf kv.Value Is MarshalByRefObject Then Continue For
                    xi.Add(<p n=<%= kv.Key %> t=<%= kv.Value.GetType().Name %>><%= WriteValue(kv.Value) %></p>)
                Next
                x.Add(xi)
            Next
            For Each s As StoreFolder In f.Folders
                x.Add(WriteFolder(s))
            Next
            Return x
        End Function

        Private Shared Function WriteValue(ByVal value As Object) As String
            If TypeOf value Is Date Then Return CDate(value).ToString("o", CultureInfo.InvariantCulture)
            Return Convert.ToString(value, CultureInfo.InvariantCulture)
        End Function

        Private Shared Function ReadValue(ByVal typeName As String, ByVal text As String) As Object
            Select Case typeName
                Case "DateTime" : Return Date.Parse(text, CultureInfo.InvariantCulture, DateTimeStyles.RoundtripKind)
                Case "Int32" : Return Integer.Parse(text, CultureInfo.InvariantCulture)
                Case "Int64" : Return Long.Parse(text, CultureInfo.InvariantCulture)
                Case "Boolean" : Return Boolean.Parse(text)
                Case "Double" : Return Double.Parse(text, CultureInfo.InvariantCulture)
                Case Else : Return text
            End Select
        End Function
#End Region

    End Class

End Namespace
