Imports TallaRa

' Forms are made and pumped on one thread at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts frm00main as the program does, on a data folder that a test makes, and answers the
''' dialogs that it opens.
''' </summary>
Module Harness
    Public ReadOnly AppDir As String

    ''' <summary>
    ''' Texts of the message boxes that opened since the last start; each is closed once seen.
    ''' </summary>
    Public ReadOnly Messages As New List(Of String)

    ''' <summary>
    ''' Fills in the next frmDetails that opens, as a user would, and is then cleared.
    ''' </summary>
    Public Answer As Action(Of frmDetails)

    ''' <summary>
    ''' The program appends file names to BaseDirectory, which ends with a separator when it starts
    ''' on its own; in the test host's domain under Mono it does not, so one is added here.
    ''' </summary>
    Sub New()
        Dim setup As AppDomainSetup = GetType(AppDomain).GetProperty("SetupInformationNoCopy", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(AppDomain.CurrentDomain)
        If Not setup.ApplicationBase.EndsWith("/") Then setup.ApplicationBase &= "/"
        AppDir = AppDomain.CurrentDomain.BaseDirectory
    End Sub

    ''' <summary>
    ''' Makes a new data folder holding the given entries (a trailing "/" makes a folder, anything
    ''' else an empty page), writes ephone.ini to point at it, and clears the saved window settings.
    ''' Returns the folder, with a trailing "/".
    ''' </summary>
    Public Function MakeData(ParamArray entries() As String) As String
        Dim root As String = AppDir & "testdata/" & Guid.NewGuid.ToString("N")
        IO.Directory.CreateDirectory(root)
        For Each entry As String In entries
            Dim full As String = IO.Path.Combine(root, entry)
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(full))
            If Not entry.EndsWith("/") Then IO.File.WriteAllText(full, "<html><body></body></html>")
        Next
        WriteSetting("server_path=" & root, "tree_font_size=10", "caption_font_size=10")
        Global.TallaRa.My.MySettings.Default.caption = ""
        Global.TallaRa.My.MySettings.Default.fsize = ""
        Global.TallaRa.My.MySettings.Default.splitter = ""
        Return root & "/"
    End Function

    Public Sub WriteSetting(ParamArray lines() As String)
        IO.File.WriteAllLines(AppDir & "setting/ephone.ini", lines)
    End Sub

    ''' <summary>
    ''' Shows a new main window and waits until its start-up timer has opened a chapter.
    ''' </summary>
    Public Function StartForm() As frm00main
        Dim frm As New frm00main
        Messages.Clear()
        Dim watcher As New Timer With {.Interval = 100}
        AddHandler watcher.Tick, AddressOf AnswerDialogs
        AddHandler frm.Disposed, Sub() watcher.Dispose()
        watcher.Start()
        frm.Show()
        Pump(Function() frm.lblUpTree.Text <> "")
        WaitPage(frm)
        Return frm
    End Function

    Private Sub AnswerDialogs(sender As Object, e As EventArgs)
        For Each open As Form In Application.OpenForms.Cast(Of Form).ToList()
            If open.GetType.Name = "MessageBoxForm" Then
                Messages.Add(open.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(open))
                open.Close()
            ElseIf TypeOf open Is frmDetails AndAlso Answer IsNot Nothing AndAlso open.Visible Then
                ' Run after this tick, so that the timer can close a message box that it opens.
                open.BeginInvoke(Answer, open)
                Answer = Nothing
            End If
        Next
    End Sub

    ''' <summary>
    ''' Waits for the page that Web1 is loading, when it loads one.
    ''' </summary>
    Public Sub WaitPage(frm As frm00main)
        Pump(Function() frm.Web1.Document IsNot Nothing, 2)
    End Sub

    Public Sub Pump(done As Func(Of Boolean), Optional seconds As Double = 5)
        Dim limit As Date = Date.Now.AddSeconds(seconds)
        Do Until done() OrElse Date.Now > limit
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>
    ''' Button captions from top to bottom.
    ''' </summary>
    Public Function Captions(frm As frm00main) As String()
        Return frm.PanelButtons.Controls.Cast(Of UserPicture).OrderBy(Function(b) b.Top).Select(Function(b) b.cmdModel.Text).ToArray()
    End Function

    Public Sub ClickChapter(frm As frm00main, caption As String)
        frm.GetButtonByCaption(caption).cmdModel.PerformClick()
        WaitPage(frm)
    End Sub
End Module
