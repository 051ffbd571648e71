' Wraps Outlook interop and a Redemption RDO session so the add-in can list categories and
' accounts, build folder paths, map Outlook items to RDO messages and edit the categories on a
' mail. InitRDOs must run before the account, mapping and mail routines, which read the shared
' session and MAPIUtils objects from module globals; ResetRDOs releases them. Category and account
' lists live in global arrays filled from index 1 up to a separate counter, with slot 0 left
' empty, and are sorted with QuickSortStrings over 1..count. Most routines use On Error Resume
' Next and test Err.Number after COM calls to choose a fallback rather than raising. GetMailSender
' relies on GetMailAccount, which fills the account list through GetAccounts when it is empty.
Imports System.Drawing
Imports System.Windows.Forms
Imports Microsoft.Office.Interop.Outlook
Imports Microsoft.Office.Core
Imports Microsoft.Win32
Imports System.Runtime.InteropServices

Module modOutlookSubs

    ''' <summary>
    ''' Shared RDO session: Nothing until InitRDOs creates it, and set back to Nothing by ResetRDOs.
    ''' </summary>
    Public gobjRDO As Redemption.RDOSession = Nothing
    Public gobjRDOUtils As Redemption.MAPIUtils = Nothing

    ''' <summary>
    ''' Name of the first account GetAccounts enumerates, taken before sorting; GetMailAccount falls
    ''' back to it.
    ''' </summary>
    Public gstrDefAccount As String = ""

    ''' <summary>
    ''' Entries run from index 1 to cntAccounts, each as "Name|detail"; index 0 stays empty.
    ''' </summary>
    Public arrAccounts() As String
    Public cntAccounts as integer

    ''' <summary>
    ''' Filled from index 1 by GetCatListFromReg: plain names below Outlook 12, "Name|ColorNumber"
    ''' from 12 on.
    ''' </summary>
    Public arrCatList() As String
    Public arrCatList2007() As sCatList2007
    Public cntCatList As Long

    Structure sCatList2007
        Dim strName As String
        Dim ColorIndex As Long
        Dim ColorRGB As Long
    End Structure

    Public Function GetOutlookVersion() As Integer
        ' Returns the Outlook Version
        Dim i As Integer
        ' Val keeps only the leading number, so the major version before the first dot is
        ' returned; 0 when gobjOutlook is Nothing.
        If gobjOutlook IsNot Nothing Then i = Val(gobjOutlook.Version)
        Return i
    End Function

    Public Function GetCatRegKey() As String
        ' Returns the Registry Key for the current Outlook Installation
        Dim strVer As String = GetOutlookVersion() & ".0"
        ' For major version 12 this gives "Software\Microsoft\Office\12.0\Outlook\Categories",
        ' opened under HKEY_CURRENT_USER.
        Return "Software\Microsoft\Office\" & strVer & "\Outlook\Categories"
    End Function
    
    ''' <summary>
    ''' Rebuilds arrCatList and cntCatList and returns True only when at least one entry was found.
    ''' Below Outlook 12 it reads the MasterList registry value and falls back to the built-in
    ''' German list; from 12 on it reads the Categories of the MAPI namespace.
    ''' </summary>
    Public Function GetCatListFromReg() As Boolean
        ' Read all Categories from Registry
        Dim arrDefCats() As String = {"Favoriten" _
        , "Feiertag" _
        , "Festtagsgrüße" _
        , "Geschäftlich" _
        , "Geschenke" _
        , "Hauptkunde" _
        , "Ideen" _
        , "International" _
        , "Konkurrenz" _
        , "Persönlich" _
        , "Schlüsselpersonen" _
        , "Status" _
        , "Strategien" _
        , "Telefonanrufe" _
        , "Verschiedenes" _
        , "Wartet" _
        , "Wichtige Kontakte" _
        , "Zeit und Ausgaben" _
        , "Ziele" _
        , "Zulieferer"}

        Dim arr() As String

        ' A missing key makes the following registry calls fail silently; ii then stays 0 and the
        ' default list is used.
        On Error Resume Next

        Dim cnt As Integer
        Dim ii As Integer
        Dim OBJ As Object

        cntCatList = 0
        ' Resets the list to one empty slot 0, so entries start at index 1.
        ReDim arrCatList(cntCatList)

        If GetOutlookVersion() < 12 Then
            Dim RK As Microsoft.Win32.RegistryKey = Registry.CurrentUser.OpenSubKey(GetCatRegKey(), False)
            Dim objVal As Object = RK.GetValue("MasterList", "")
            RK.Close()
            ' GetValue returns the "" default as a String when MasterList is absent, so a String
            ' result means there is nothing to parse.
            If LCase(TypeName(objVal)) = "string" Then GoTo Get_Standard_List

            ii = UBound(objVal)
            If ii <= 0 Then GoTo Get_Standard_List

            Dim str As String = ""
            ' MasterList is read as a byte array. Zero bytes are dropped and the rest become
            ' characters: bytes 65,0,59,0,66,0 give "A;B", which is then split into "A" and "B".
            For cnt = 0 To UBound(objVal)
                If objVal(cnt) <> 0 Then
                    str = str & Chr(objVal(cnt))
                End If
            Next
            arr = Split(str, ";")
            cntCatList = 0
            For cnt = LBound(arr) To UBound(arr)
                ' Blank pieces, such as the one after a trailing ";", are skipped.
                If Trim(arr(cnt)) <> "" Then
                    cntCatList = cntCatList + 1
                    ReDim Preserve arrCatList(cntCatList)
                    arrCatList(cntCatList) = arr(cnt)
                End If
            Next
Get_Standard_List:
            ' Reached through the GoTo or after parsing, so the defaults apply whenever no name
            ' was read.
            If cntCatList = 0 Then
                ' Can't read MasterList -> use default
                For cnt = LBound(arrDefCats) To UBound(arrDefCats)
                    cntCatList = cntCatList + 1
                    ReDim Preserve arrCatList(cntCatList)
                    arrCatList(cntCatList) = arrDefCats(cnt)
                Next
            End If
        Else
            Dim ns As Microsoft.Office.Interop.Outlook.NameSpace = gobjOutlook.GetNamespace("MAPI")
            ' Categories is read late-bound through CObj. Each entry stores the name and the
            ' numeric color, such as "Ideen|5".
            If CObj(ns).Categories.Count > 0 Then
                For Each OBJ In CObj(ns).Categories
                    cntCatList = cntCatList + 1
                    ReDim Preserve arrCatList(cntCatList)
                    arrCatList(cntCatList) = OBJ.Name & "|" & CStr(OBJ.Color)
                Next
            End If
            ns = Nothing
            OBJ = Nothing
        End If

        ' Sorts only indices 1..cntCatList, so the empty slot 0 stays in place; with no entries
        ' the function returns its default False.
        If cntCatList > 0 Then QuickSortStrings(arrCatList, 1, cntCatList) : GetCatListFromReg = True

    End Function

    ''' <summary>
    ''' Returns the folder path with strTrenner as separator. It first uses FolderPath. If reading
    ''' FolderPath raises, it climbs the Parent chain to rebuild the path and puts "\\" and the
    ''' store name in front.
    ''' </summary>
    Public Function GetFolderPath(ByVal objFolder As Object, Optional ByVal strTrenner As String = "\") As String
        ' Simple Conversion: http://msdn.microsoft.com/en-us/library/bb687205(office.12).aspx
        On Error Resume Next

        Dim strPath As String = ""
        Dim cnt As Integer
        Dim objParent As Object
        Dim strPST As String
        Dim bBreak As Boolean
        Dim strParts() As String

        Dim strPath2 As String = objFolder.FolderPath
        ' FolderPath encodes "/" in folder names as "%2F", which is turned back into "/".
        If Err.Number = 0 Then
            strPath2 = Replace(objFolder.FolderPath, "%2F", "/")
            WriteLOG("GFP/.FolderPath: " & objFolder.FolderPath & "=" & strPath2)
            GetFolderPath = strPath2 : Exit Function
        End If

        ' invalid Folder Object (Could be Exchange or IMAP) -> Manual Search up
        If objFolder Is Nothing Then Exit Function

        ' Without a store name the function exits and returns Nothing.
        strPST = objFolder.Store.Name   ' der Store (z.B. PST-Datei)
        If strPST = "" Then Exit Function

        strPath = objFolder.Name           ' Folder Name (z.B. Eingang, Loeschfach, etc.)
        objParent = objFolder.Parent
        bBreak = False
        ' Prepends each parent's name while climbing. The loop stops when the current parent has
        ' no parent of its own, or when reading Parent raises.
        Do
            strPath = objParent.Name & strTrenner & strPath
            Err.Clear()
            objParent = objParent.Parent
            If Err.Number <> 0 Then bBreak = True
        Loop Until objParent.Parent Is Nothing Or bBreak
        ' Hier stehen im strPath nur Unterordner (z.B. Eingang\Unterordner)
        ' Der Rootfolder ist das Ende der Schleife und muss manuell mit einem "\" davor eingesetzt werden
        strParts = Split(strPath, strTrenner)
        ' Drops the topmost collected name and puts the store name in its place. Example: folder
        ' "Sub" under "Inbox" under "Root" gives "Root\Inbox\Sub" after the loop, then
        ' "\\<store>\Inbox\Sub".
        strPath = ""
        For cnt = 1 To UBound(strParts)
            strPath = strPath & strParts(cnt) & strTrenner
        Next
        ' Removes the separator added after the last part.
        strPath = Left(strPath, Len(strPath) - 1)
        strPath = "\\" & strPST & strTrenner & strPath

        objParent = Nothing
        WriteLOG("GFP/Done: " & strPath)
        GetFolderPath = Replace(strPath, "%2F", "/")
    End Function

    ''' <summary>
    ''' Rebuilds arrAccounts from the Redemption account order. It tries the mail category, then
    ''' category value 4, then the store category, and returns True once the list is built.
    ''' </summary>
    Public Function GetAccounts() As Boolean
        Dim accounts As Redemption.RDOAccounts = Nothing
        Dim accListByCat As Redemption.RDOAccountOrderList = Nothing
        Dim account As Redemption.RDOAccount = Nothing
        Dim PopAccount As Redemption.RDOPOP3Account = Nothing
        Dim IMAPAccount As Redemption.RDOIMAPAccount = Nothing
        Dim MapiAccount As Redemption.RDOMAPIAccount = Nothing
        Dim HttpAccount As Redemption.RDOHTTPAccount = Nothing

        Dim strAcct As String
        On Error Resume Next

        GetAccounts = False

        accounts = gobjRDO.Accounts

        accListByCat = accounts.GetOrder(Redemption.rdoAccountCategory.acMail)
        If Err.Number <> 0 Or accListByCat Is Nothing Then
            Err.Clear()
            accListByCat = accounts.GetOrder(CType(4, Redemption.rdoAccountCategory))
            If Err.Number <> 0 Or accListByCat Is Nothing Then
                Err.Clear()
                accListByCat = accounts.GetOrder(Redemption.rdoAccountCategory.acStore)
                If Err.Number <> 0 Or accListByCat Is Nothing Then
                    Beep()
                    MsgBox(IIf(CurrLang = 0, "Zugriff auf Kontendaten nicht möglich!", "Can't access account data!") & Err.Description, MsgBoxStyle.Exclamation, txtTitel)
                    GoTo GetAccountsExit
                End If
            End If
        End If

        ' Any earlier list is discarded; entries again start at index 1.
        cntAccounts = 0
        ReDim arrAccounts(cntAccounts)

        ' Each branch casts to the specific account interface. POP3, IMAP and HTTP entries read
        ' "Name|UserName [SMTPAddress]", MAPI entries "Name|ServiceName", and other types
        ' "Name|AccountTypeStr".
        For Each account In accListByCat
            Select Case account.AccountType
            Case Redemption.rdoAccountType.atPOP3
                PopAccount = account
                strAcct = PopAccount.Name
                cntAccounts = cntAccounts + 1
                ReDim Preserve arrAccounts(cntAccounts)
                arrAccounts(cntAccounts) = strAcct & "|" & PopAccount.UserName & " [" & PopAccount.SMTPAddress & "]"
                ' The first account enumerated becomes the default whatever its type, and it is
                ' set before the list is sorted.
                If cntAccounts = 1 Then gstrDefAccount = strAcct
            Case Redemption.rdoAccountType.atIMAP
                IMAPAccount = account
                strAcct = IMAPAccount.Name
                cntAccounts = cntAccounts + 1
                ReDim Preserve arrAccounts(cntAccounts)
                arrAccounts(cntAccounts) = strAcct & "|" & IMAPAccount.UserName & " [" & IMAPAccount.SMTPAddress & "]"
                If cntAccounts = 1 Then gstrDefAccount = strAcct
            Case Redemption.rdoAccountType.atMAPI
                MapiAccount = account
                strAcct = MapiAccount.Name
                cntAccounts = cntAccounts + 1
                ReDim Preserve arrAccounts(cntAccounts)
                arrAccounts(cntAccounts) = strAcct & "|" & MapiAccount.ServiceName
                If cntAccounts = 1 Then gstrDefAccount = strAcct
            Case Redemption.rdoAccountType.atHTTP
                HttpAccount = account
                strAcct = HttpAccount.Name
                cntAccounts = cntAccounts + 1
                ReDim Preserve arrAccounts(cntAccounts)
                arrAccounts(cntAccounts) = strAcct & "|" & HttpAccount.UserName & " [" & HttpAccount.SMTPAddress & "]"
                If cntAccounts = 1 Then gstrDefAccount = strAcct
            Case Else
                strAcct = account.Name
                cntAccounts = cntAccounts + 1
                ReDim Preserve arrAccounts(cntAccounts)
                arrAccounts(cntAccounts) = strAcct & "|" & account.AccountTypeStr
                If cntAccounts = 1 Then gstrDefAccount = strAcct
            End Select
        Next

        ' The list is sorted by name only when the saved SortMode setting is "0" or missing;
        ' otherwise the account order is kept.
        strAcct = GetSetting("DranoNia", "OlEMPlaner2012", "SortMode", "0")
        If strAcct = "0" Then QuickSortStrings(arrAccounts, 1, cntAccounts)

        GetAccounts = True

GetAccountsExit:
        ' Releases the COM wrappers still held, on the success path and after the GoTo alike.
        If Not PopAccount Is Nothing Then Marshal.ReleaseComObject(PopAccount)
        If Not IMAPAccount Is Nothing Then Marshal.ReleaseComObject(IMAPAccount)
        If Not MapiAccount Is Nothing Then Marshal.ReleaseComObject(MapiAccount)
        If Not HttpAccount Is Nothing Then Marshal.ReleaseComObject(HttpAccount)
        If Not account Is Nothing Then Marshal.ReleaseComObject(account)
        If Not accounts Is Nothing Then Marshal.ReleaseComObject(accounts)
        If Not accListByCat Is Nothing Then Marshal.ReleaseComObject(accListByCat)
    End Function    ' GetAccounts

    ''' <summary>
    ''' Looks the folder up by EntryID alone, then with its StoreID if that raises; if both fail the
    ''' result is Nothing.
    ''' </summary>
    Public Function MapRDOFolderToOutlFolder(ByRef objRDOFolder As Redemption.RDOFolder) As Microsoft.Office.Interop.Outlook.MAPIFolder
        On Error Resume Next
        Dim objOutlFolder As Microsoft.Office.Interop.Outlook.MAPIFolder
        Dim ns As Microsoft.Office.Interop.Outlook.NameSpace = gobjOutlook.GetNamespace("MAPI")

        Err.Clear()
        objOutlFolder = ns.GetFolderFromID(objRDOFolder.EntryID)
        If Err.Number <> 0 Then
            objOutlFolder = ns.GetFolderFromID(objRDOFolder.EntryID, objRDOFolder.StoreID)
        End If
        MapRDOFolderToOutlFolder = objOutlFolder
        ' Only the namespace is released, because the returned folder belongs to the caller.
        If Not ns Is Nothing Then Marshal.ReleaseComObject(ns)
    End Function    ' MapRDOFolderToOutlFolder

    ''' <summary>
    ''' Maps only IPM.Note and IPM.Post items. Other classes, and items whose EntryID is Nothing,
    ''' return Nothing.
    ''' </summary>
    Public Function MapOutlMailToRDOMail(ByVal objMail As Microsoft.Office.Interop.Outlook.MailItem) As Redemption.RDOMail
        Dim objRDOMail As Redemption.RDOMail = Nothing

        On Error Resume Next

        If objMail.EntryID Is Nothing Then Exit Function
        Dim intCat As Integer
        If objMail.MessageClass = "IPM.Note" Or objMail.MessageClass = "IPM.Post" Then
            intCat = 0
        Else
            intCat = 1
        End If

        If intCat = 0 Then
            objRDOMail = gobjRDO.GetMessageFromID(objMail.EntryID)
            ' The second lookup also passes the store ID taken from the item's parent folder.
            If Err.Number <> 0 Then
                ' Mail registers at RDO with "IPM.Note.DE~MS.SCHEDULE.MEETING.REQUEST"
                ' Use local object
                objRDOMail = gobjRDO.GetMessageFromID(objMail.EntryID, objMail.Parent.StoreID)
            End If
        End If
        MapOutlMailToRDOMail = objRDOMail
    End Function    ' MapOutlMailToRDOMail

    Public Function MapOutlPostToRDOMail(ByVal objPost As PostItem) As Redemption.RDOMail
        Dim objRDOMail As Redemption.RDOMail

        On Error Resume Next
        ' Same two-step lookup as for mails, but with no message-class filter.
        objRDOMail = gobjRDO.GetMessageFromID(objPost.EntryID)
        If Err.Number <> 0 Then
            objRDOMail = gobjRDO.GetMessageFromID(objPost.EntryID, objPost.Parent.StoreID)
        End If
        MapOutlPostToRDOMail = objRDOMail
    End Function    ' MapOutlPostToRDOMail

    ''' <summary>
    ''' Recursively adds item and folder counts to the ByRef counters, so the caller must start them
    ''' at 0. A folder in a public-folders store is skipped along with its subfolders.
    ''' </summary>
    Public Sub CountFoldersMails(ByVal theFolder As Redemption.RDOFolder, ByVal blnSubDirs As Boolean, ByRef cntFolders As Integer, ByRef cntMails As Integer)
        Dim fold As Redemption.RDOFolder = Nothing

        On Error Resume Next
        If theFolder.Store.StoreKind = Redemption.TxStoreKind.skPublicFolders Then Exit Sub

        ' Example: a folder with 10 items and two subfolders holding 3 and 0 items, with
        ' blnSubDirs True, adds 3 to cntFolders and 13 to cntMails.
        cntMails = cntMails + theFolder.Items.Count()
        cntFolders = cntFolders + 1

        If blnSubDirs Then
            For Each fold In theFolder.Folders
                CountFoldersMails(fold, blnSubDirs, cntFolders, cntMails)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Returns the account name for a mail. A non-empty value from the named property read with
    ''' HrGetOneProp is returned at once. Otherwise the default account is the preset, and the RDO
    ''' message's own Account replaces it when one can be found.
    ''' </summary>
    Public Function GetMailAccount(ByVal aMail As Object) As String
        Dim strAccount As String = "???"
        Dim objRDOMail As Redemption.RDOMail = Nothing

        On Error Resume Next
        ' Makes sure gstrDefAccount is loaded before any fallback needs it.
        If cntAccounts = 0 Then GetAccounts()

        strAccount = gobjRDOUtils.HrGetOneProp(aMail, &H8043001E)
        ' Presetting the default here means every later exit returns at least that name, and "???"
        ' remains only if everything fails.
        If strAccount = "" Then
            If GetAccounts() Then
                strAccount = gstrDefAccount
            Else
                ' If the account list can't be built, the session's first account is used.
                strAccount = gobjRDO.Accounts.Item(1).Name
            End If
        Else
            GoTo ReturnGMA
        End If

        If aMail.EntryID Is Nothing Then GoTo ReturnGMA
        Err.Clear()
        objRDOMail = gobjRDO.GetMessageFromID(aMail.EntryID)
        ' Three lookups in turn: EntryID alone, then with the item's StoreID, then with the
        ' EntryID of its Store.
        If Err.Number <> 0 Or objRDOMail Is Nothing Then
            Err.Clear()
            objRDOMail = gobjRDO.GetMessageFromID(aMail.EntryID, aMail.StoreID)
            If Err.Number <> 0 Or objRDOMail Is Nothing Then
                Err.Clear()
                objRDOMail = gobjRDO.GetMessageFromID(aMail.EntryID, aMail.Store.EntryID)
                If Err.Number <> 0 Or objRDOMail Is Nothing Then
                    WriteLOG("! GMA - Error accessing Mail via RDO: " & Err.Description)
                    GoTo ReturnGMA
                End If
            End If
        End If

        With objRDOMail
            If Not .Account Is Nothing Then
                strAccount = .Account.Name
            Else
                If GetAccounts() Then
                    strAccount = gstrDefAccount
                Else
                    strAccount = gobjRDO.Accounts.Item(1).Name
                End If
                WriteLOG("GMA/RDO: No account found, using default '" & strAccount & "'...")
            End If
        End With

ReturnGMA:
        GetMailAccount = strAccount

        ' Only the RDO message is released; aMail belongs to the caller.
        If Not objRDOMail Is Nothing Then Marshal.ReleaseComObject(objRDOMail)

    End Function    ' GetMailAccount

    ''' <summary>
    ''' Returns "user|address" for the account GetMailAccount finds. It falls back to the session's
    ''' current user when the account is missing or of an unlisted type; "???|???" remains only if
    ''' every call fails.
    ''' </summary>
    Public Function GetMailSender(ByVal theMail As Object) As String
        Dim ret As String = "???|???"
        Dim strACC As String
        Dim objRDOAccount As Redemption.RDOAccount = Nothing
        Dim PopAccount As Redemption.RDOPOP3Account = Nothing
        Dim IMAPAccount As Redemption.RDOIMAPAccount = Nothing
        Dim MapiAccount As Redemption.RDOMAPIAccount = Nothing
        Dim HttpAccount As Redemption.RDOHTTPAccount = Nothing

        On Error Resume Next

        strACC = GetMailAccount(theMail)
        ' The account is looked up by name through the collection's default indexer.
        objRDOAccount = gobjRDO.Accounts(strACC)

        If Not objRDOAccount Is Nothing Then
            With objRDOAccount
                Select Case .AccountType
                Case Redemption.rdoAccountType.atPOP3
                    PopAccount = objRDOAccount
                    ret = PopAccount.UserName & "|" & PopAccount.SMTPAddress
                Case Redemption.rdoAccountType.atIMAP
                    IMAPAccount = objRDOAccount
                    ret = IMAPAccount.UserName & "|" & IMAPAccount.SMTPAddress
                Case Redemption.rdoAccountType.atHTTP
                    HttpAccount = objRDOAccount
                    ret = HttpAccount.UserName & "|" & HttpAccount.SMTPAddress
                Case Redemption.rdoAccountType.atMAPI
                    MapiAccount = objRDOAccount
                    ' For MAPI accounts the result holds the account name and service name, not a
                    ' user and address.
                    ret = MapiAccount.Name & "|" & MapiAccount.ServiceName
                Case Else
                    ret = gobjRDO.CurrentUser.Name & "|" & gobjRDO.CurrentUser.Address
                End Select
            End With
        Else
            ' Fehlerabfang für veraltete Postfächer
            ret = gobjRDO.CurrentUser.Name & "|" & gobjRDO.CurrentUser.Address
        End If

        If Not objRDOAccount Is Nothing Then Marshal.ReleaseComObject(objRDOAccount)
        If Not PopAccount Is Nothing Then Marshal.ReleaseComObject(PopAccount)
        If Not IMAPAccount Is Nothing Then Marshal.ReleaseComObject(IMAPAccount)
        If Not MapiAccount Is Nothing Then Marshal.ReleaseComObject(MapiAccount)
        If Not HttpAccount Is Nothing Then Marshal.ReleaseComObject(HttpAccount)

        GetMailSender = ret

    End Function    ' GetMailSender

    ' add a category to a mail
    Public Sub AddCategory(ByRef objRDOMail As Redemption.RDOMail, ByVal strCatName As String)
        Try
            Dim s As String = objRDOMail.Categories
            ' Each category on the mail is compared whole and case-insensitively.
            If s IsNot Nothing Then If Array.Exists(Split(s.ToLower, ";"), Function(c) Trim(c) = strCatName.ToLower) Then Exit Sub ' If the category is already set, do nothing
            ' Appends with a ";" separator unless the list is empty or already ends in ";": "A;B"
            ' gives "A;B;C", and "A;" gives "A;C".
            If s = "" Then s = strCatName : GoTo put
            If s.EndsWith(";") Then s = s & strCatName : GoTo put
            s = s & ";" & strCatName
put:
            ' Only the Categories property is set; the mail is not saved here.
            objRDOMail.Categories = s
        Catch ex As Exception
            ' Errors are logged and not rethrown.
            WriteLOG("AddCategory: " & ex.Message)
        End Try
    End Sub

    ' Remove a category from a mail
    Public Sub RemoveCategory(ByRef objRDOMail As Redemption.RDOMail, ByVal strCatName As String)
        Try
            Dim str As String = objRDOMail.Categories
            ' A quick substring check leaves the mail untouched when the name can't be present.
            If str IsNot Nothing Then If Not str.Contains(strCatName) Then Exit Sub
            Dim arr = Split(str, ";")
            str = ""
            Dim i As Integer
            For i = 0 To UBound(arr)
                ' Keeps each entry that differs from strCatName by exact, case-sensitive
                ' comparison: removing "B" from "A;B;C" gives "A;C;" before trimming.
                If arr(i) <> strCatName Then str = str & arr(i) & ";"
            Next
            ' Drops the trailing ";" left by the loop.
            If Len(str) > 0 Then str = Left(str, Len(str) - 1)
            objRDOMail.Categories = str
        Catch ex As Exception
            WriteLOG("RemoveCategory: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Creates the shared RDO session from the loader DLLs and returns True or False as Object. It
    ''' attaches the session to Outlook's own MAPI session when possible, else logs on, then creates
    ''' MAPIUtils.
    ''' </summary>
    Public Function InitRDOs(ByVal strAppDomainPath As String, Optional ByVal objOutl As Microsoft.Office.Interop.Outlook.Application = Nothing) As Object

        Dim strDllPath32 As String = ""
        Dim strDllPath64 As String = ""

        On Error Resume Next

        InitRDOs = True
        WriteLOG("InitRDOs in " & strAppDomainPath)

        ' Temporärer Pfad für den Entwicklungsrechner:
        If NetworkUserName() = "devuser" And InStr(LCase(NetworkComputerName()), "-i5") <> 0 Then
            strDllPath32 = "D:\VS 2008\DranoNia\Outlook-Add-Ins\STPRL32.dll"
            strDllPath64 = "D:\VS 2008\DranoNia\Outlook-Add-Ins\STPRL64.dll"
        Else
            ' Otherwise both loader DLLs are looked up in strAppDomainPath.
            strDllPath32 = AddSlash(strAppDomainPath) & "STPRL32.dll"
            strDllPath64 = AddSlash(strAppDomainPath) & "STPRL64.dll"
        End If

        ' RedemptionLoader loads the DLL that matches the bitness of the running process.
        RedemptionLoader.DllLocation32Bit = strDllPath32
        RedemptionLoader.DllLocation64Bit = strDllPath64

        Dim txtDLLProblem As String = ""
        Err.Clear()
        gobjRDO = RedemptionLoader.new_RDOSession
        ' On failure the message shows both DLL paths, and the function returns False without
        ' trying to log on.
        If Err.Number <> 0 Or gobjRDO Is Nothing Then
            txtDLLProblem = IIf(CurrLang = 0, "Fehler bei Initialisierung der RDO-Schnittstelle: ", "Error initializing RDO interface: ")
            InitRDOs = False
            Beep()
            MsgBox(txtDLLProblem & Err.Description & vbCrLf & vbCrLf & strDllPath32 & vbCrLf & strDllPath64, MsgBoxStyle.Exclamation, txtTitel)
            GoTo InitRDOsExit
        End If

        Err.Clear()

        If gobjOutlook IsNot Nothing Then
            ' Reusing Outlook's MAPIOBJECT shares its session instead of opening a second logon.
            gobjRDO.MAPIOBJECT = gobjOutlook.Session.MAPIOBJECT
        End If

        ' Logon is used when there is no Outlook object or when attaching raised an error.
        If Err.Number <> 0 Or gobjOutlook Is Nothing Then
            Err.Clear()
            gobjRDO.Logon()
            If Err.Number <> 0 Then
                InitRDOs = False
                txtDLLProblem = "! RDO/Logon failed: "
                WriteLOG(txtDLLProblem & Err.Description)
                GoTo InitRDOsExit
            Else
                txtDLLProblem = "Using RDO/Logon..."
                WriteLOG(txtDLLProblem)
            End If
        Else
            txtDLLProblem = "Using RDO/MAPIObject..."
            WriteLOG(txtDLLProblem)
        End If

        Err.Clear()
        gobjRDOUtils = RedemptionLoader.new_MAPIUtils
        ' A MAPIUtils failure is shown to the user but leaves the return value True.
        If Err.Number <> 0 Or gobjRDOUtils Is Nothing Then
            MsgBox("Error initializing MAPIUtils: " & Err.Description, MsgBoxStyle.Critical, txtTitel)
        End If

InitRDOsExit:
        ' Lets pending window messages run before returning.
        DoEvents()
    End Function    ' InitRDOs

    ''' <summary>
    ''' Releases MAPIUtils, then the session, and sets both to Nothing so InitRDOs can create them
    ''' again; a second call finds nothing to release.
    ''' </summary>
    Public Sub ResetRDOs()
        On Error Resume Next
        If gobjRDOUtils IsNot Nothing Then
            Marshal.ReleaseComObject(gobjRDOUtils)
            gobjRDOUtils = Nothing
        End If
        If gobjRDO IsNot Nothing Then
            Marshal.ReleaseComObject(gobjRDO)
            gobjRDO = Nothing
        End If
    End Sub

End Module
