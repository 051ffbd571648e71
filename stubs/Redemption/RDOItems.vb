' Stand-in for Redemption's (RDO) RDOItems: the items of a folder of the stand-in message store, or
' the part of them a Restrict filter lets through. Restrict reads the SQL-like filter the add-in
' builds: terms "[Prop] = 'value'" or "Prop='value'" (also <>), joined by AND / OR (AND binds
' first); property names are case-insensitive, dates compare as dates, text without case.
Imports System.Globalization
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Imports Microsoft.Office.Interop.Outlook

Namespace Redemption

    Public Class RDOItems
        Implements IEnumerable

        ' Message classes of the OlItemType values (olMailItem 0, olAppointmentItem 1, ...).
        Private Shared ReadOnly MessageClasses As String() = {"IPM.Note", "IPM.Appointment", "IPM.Contact", "IPM.Task", "IPM.Activity", "IPM.StickyNote", "IPM.Post"}
        ' One term with the word that joins it to the next one (empty at the end of the filter).
        Private Shared ReadOnly FilterTerm As New Regex("\G\s*\[?(\w+)\]?\s*(<>|=)\s*'((?:[^']|'')*)'\s*(and\b|or\b|$)", RegexOptions.IgnoreCase)

        Private ReadOnly mFolder As StoreFolder
        Private ReadOnly mList As List(Of StoreItem)

        Friend Sub New(ByVal folder As StoreFolder, ByVal list As List(Of StoreItem))
            mFolder = folder
            mList = list
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return mList.Count
            End Get
        End Property

        ''' <summary>The item at the 1-based index.</summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As RDOMail
            Get
                Return RDOMail.Wrap(mList(index - 1))
            End Get
        End Property

        ''' <summary>A new item in the folder: itemType is an OlItemType or a message class (default: the folder's item type).</summary>
        Public Function Add(Optional ByVal itemType As Object = Nothing) As RDOMail
            If itemType Is Nothing Then itemType = mFolder.DefaultItemType
            Dim messageClass As String = If(TypeOf itemType Is String, CStr(itemType), MessageClasses(CInt(itemType)))
            Return RDOMail.Wrap(mFolder.Store.AddItem(mFolder, messageClass))
        End Function

        ''' <summary>The items that match the filter.</summary>
        Public Function Restrict(ByVal filter As String) As RDOItems
            Dim anyOf As New List(Of List(Of Match)) From {New List(Of Match)}
            Dim complete As Boolean = False
            Dim m As Match = FilterTerm.Match(filter)
            Do While m.Success
                anyOf.Last().Add(m)
                complete = (m.Groups(4).Value = "")
                If complete Then Exit Do
                If m.Groups(4).Value.ToLowerInvariant() = "or" Then anyOf.Add(New List(Of Match))
                m = m.NextMatch()
            Loop
            If Not complete Then
                Throw New COMException("Ungültiger Filter: " & filter)
            End If
            Return New RDOItems(mFolder, mList.Where(Function(it) anyOf.Any(Function(g) g.All(Function(t) Matches(it, t)))).ToList())
        End Function

        Private Shared Function Matches(ByVal it As StoreItem, ByVal term As Match) As Boolean
            Dim value As Object = it(term.Groups(1).Value)
            If value Is Nothing Then Return False ' a missing property matches no term
            Dim text As String = term.Groups(3).Value.Replace("''", "'")
            Dim same As Boolean
            If TypeOf value Is Date Then
                Dim d As Date
                same = (Date.TryParse(text, CultureInfo.InvariantCulture, DateTimeStyles.None, d) OrElse Date.TryParse(text, d)) AndAlso d = CDate(value)
            ElseIf TypeOf value Is Boolean Then
                same = (CBool(value) = (text = "1" OrElse text.Equals("true", StringComparison.OrdinalIgnoreCase)))
            ElseIf TypeOf value Is String Then
                same = String.Equals(CStr(value), text, StringComparison.OrdinalIgnoreCase)
            Else
                same = (Val(text) = CDbl(value))
            End If
            Return same = (term.Groups(2).Value = "=")
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mList.Select(AddressOf RDOMail.Wrap).ToList().GetEnumerator()
        End Function
    End Class

End Namespace
