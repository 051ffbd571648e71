' Stand-in for Redemption's (RDO) enumerations that the add-in names, with Redemption's numeric
' values (rdoDefaultFolders uses Outlook's olFolder numbers).

Namespace Redemption

    ''' <summary>
    ''' This stub holds only these folders, while Redemption's rdoDefaultFolders also has others,
    ''' such as olFolderJunk (23).
    ''' </summary>
    Public Enum rdoDefaultFolders
        olFolderDeletedItems = 3
        olFolderOutbox = 4
        olFolderSentMail = 5
        olFolderInbox = 6
        olFolderCalendar = 9
        olFolderContacts = 10
        olFolderJournal = 11
        olFolderNotes = 12
        olFolderTasks = 13
        olFolderDrafts = 16
    End Enum

    Public Enum rdoAccountCategory
        acStore = 1
        acMail = 2
        acAddressBook = 4
    End Enum

    Public Enum rdoAccountType
        atPOP3 = 0
        atIMAP = 1
        atHTTP = 2
        atExchange = 3
        atMAPI = 4
        atLDAP = 5
        atOther = 6
    End Enum

    Public Enum TxStoreKind
        skUnknown = 0
        skPstAnsi = 1
        skPstUnicode = 2
        skPrimaryExchangeMailbox = 3
        skDelegateExchangeMailbox = 4
        skPublicFolders = 5
    End Enum

End Namespace
