' Test fixture: starts the add-in as the example host (Outlook's part) does, on cleared settings and
' a new message store, answering the unlicensed start's message and licence dialog as a user would.
Imports AddinExpress.MSO
Imports Microsoft.Office.Interop.Outlook
Imports Form = System.Windows.Forms.Form

Public Module TestHost
    Public App As Application
    Public Addin As ADXAddinModule

    ''' <summary>Removes the add-in's settings and the stand-in store, as on a new machine.</summary>
    Public Sub ClearAll()
        Try
            DeleteSetting("DranoNia")
        Catch ex As ArgumentException
        End Try
        MessageStore.CloseAll()
        IO.File.Delete(MessageStore.DefaultPath)
        IO.File.Delete(TaltaNor.modOBVATOSubs.AppDataPath() & TaltaNor.modEMPlaner.DATFile)
        UserActions.Reset()
    End Sub

    ''' <summary>Saves a setting of the add-in before it starts, as an earlier session would have.</summary>
    Public Sub SetOption(ByVal key As String, ByVal value As String)
        SaveSetting("DranoNia", "OlEMPlaner2012", key, value)
    End Sub

    ''' <summary>Starts Outlook with the add-in; the licence message and dialog are answered.</summary>
    Public Function Start(Optional ByVal version As String = "14.0.0.0", Optional ByVal clear As Boolean = True) As ADXAddinModule
        ' The update at the planner's opening is off unless a test turns it on.
        If clear Then ClearAll() : SetOption("AutoUpdate", "0")
        App = New Application With {.Version = version}
        Addin = OutlookHost.Program.CreateObject("TaltaNor.AddinModule")
        UserActions.AnswerMessage("OK")
        UserActions.Answer(Of TaltaNor.frmKTKLicense)(Sub(f) ClickButton(f, "Schließen"))
        Addin.OnConnection(App)
        Addin.OnStartupComplete()
        Return Addin
    End Function

    Public Sub Shutdown()
        If Addin Is Nothing Then Return
        Addin.OnBeginShutdown()
        Addin.OnDisconnection()
        Addin = Nothing
    End Sub

    ''' <summary>Clicks a ribbon button by its id; what opens is answered by the queued answers.</summary>
    Public Sub ClickRibbon(ByVal id As String)
        Addin.OnRibbonClick(id)
    End Sub

    ''' <summary>Opens the planner from the ribbon and runs check on it once its Load has ended (its
    ''' Startup flag is cleared; Load pumps messages and may show messages itself), then closes it.</summary>
    Public Sub WithPlanner(ByVal check As Action(Of TaltaNor.frmEMPlaner), Optional ByVal ribbonId As String = "rbtnRunAddIn")
        Dim failure As Exception = Nothing
        Dim loading As Reflection.FieldInfo = GetType(TaltaNor.frmEMPlaner).GetField("Startup", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        UserActions.Answer(Function(f) TypeOf f Is TaltaNor.frmEMPlaner AndAlso Not CBool(loading.GetValue(f)),
            Sub(f)
                Try
                    check(DirectCast(f, TaltaNor.frmEMPlaner))
                Catch ex As Exception
                    failure = ex
                End Try
                f.Close()
            End Sub)
        ClickRibbon(ribbonId)
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub
End Module
