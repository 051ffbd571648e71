' Holds the application's constants and the tournament data as pipe-separated string lists:
' groups, teams, venues and the 31-game schedule. SaveData and LoadData keep arrGames in a file
' under AppDataPath, one line per entry through Encrypt and Decrypt, matched by position.
' GetGroupName, GetPlayersName and GetGameLocation turn codes found in those strings into German
' display text. GetResIcon and GetResImage load bitmaps from the project resources, with
' placeholder codes mapped to a "None" image.
Imports System.IO
Imports System.Runtime.InteropServices
Module modEMPlaner

#Region "Allgmeine Konstante"

    Public Const txtApp As String = "DranoNia"
    Public Const txtSect As String = "OlEMPlaner2012"
    Public Const txtVers As String = "v1.60"

    Public Const txtProgname_0 As String = "EM 2012-Planer"
    Public Const txtProgname_1 As String = "EM 2012-Planer"

    Public Const txtTitel_0 As String = "DranoNia EM 2012-Planer"
    Public Const txtTitel_1 As String = "DranoNia EM 2012-Planer"

    Public Const txtCmdBar_0 As String = "DranoNia EM 2012-Planer"
    Public Const txtCmdBar_1 As String = "DranoNia EM 2012-Planer"

    Public Const txtProdCodeSingle As String = "ol-emplan2012"
    Public Const txtProdCodeNet As String = "ol-emplan2012"
    Public Const txtProdCodePro As String = "ol-emplan2012"
    Public Const txtProdCodeUpd As String = "ol-emplan2012"

    Public txtMailslotID As Object = txtSect

    Public Const LOGFile As String = "ErrorLOG.txt"
    Public Const LICFile As String = "OBVATO_OL-EMPLAN2012.lic"
    Public Const DATFile As String = "STPEMPlaner.dat"
    Public Const HasProVers As Boolean = False

    Public txtProgname As String

    Public DOCFile As String

    Public Const DOCVarName As String = "PTS21MELO"

    Public Const IsMultiLanguage As Boolean = False

    Public Const AppNameInTitle As Boolean = False
    Public txtTitel As String

    Public txtCmdBar As String

    ' ADXAddInModule specific
    Public gstrAppName As String = "Outlook"

#End Region

#Region "Member-Variablen"
    Public frmSplash As frmInfoBar = Nothing

    Public AbortFTV As Boolean = False

    ''' <summary>
    ''' Fixed-width record for one game; the VBFixedString attributes give each string the stated
    ''' length when the record is written with the VB file functions.
    ''' </summary>
    Public Structure tGameData

        Dim GameNum As Byte
        Dim GameDateTime As Date
        <VBFixedString(100)> Dim GameLocation As String
        <VBFixedString(100)> Dim GameTV As String
        <VBFixedString(10)> Dim GameGroup As String
        <VBFixedString(10)> Dim ComesFrom As String
        <VBFixedString(10)> Dim GoesTo As String
        <VBFixedString(10)> Dim GamePlayers1 As String
        <VBFixedString(10)> Dim GameP1Rank As String
        <VBFixedString(10)> Dim GamePlayers2 As String
        <VBFixedString(10)> Dim GameP2Rank As String

    End Structure

#End Region


#Region "Decl. Mailslot Frontend & I/O Funktionen"
    ''' <summary>
    ''' These counts match the four entries of arrGroups and the 31 entries of arrGames.
    ''' </summary>
    Public MaxGroups As Object = 4
    Public MaxGames As Object = 31

    Public gobjOutlook As Microsoft.Office.Interop.Outlook.Application

    ''' <summary>
    ''' Each group is "letter|;code;code;...;", with the team codes wrapped in semicolons so a code
    ''' can be found by searching for ";CODE;".
    ''' </summary>
    Public arrGroups As List(Of String) = New List(Of String) From {"A|;POL;GRE;RUS;CZE;",
                                                                    "B|;NED;DEN;GER;POR;",
                                                                    "C|;ESP;ITA;IRL;CRO;",
                                                                    "D|;UKR;SWE;FRA;ENG;"}

    ''' <summary>
    ''' Maps each three-letter team code to its German name; GetPlayersName returns the text after
    ''' the "|".
    ''' </summary>
    Public arrPlayers As List(Of String) = New List(Of String) From {"POL|Polen",
                                                                     "GRE|Griechenland",
                                                                     "RUS|Russland",
                                                                     "CZE|Tschechien",
                                                                     "NED|Niederlande",
                                                                     "DEN|Dänemark",
                                                                     "GER|Deutschland",
                                                                     "POR|Portugal",
                                                                     "ESP|Spanien",
                                                                     "ITA|Italien",
                                                                     "IRL|Irland",
                                                                     "CRO|Kroatien",
                                                                     "UKR|Ukraine",
                                                                     "SWE|Schweden",
                                                                     "FRA|Frankreich",
                                                                     "ENG|England"}

    ''' <summary>
    ''' Each venue is "number|name|;game numbers;". GetGameLocation looks up ";n;", so game 1
    ''' matches only the Warsaw line and not the 10 or 18 in it.
    ''' </summary>
    Public arrLocations As List(Of String) = New List(Of String) From {"01|Nationalstadion, Warschau|;1;10;18;25;30;",
                                                                       "02|Stadtstadion, Posen|;6;13;22;",
                                                                       "03|Stadtstadion, Breslau|;2;9;17;",
                                                                       "04|PGE Arena Gdańsk, Danzig|;5;14;21;26;",
                                                                       "05|Olympiastadion, Kiew|;8;15;24;28;31;",
                                                                       "06|Donbas Arena, Donezk|;7;16;23;27;29;",
                                                                       "07|Arena Lwiw, Lemberg|;4;11;20;",
                                                                       "08|Metalist Stadion, Charkiw|;3;12;19;"}

    ''' <summary>
    ''' Each game is "number|date time|team 1|team 2|group or round|broadcaster|score". Knockout
    ''' teams are codes for GetPlayersName: "~SA" is first of group A, "~VB" second of group B, and
    ''' "~S4F1" the winner of quarter-final 1. "?" shows as "Noch offen...". The countdown reads
    ''' arrGames(0) as the first kickoff and LoadData overwrites entries by position, so the order
    ''' matters.
    ''' </summary>
    Public arrGames As List(Of String) = New List(Of String) From {"01|8.6.2012 18:00|POL|GRE|A|ARD|-:-",
                                                                   "02|8.6.2012 20:45|RUS|CZE|A|ARD|-:-",
                                                                   "03|9.6.2012 18:00|NED|DEN|B|ARD|-:-",
                                                                   "04|9.6.2012 20:45|GER|POR|B|ARD|-:-",
                                                                   "05|10.6.2012 18:00|ESP|ITA|C|ZDF|-:-",
                                                                   "06|10.6.2012 20:45|IRL|CRO|C|ZDF|-:-",
                                                                   "07|11.6.2012 18:00|FRA|ENG|D|ZDF|-:-",
                                                                   "08|11.6.2012 20:45|UKR|SWE|D|ZDF|-:-",
                                                                   "09|12.6.2012 18:00|GRE|CZE|A|ARD|-:-",
                                                                   "10|12.6.2012 20:45|POL|RUS|A|ARD|-:-",
                                                                   "11|13.6.2012 18:00|DEN|POR|B|ZDF|-:-",
                                                                   "12|13.6.2012 20:45|NED|GER|B|ZDF|-:-",
                                                                   "13|14.6.2012 18:00|ITA|CRO|C|ARD|-:-",
                                                                   "14|14.6.2012 20:45|ESP|IRL|C|ARD|-:-",
                                                                   "15|15.6.2012 18:00|UKR|FRA|D|ZDF|-:-",
                                                                   "16|15.6.2012 20:45|SWE|ENG|D|ARD|-:-",
                                                                   "17|16.6.2012 20:45|GRE|RUS|A|ZDF|-:-",
                                                                   "18|16.6.2012 20:45|CZE|POL|A|ZDF|-:-",
                                                                   "19|17.6.2012 20:45|POR|NED|B|ARD|-:-",
                                                                   "20|17.6.2012 20:45|DEN|GER|B|ARD|-:-",
                                                                   "21|18.6.2012 20:45|CRO|ESP|C|ZDF|-:-",
                                                                   "22|18.6.2012 20:45|ITA|IRL|C|ZDF|-:-",
                                                                   "23|19.6.2012 20:45|SWE|FRA|D|ARD|-:-",
                                                                   "24|19.6.2012 20:45|ENG|UKR|D|ARD|-:-",
                                                                   "25|21.6.2012 20:45|~SA|~VB|4F1|?|-:-",
                                                                   "26|22.6.2012 20:45|~SB|~VA|4F2|?|-:-",
                                                                   "27|23.6.2012 20:45|~SC|~VD|4F3|?|-:-",
                                                                   "28|24.6.2012 20:45|~SD|~VC|4F4|?|-:-",
                                                                   "29|27.6.2012 20:45|~S4F1|~S4F3|2F1|?|-:-",
                                                                   "30|28.6.2012 20:45|~S4F2|~S4F4|2F2|?|-:-",
                                                                   "31|1.7.2012 20:45|~S2F1|~S2F2|12F|?|-:-"}
    ''' <summary>
    ''' Rewrites the data file from scratch: each arrGames entry, in list order, becomes one line
    ''' passed through Encrypt with "EMPlaner". This is the form LoadData reads back by position.
    ''' </summary>
    Public Sub SaveData()
        On Error Resume Next

        Dim sw As StreamWriter = Nothing
        Dim strDat As String
        Dim i As Integer

        strDat = AppDataPath() & DATFile
        ' Dir returns an empty string when the file is absent, so an existing file is deleted
        ' before the new one is written.
        If Dir(strDat) <> vbNullString Then Kill(strDat)

        sw = New StreamWriter(strDat)
        For i = 0 To arrGames.Count - 1
            sw.WriteLine(Encrypt(arrGames(i), "EMPlaner"))
        Next
        sw.Close()
        sw = Nothing

    End Sub

    ''' <summary>
    ''' Exactly arrGames.Count lines are read back and replace entries by position, so the file must
    ''' come from SaveData for the same schedule. Without a file the built-in schedule stays, and so
    ''' does each entry whose line is missing or cannot be read.
    ''' </summary>
    Public Sub LoadData()
        On Error Resume Next

        Dim sr As StreamReader = Nothing
        Dim strDat As String
        Dim i As Integer
        Dim strLine As String

        strDat = AppDataPath() & DATFile
        If Dir(strDat) <> vbNullString Then
            sr = New StreamReader(strDat)
            For i = 0 To arrGames.Count - 1
                ' Clearing first matters under On Error Resume Next: if ReadLine or Decrypt fails,
                ' the assignment is skipped, strLine stays empty and the built-in entry is kept.
                strLine = ""
                strLine = Decrypt(sr.ReadLine(), "EMPlaner")
                If strLine <> "" Then arrGames(i) = strLine
            Next
            sr.Close()
            sr = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Turns a round code into German text by its first two characters: "4F2" gives "Viertelfinale
    ''' 2", "2F" alone gives "Halbfinale", and "12F" gives "Finale 1./2.". Only the last character
    ''' is appended as the number, and codes such as the group letter "A" come back unchanged.
    ''' </summary>
    Public Function GetGroupName(ByVal strGroup As String) As String
        On Error Resume Next

        Select Case Left(strGroup, 2)
            Case "8F"
                GetGroupName = "Achtelfinale"
                If Len(strGroup) > 2 Then GetGroupName = GetGroupName & " " & Right(strGroup, 1)
            Case "4F"
                GetGroupName = "Viertelfinale"
                If Len(strGroup) > 2 Then GetGroupName = GetGroupName & " " & Right(strGroup, 1)
            Case "2F"
                GetGroupName = "Halbfinale"
                If Len(strGroup) > 2 Then GetGroupName = GetGroupName & " " & Right(strGroup, 1)
            Case "12"
                GetGroupName = "Finale 1./2."
            Case "34"
                GetGroupName = "Finale 3./4."
            Case Else
                GetGroupName = strGroup
        End Select

    End Function

    ''' <summary>
    ''' Resolves a team code to display text. "?" gives "Noch offen...", and a code starting with
    ''' "~" describes a qualifier. Anything else is looked up as a prefix in arrPlayers, e.g. "GER"
    ''' gives "Deutschland". A code found nowhere comes back with "???" appended.
    ''' </summary>
    Public Function GetPlayersName(ByVal strShort As String) As String
        On Error Resume Next

        If strShort = "?" Then Return "Noch offen..."
        If strShort.StartsWith("~") Then

            Dim strRank As String
            Dim strText As String

            ' The second character picks the wording: three characters mean a group place ("S"
            ' first, otherwise second), and longer codes mean a round ("S" winner, otherwise
            ' loser).
            If Len(strShort) = 3 Then strRank = IIf(Mid(strShort, 2, 1) = "S", "1.", "2.") _
            Else strRank = IIf(Mid(strShort, 2, 1) = "S", "Sieger", "Verlierer")

            ' Traces: "~SA" gives rank "1." and group "A", a single character, so "1. Gruppe 'A'".
            ' "~S4F1" gives "Sieger" and "Viertelfinale 1", so "Sieger Viertelfinale 1".
            strText = GetGroupName(Mid(strShort, 3))
            If Len(strText) = 1 Then Return strRank & " Gruppe '" & strText & "'" _
                Else Return strRank & " " & strText

        Else
            Dim li As String

            For Each li In arrPlayers
                If li.StartsWith(strShort) Then
                    Return Mid(li, InStr(li, "|") + 1)
                End If
            Next li

        End If

        Return strShort & "???"

    End Function

#Region "Decl. Resource-Image-I/O Funktionen"

    ''' <summary>
    ''' Builds a 24x24 bitmap from the icon resource named by the code plus "1", e.g. "GER" loads
    ''' "GER1". Placeholder codes ("?" or starting with "~") go to GetResImage instead, and any
    ''' exception yields Nothing.
    ''' </summary>
    Public Function GetResIcon(ByVal ResourceName As String) As Bitmap
        Dim icoSource As System.Drawing.Icon = Nothing
        Dim bmpSource As Bitmap = Nothing
        Dim bmpDest As Bitmap = Nothing
        Dim gDest As System.Drawing.Graphics

        Try
            If ResourceName = "?" Or ResourceName.StartsWith("~") Then Return GetResImage(ResourceName)

            ResourceName = ResourceName & "1"

            icoSource = My.Resources.ResourceManager.GetObject(ResourceName, My.Resources.Culture)

            bmpSource = icoSource.ToBitmap

            'erzeuge einen Bmp zum Zeichen 24x24
            bmpDest = New Drawing.Bitmap(24, 24)

            'erzeuge ein Grafikobjekt mit dem Zeichenbereich des neuen Bmp
            gDest = System.Drawing.Graphics.FromImage(bmpDest)

            'Image (Quelle) in neuen kleinen Zeichebereich zeichnen
            gDest.DrawImage(bmpSource, 0, 0, bmpDest.Width + 1, bmpDest.Height + 1)
            ' Only the drawing surface and the temporary source bitmap are released; the caller
            ' receives bmpDest.
            gDest.Dispose() : bmpSource.Dispose()

            Return bmpDest

        Catch

        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Loads a bitmap from the "&lt;project&gt;.Resources" resource set of the running assembly, in
    ''' the culture given by GlobalResources.LangCode. Placeholder codes load the image named
    ''' "None"; a missing resource or any exception returns Nothing.
    ''' </summary>
    Public Function GetResImage(ByVal ResourceName As String) As Bitmap
        Dim res As Object

        ' The project name is the text of gstrProgID before its first ".". If there is no ".",
        ' InStr gives 0, Left is called with -1 and throws, so the method ends in the catch and
        ' returns Nothing.
        Try
            If ResourceName = "?" Or ResourceName.StartsWith("~") Then ResourceName = "None"

            'Problem
            '28.11.2007
            'Bisher stand hier meine Projectinterne Klasse, dies gibt aber Probleme wegen der GenHelperClass-Klasse
            'sobald ich diese hinzufüge, um den UserExeptionHandler hinzuzufügen, (er hat die letzte FehlerMeldung nicht genug für die GUI)
            '=> (glaub ich)dann kann er nicht mehr auf die Bildressource im Project zugreifen
            'Lösung:
            'Deshalb wird hier nurnoch das verwendet: für Iconrsrc im Fall des Resnamens mit Ziffer am Ende, ansonsten für die Bildressource, die via Designer kommt
            'LÖSUNGSVARTEIANTE DAUERHAFT BEHALTEN!!!! 


            Dim strProj As String = Left(gstrProgID, InStr(gstrProgID, ".") - 1)

            'versuch einmal die Teil1-Klasse-Methode 
            Dim rmProject As New System.Resources.ResourceManager(strProj & ".Resources", System.Reflection.Assembly.GetExecutingAssembly())

            res = rmProject.GetObject(ResourceName, New System.Globalization.CultureInfo(GlobalResources.LangCode))
            Return CType(res, Bitmap)
        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try

        Return Nothing

    End Function

#End Region

    ''' <summary>
    ''' Returns the venue name of the first arrLocations line whose game list contains ";n;", e.g.
    ''' game 14 gives "PGE Arena Gdańsk, Danzig". With no match, e.g. 40, it returns "40???". The
    ''' number is joined without a leading zero, matching the lists.
    ''' </summary>
    Public Function GetGameLocation(ByVal GameNum As Byte)
        On Error Resume Next

        Dim strSeek As String
        Dim strLine As String

        strSeek = ";" & GameNum & ";"

        For Each strLine In arrLocations

            If strLine.Contains(strSeek) Then
                Dim aLoc() As String
                aLoc = Split(strLine, "|")
                ' Field 1 is the venue name; field 0 is the venue number.
                Return aLoc(1)
            End If

        Next strLine

        Return GameNum & "???"

    End Function

#End Region

End Module
