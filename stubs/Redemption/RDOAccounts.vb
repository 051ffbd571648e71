' Stand-in for Redemption's (RDO) account objects: RDOAccounts (the profile's accounts, by 1-based
' index or by name), the order list GetOrder returns, and the account classes with their plain
' values. The stand-in profile is a store file alone, so the list starts empty.

Namespace Redemption

    Public Class RDOAccounts
        Private ReadOnly mList As List(Of RDOAccount)

        Friend Sub New(ByVal list As List(Of RDOAccount))
            mList = list
        End Sub

        ''' <summary>The account at the 1-based index, or the account with that name (Nothing when none has it).</summary>
        Default Public ReadOnly Property Item(ByVal index As Object) As RDOAccount
            Get
                If TypeOf index Is String Then Return mList.Find(Function(a) String.Equals(a.Name, CStr(index), StringComparison.OrdinalIgnoreCase))
                Return mList(CInt(index) - 1)
            End Get
        End Property

        ''' <summary>The accounts in the order the profile uses them.</summary>
        Public Function GetOrder(ByVal category As rdoAccountCategory) As RDOAccountOrderList
            Return New RDOAccountOrderList(mList)
        End Function
    End Class

    Public Class RDOAccountOrderList
        Implements IEnumerable

        Private ReadOnly mList As List(Of RDOAccount)

        Friend Sub New(ByVal list As List(Of RDOAccount))
            mList = New List(Of RDOAccount)(list)
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mList.GetEnumerator()
        End Function
    End Class

    Public Class RDOAccount
        Public Property Name As String
        Public Property AccountType As rdoAccountType
        Public Property AccountTypeStr As String
    End Class

    Public Class RDOPOP3Account
        Inherits RDOAccount
        Public Property UserName As String
        Public Property SMTPAddress As String
    End Class

    Public Class RDOIMAPAccount
        Inherits RDOAccount
        Public Property UserName As String
        Public Property SMTPAddress As String
    End Class

    Public Class RDOHTTPAccount
        Inherits RDOAccount
        Public Property UserName As String
        Public Property SMTPAddress As String
    End Class

    Public Class RDOMAPIAccount
        Inherits RDOAccount
        Public Property ServiceName As String
    End Class

End Namespace
