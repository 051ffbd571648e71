' Stand-in for Redemption's MAPIUtils: HrGetOneProp reads a property, by its tag, from an item of the
' stand-in message store (an RDO item, or an Outlook item found by its EntryID in the default store).
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop.Outlook

Namespace Redemption

    Public Class MAPIUtils
        ''' <summary>The value kept under the tag ("0x8043001E"); an error (MAPI_E_NOT_FOUND) when the item has none.</summary>
        Public Function HrGetOneProp(ByVal mapiObject As Object, ByVal propTag As Integer) As Object
            Dim it As StoreItem
            If TypeOf mapiObject Is RDOMail Then
                it = CType(mapiObject, RDOMail).Msg
            Else
                it = MessageStore.Open().FindItem(mapiObject.EntryID)
            End If
            Dim value As Object = If(it Is Nothing, Nothing, it("0x" & Hex(propTag)))
            If value Is Nothing Then Throw New COMException("MAPI_E_NOT_FOUND", &H8004010F)
            Return value
        End Function
    End Class

End Namespace
