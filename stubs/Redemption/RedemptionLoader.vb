' Stand-in for Redemption's (RDO) RedemptionLoader: it creates the RDO objects without registering
' the Redemption DLL. There is no DLL here; the locations are only kept, and the objects come from
' the Redemption stand-in, which works on the stand-in message store.

''' <summary>Creates RDOSession and MAPIUtils objects (global namespace, as the add-in calls it).</summary>
Public NotInheritable Class RedemptionLoader
    Public Shared Property DllLocation32Bit As String
    Public Shared Property DllLocation64Bit As String

    Public Shared Function new_RDOSession() As Redemption.RDOSession
        Return New Redemption.RDOSession()
    End Function

    Public Shared Function new_MAPIUtils() As Redemption.MAPIUtils
        Return New Redemption.MAPIUtils()
    End Function
End Class
