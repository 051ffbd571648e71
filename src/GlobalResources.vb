' Reads the user's language from the registry and returns localized strings from the embedded
' GlobalResources resources. InitGlobalResources must run before grStr, because grStr uses the
' culture and resource manager that it sets.
Imports System.Resources  'Wegen ResourceManager
Imports System.Globalization  'Wegen CultureInfo


Module GlobalResources

    Public LangCode As String = "de-DE"
    Private LCShort As String = "de"
    Private ci As CultureInfo
    Private rm As ResourceManager

    Public Sub InitGlobalResources()
        On Error Resume Next

        'Language-Properties from registry
        CurrLang = GetSetting("DranoNia", "OlEMPlaner2012", "CurrLang", "0")

        LangCode = GetSetting("DranoNia", "OlEMPlaner2012", "LangCode", "de-DE")
        LCShort = Left(LangCode, 2)
        ci = New CultureInfo(LangCode)

        ' The resource base name is the text of gstrProgID before its first dot plus
        ' ".GlobalResources", so "Abc.Connect" gives "Abc.GlobalResources".
        Dim strResName As String = Left(gstrProgID, InStr(gstrProgID, ".") - 1)
        rm = New ResourceManager(strResName & ".GlobalResources", _
        System.Reflection.Assembly.GetExecutingAssembly())

    End Sub
    Public Function grStr(ByVal strResName As String, Optional ByVal strPara1 As String = "", Optional ByVal strPara2 As String = "", Optional ByVal strPara3 As String = "") As String
        ' Errors, such as a missing key or an unset manager, are skipped, so the result comes back
        ' empty instead of raising.
        On Error Resume Next

        Dim strReturn As String
        strReturn = rm.GetString(strResName, ci)
        If strReturn <> "" Then
            ' An empty argument leaves its ~n marker in place; "Copy ~1 of ~2" with "3" and "5"
            ' gives "Copy 3 of 5".
            If strPara1 <> "" Then strReturn = Replace(strReturn, "~1", strPara1)
            If strPara2 <> "" Then strReturn = Replace(strReturn, "~2", strPara2)
            If strPara3 <> "" Then strReturn = Replace(strReturn, "~3", strPara3)
            ' A pipe in the resource text marks a line break.
            If strReturn.Contains("|") Then strReturn = Replace(strReturn, "|", vbCrLf)
        End If

        Return strReturn

    End Function

End Module
