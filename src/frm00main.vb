''' <summary>
''' Main window of a document browser: each numbered subfolder of the configured server path becomes
''' a button, clicking one fills the tree with that folder's numbered files and subfolders, and
''' selecting a node shows the file in the embedded browser. Once a page finishes loading, two flags
''' decide what extra work is done. On the codes page, text inputs are filled from codes.ini and any
''' page button writes them back. On the list page, a table read from an Access database is injected
''' with add, edit and delete buttons, and any change starts a one-shot timer that reloads that
''' page. Window bounds, splitter positions and the last clicked button's caption persist in user
''' settings.
''' </summary>
Public Class frm00main
    ''' <summary>
    ''' Set just before a navigation and read in Web1_DocumentCompleted to decide whether the loaded
    ''' page gets code-field handling; never true at the same time as IsListScreen.
    ''' </summary>
    Private IsCodeScreen As Boolean = False
    Private IsListScreen As Boolean = False
    ''' <summary>
    ''' Full path of codes.ini under the server path, read when the codes page loads and overwritten
    ''' by SaveTheData.
    ''' </summary>
    Private fileCodes As String
    ''' <summary>
    ''' Folder of the last clicked top-level button; GetMainFileName builds the main page path from
    ''' it.
    ''' </summary>
    Private SelectedFolder As String
    ''' <summary>
    ''' Table row last clicked in the list page; Nothing until a row is clicked and reset on every
    ''' rebuild, and EditData and DeleteData do nothing while it is Nothing.
    ''' </summary>
    Private CurrentRow As HtmlElement
    Private Const StyleTB As String = "width:94%;margin-left:auto;margin-right:auto;margin-top:20px;"
    Private Const Style_AlignRight As String = "text-align:right;font-family:Arial;"
    Private Const Style_AlignCenter As String = "text-align:center;direction:ltr;"
    Private Const StyleHead As String = "text-align:center;direction:rtl;color:black"
    Private Const StyleDiv As String = "background-color:gray;text-align:center;"
    Private Const StyleButton As String = "width:120px;height:40px;margin-left:20px;margin-right:20px;"
    Private SelectedStr As String
    Private Sub frm00main_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        SaveFormSetting()
    End Sub
    Private Sub frm00main_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        settd()
        ' Restores bounds and splitters before the form is shown.
        ReadSizeSetting()
        ' Must run before the next two steps, because ReadFileSetting loads setting.ServerPath,
        ' which both fileCodes and LoadAllData depend on.
        SetTheForm()
        fileCodes = setting.ServerPath & "codes.ini"
        LoadAllData()
        ' One-shot delay of 600 ms before reopening the last used button, so the form finishes
        ' loading first.
        timerStart = New Timer
        timerStart.Interval = 600
        timerStart.Start()

        ' Created but not started here; AddData, EditData and DeleteData start it after a
        ' successful change.
        timerRefresh = New Timer
        timerRefresh.Interval = 1000
    End Sub
    Private Sub SetTheForm()
        ReadFileSetting()
        Me.Tree1.Font = New Font("Arial", setting.tree_fsize)
        Me.lblUpWeb.Font = New Font("Arial", setting.cap_fsize)
    End Sub

#Region "First Load"
    Private WithEvents timerStart As Timer
    ''' <summary>
    ''' Stops and disposes itself on the first tick, so the last button is restored only once per
    ''' run.
    ''' </summary>
    Private Sub timerStart_Tick(sender As Object, e As EventArgs) Handles timerStart.Tick
        timerStart.Stop()
        timerStart.Dispose()

        GetLastButton()
    End Sub
    ''' <summary>
    ''' Builds one button per top-level folder; does nothing if the server path is missing.
    ''' </summary>
    Private Sub LoadAllData()
        If Not IO.Directory.Exists(setting.ServerPath) Then
            Exit Sub
        End If

        Dim di As New System.IO.DirectoryInfo(setting.ServerPath)
        Dim dd As IO.DirectoryInfo

        Dim aryDirs() As IO.DirectoryInfo
        ' Matches names of two characters and an underscore followed by anything, e.g.
        ' "03_Manuals"; Substring(3) below shows "Manuals".
        aryDirs = di.GetDirectories("??_*")
        ' Ordinal sort so the numeric prefixes order the buttons, e.g. "01_" before "02_".
        Array.Sort(aryDirs, Function(a, b) String.CompareOrdinal(a.Name, b.Name))
        For Each dd In aryDirs

            Dim btn As New UserPicture
            btn.Tag = dd.FullName
            btn.cmdModel.Text = dd.Name.Substring(3)
            btn.Dock = DockStyle.Top
            Me.PanelButtons.Controls.Add(btn)
            ' With DockStyle.Top, the control at the back of the z-order docks highest, so
            ' bringing each new button to the front leaves the first sorted folder at the top and
            ' at the last index of Controls, which is why GetFirstButton reads Controls(Count -
            ' 1).
            btn.BringToFront()
            ' All buttons share phoneClick; the sender identifies which folder was chosen through
            ' its Tag.
            AddHandler btn.picClick, AddressOf phoneClick

        Next
    End Sub
    Private Sub GetLastButton()
        ' Caption stored by SaveLastButton on the previous close; matched against button text to
        ' reopen the same folder.
        Dim caption As String = My.Settings.caption
        If caption = "" Then
            LoadFirstButton()
        End If

        Dim btn As UserPicture = GetButtonByCaption(caption)
        ' Falls back to the topmost button when the saved folder no longer exists.
        If IsNothing(btn) Then
            LoadFirstButton()
        Else
            btn.cmdModel.PerformClick()
        End If
    End Sub
    Private Sub LoadFirstButton()
        Dim btn As UserPicture = GetFirstButton()
        If Not IsNothing(btn) Then
            btn.cmdModel.PerformClick()
        End If
    End Sub
#End Region
    'Button.Click
    Private Sub phoneClick(sender As UserPicture, e As EventArgs)
        ' Resets tree, button highlight and page before loading the new folder, so nothing from
        ' the previous folder remains visible.
        Tree1.Nodes.Clear()
        ClearColor()
        SetColor(sender)
        ClearSelection()

        Dim di As New System.IO.DirectoryInfo(sender.Tag.ToString)

        If di.Exists Then
            SelectedFolder = di.FullName
            lblUpTree.Text = sender.cmdModel.Text
            ' Root node has no Tag, so selecting it makes Tree1_AfterSelect show the folder's main
            ' file instead.
            Dim theNode As New TreeNode(di.Name.Substring(3))
            theNode.Tag = Nothing
            GetAllData(di.FullName, theNode)

            Me.Tree1.Nodes.Add(theNode)
            Me.Tree1.Nodes(0).Expand()

            Try
                ' Substring(2) keeps the underscore, so "08_Name" gives "_Name.htm"; it is
                ' compared with the two fixed Hebrew names below to pick which page processing
                ' applies.
                Dim fname = di.Name.Substring(2) & ".htm"
                Dim MainFile As String = GetMainFileName()
                If System.IO.File.Exists(MainFile) Then
                    If fname = "_רשימת קודים.htm" Then
                        IsListScreen = False
                        IsCodeScreen = True
                    ElseIf fname = "_רשימת שלוחות.htm" Then
                        IsListScreen = True
                        IsCodeScreen = False
                    Else
                        IsCodeScreen = False
                        IsListScreen = False
                    End If
                    ' Flags are set before navigating because Web1_DocumentCompleted reads them
                    ' when the page finishes.
                    Web1.Navigate(MainFile)
                End If

            Catch ex As Exception

            End Try


        End If
    End Sub
    ''' <summary>
    ''' Recursively adds numbered entries of CurrentDir under CurrentNode; file nodes carry their
    ''' full path in Tag, folder nodes carry none.
    ''' </summary>
    Private Sub GetAllData(CurrentDir As String, CurrentNode As TreeNode)
        Dim aryFiles() As String = IO.Directory.GetFileSystemEntries(CurrentDir, "??_*")
        Array.Sort(aryFiles, StringComparer.Ordinal)
        For Each item As String In aryFiles
            If IO.Directory.Exists(item) Then
                Dim dirInfo As New System.IO.DirectoryInfo(item)
                Dim dirName As String = dirInfo.Name
                ' Folders ending in ".files" are skipped, so they never appear as tree nodes.
                If dirName.EndsWith(".files") Then Continue For
                ' Val of the two-character prefix must be above zero, so "00_" entries and
                ' non-numeric prefixes are left out of the tree.
                If Val(dirName.Substring(0, 2)) > 0 Then
                    Dim theNode As New TreeNode(dirName.Substring(3), 0, 0)
                    GetAllData(dirInfo.FullName, theNode)
                    CurrentNode.Nodes.Add(theNode)
                End If

            ElseIf IO.File.Exists(item) Then
                Dim fileInfo As New System.IO.FileInfo(item)
                Dim FileName As String = fileInfo.Name
                If Val(FileName.Substring(0, 2)) > 0 Then

                    ' Drops the three-character prefix and a four-character extension, e.g.
                    ' "03_Intro.htm" becomes "Intro".
                    Dim theData As String = FileName.Substring(3, FileName.Length - 3 - 4)
                    Dim theNode As New TreeNode(theData, 0, 0)
                    theNode.Tag = fileInfo.FullName
                    CurrentNode.Nodes.Add(theNode)
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Adds every subfolder recursively with the DirectoryInfo itself as Tag, without the
    ''' numbered-name filtering GetAllData applies.
    ''' </summary>
    Private Sub GetDirectories(ByVal subDirs() As IO.DirectoryInfo, ByVal nodeToAddTo As TreeNode)
        Dim aNode As TreeNode
        Dim subSubDirs() As IO.DirectoryInfo
        Dim subDir As IO.DirectoryInfo
        For Each subDir In subDirs
            aNode = New TreeNode(subDir.Name, 0, 0)
            aNode.Tag = subDir
            subSubDirs = subDir.GetDirectories()
            If subSubDirs.Length <> 0 Then
                GetDirectories(subSubDirs, aNode)
            End If
            nodeToAddTo.Nodes.Add(aNode)
        Next subDir
    End Sub
    ''' <summary>
    ''' Maps a single digit "0" to "3" to a text color.
    ''' </summary>
    Private Function GetColor(theDigit As String) As Color
        Select Case theDigit
            Case "0" : Return Color.Black
            Case "1" : Return Color.Blue
            Case "2" : Return Color.Red
            Case "3" : Return Color.Green
        End Select
    End Function
    ''' <summary>
    ''' Returns the first existing main file of SelectedFolder, or an empty string when none of the
    ''' three extensions exists.
    ''' </summary>
    Private Function GetMainFileName() As String
        Dim pos As Integer = SelectedFolder.LastIndexOfAny({"\"c, "/"c})
        ' Substring(pos) keeps the separator, so Substring(4) drops it plus the three-character
        ' prefix; e.g. "...\08_רשימת שלוחות" gives "...\08_רשימת שלוחות\רשימת שלוחות". Extensions
        ' are tried as .htm, .jpg, then .png.
        Dim MainName As String = SelectedFolder & "\" & SelectedFolder.Substring(pos).Substring(4)
        If IO.File.Exists(MainName & ".htm") Then
            Return MainName & ".htm"
        End If
        If IO.File.Exists(MainName & ".jpg") Then
            Return MainName & ".jpg"
        End If
        If IO.File.Exists(MainName & ".png") Then
            Return MainName & ".png"
        End If
        Return ""

    End Function
    'Tree.AfterSelect
    Private Sub Tree1_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles Tree1.AfterSelect
        Try
            Dim FileName As String
            ' Tree selections clear both flags, so pages opened from the tree never get code-field
            ' or list-table processing.
            IsCodeScreen = False
            IsListScreen = False
            FileName = e.Node.Tag
            ' Nodes without a file path, the root and subfolder nodes, show the main file of the
            ' button's folder, not of the subfolder.
            If String.IsNullOrWhiteSpace(FileName) Then
                FileName = GetMainFileName()
            End If
            If FileName = "" Then ClearSelection() : Exit Sub
            If Not IO.File.Exists(FileName) Then
                ClearSelection()
                Exit Sub
            End If
            GotoPage(FileName, e.Node.Text)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub
    Private Sub GotoPage(fileName As String, caption As String)
        Try
            Web1.Navigate(fileName)
            lblUpWeb.Text = caption

        Catch ex As Exception
            ClearSelection()
        End Try
    End Sub
    ''' <summary>
    ''' Blank page plus empty caption is the common "nothing to show" state used after any failure.
    ''' </summary>
    Private Sub ClearSelection()
        Web1.Navigate("about:blank")
        lblUpWeb.Text = ""
    End Sub
    Private Sub SetColor(cmd As UserPicture)
        cmd.SetColor()
    End Sub
    Private Sub ClearColor()
        ' Every control in PanelButtons is assumed to be a UserPicture; LoadAllData adds nothing
        ' else.
        For Each btn As UserPicture In PanelButtons.Controls
            btn.ClearColor()
        Next
    End Sub

    Private Sub ReadSizeSetting()
        ReadFormSize()
    End Sub
    Private Sub ReadFormSize()

        Dim x As Integer = 0
        Dim y As Integer = 0
        Dim h As Integer = Me.Size.Height
        Dim w As Integer = Me.Size.Width
        Dim split1 As Integer = Me.SplitContainer1.SplitterDistance
        Dim split2 As Integer = Me.SplitContainer2.SplitterDistance

        ' Stored as "x,y,w,h"; two values restore only the location, four also restore the size,
        ' and anything else keeps the current values.
        Dim theStr As String = My.Settings.fsize
        If Not String.IsNullOrWhiteSpace(theStr) Then
            Dim aryStr() As String = theStr.Split(",")
            If aryStr.Length >= 2 Then
                x = Integer.Parse(aryStr(0))
                y = Integer.Parse(aryStr(1))
            End If
            If aryStr.Length >= 4 Then
                w = Integer.Parse(aryStr(2))
                h = Integer.Parse(aryStr(3))
            End If

            ' Splitter positions are read only when fsize is present and need exactly two values;
            ' Integer.Parse throws on non-numeric parts.
            theStr = My.Settings.splitter
            If Not String.IsNullOrWhiteSpace(theStr) Then
                Dim arySplit() As String = theStr.Split(",")
                If arySplit.Length = 2 Then
                    split1 = Integer.Parse(arySplit(0))
                    split2 = Integer.Parse(arySplit(1))
                End If
            End If
        End If

        Me.Size = New Size(w, h)
        Me.Location = New Point(x, y)
        Me.SplitContainer1.SplitterDistance = split1
        Me.SplitContainer2.SplitterDistance = split2
    End Sub

    Private Sub SaveFormSetting()
        SaveFormSize()
        SaveLastButton()
    End Sub
    Private Sub SaveLastButton()
        My.Settings.caption = Me.lblUpTree.Text
        My.Settings.Save()
    End Sub

    Private Sub SaveFormSize()
        Dim formLocation As Point = Me.Location
        Dim formSize As Size = Me.Size
        ' When maximized or minimized, RestoreBounds holds the normal-state bounds, so the next
        ' start reopens at a usable size.
        If Me.WindowState <> FormWindowState.Normal Then
            formLocation = Me.RestoreBounds.Location
            formSize = Me.RestoreBounds.Size
        End If
        ' Written as "x,y,w,h", e.g. "100,50,860,478", the order ReadFormSize parses.
        Dim thestr As String = String.Join(",", formLocation.X, formLocation.Y, formSize.Width, formSize.Height)
        ' Saved as "split1,split2", the format ReadFormSize expects.
        Dim theStr2 As String = String.Join(",", Me.SplitContainer1.SplitterDistance, Me.SplitContainer2.SplitterDistance)

        My.Settings.fsize = thestr
        My.Settings.splitter = theStr2
        My.Settings.Save()
    End Sub
    Public Function GetButtonByCaption(caption As String) As UserPicture
        ' First button whose text equals the caption wins; returns Nothing when none matches.
        For Each btn As UserPicture In PanelButtons.Controls
            If btn.cmdModel.Text = caption Then
                Return btn
            End If
        Next
        Return Nothing
    End Function
    Public Function GetFirstButton() As UserPicture
        If PanelButtons.Controls.Count = 0 Then Return Nothing
        ' Last index is the topmost docked button, the first folder in sorted order, because of
        ' BringToFront in LoadAllData.
        Return PanelButtons.Controls(PanelButtons.Controls.Count - 1)
    End Function

    Private Sub Web1_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) Handles Web1.DocumentCompleted
        Dim aryCodes() As String
        If Me.IsCodeScreen Then
            ' codes.ini is reread on every load of the codes page, so values saved by SaveTheData
            ' appear the next time it opens.
            aryCodes = IO.File.ReadAllLines(fileCodes)
            Dim doc As HtmlDocument = Web1.Document
            If IsNothing(doc) Then Exit Sub
            RegisterButtonClick()
            SetAllValues(doc, aryCodes)
        ElseIf Me.IsListScreen Then
            ' Rebuilds the table each time the list page loads, including reloads from
            ' timerRefresh_Tick.
            AddObjects()
        End If
    End Sub
    ''' <summary>
    ''' Hooks every input of type "button" on the page to save the form; the button's own page
    ''' script is not inspected.
    ''' </summary>
    Private Sub RegisterButtonClick()
        Dim aryInp As HtmlElementCollection = Web1.Document.GetElementsByTagName("input")
        Dim theInp As HtmlElement
        Dim theAtt As String
        For Each theInp In aryInp
            theAtt = theInp.GetAttribute("type")
            Select Case theAtt
                Case "button"
                    theInp.AttachEventHandler("onclick", AddressOf Me.OnButtonClicked)
            End Select
        Next
    End Sub
    Public Sub OnButtonClicked(ByVal sender As Object, ByVal args As EventArgs)
        SaveTheData()
    End Sub
    ''' <summary>
    ''' Writes one "name=value" line per text input, replacing codes.ini entirely, so keys missing
    ''' from the page are dropped from the file.
    ''' </summary>
    Private Sub SaveTheData()
        Dim aryInp As HtmlElementCollection = Web1.Document.GetElementsByTagName("input")
        ' A page with no inputs leaves codes.ini untouched rather than emptying it.
        If aryInp.Count = 0 Then Exit Sub

        Dim Lst As New List(Of String)
        Dim theInp As HtmlElement
        Dim theAtt As String
        Dim theKey, theVal As String
        For Each theInp In aryInp
            theAtt = theInp.GetAttribute("type")
            Select Case theAtt
                Case "text"
                    theKey = theInp.GetAttribute("name")
                    theVal = theInp.GetAttribute("value")
                    Lst.Add(theKey & "=" & theVal)
            End Select
        Next

        Try
            IO.File.WriteAllLines(fileCodes, Lst)
        Catch ex As Exception
            MsgBox("Error Save the Values" & vbCrLf & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Fills each known field id from codes.ini; ids absent from the page are skipped by
    ''' SetTheValue.
    ''' </summary>
    Private Sub SetAllValues(ByRef doc As HtmlDocument, aryCodes() As String)

        SetTheValue(doc, aryCodes, "cd0")
        SetTheValue(doc, aryCodes, "cd9")
        SetTheValue(doc, aryCodes, "cd8")
        SetTheValue(doc, aryCodes, "cd*750")
        SetTheValue(doc, aryCodes, "cd*49")
        SetTheValue(doc, aryCodes, "cd*")
        SetTheValue(doc, aryCodes, "cd6")
        SetTheValue(doc, aryCodes, "cd*46")
        SetTheValue(doc, aryCodes, "cd*751")
        SetTheValue(doc, aryCodes, "cd*50")
        SetTheValue(doc, aryCodes, "cd*52")
        SetTheValue(doc, aryCodes, "cd*40")
        SetTheValue(doc, aryCodes, "cd*41")
        SetTheValue(doc, aryCodes, "cd*720")
        SetTheValue(doc, aryCodes, "cd*7311")
        SetTheValue(doc, aryCodes, "cd*7321")
        SetTheValue(doc, aryCodes, "cd*710")
        SetTheValue(doc, aryCodes, "cd*727")
        SetTheValue(doc, aryCodes, "cd*55")
        SetTheValue(doc, aryCodes, "cd*31")
        SetTheValue(doc, aryCodes, "cd*77")
        SetTheValue(doc, aryCodes, "cd*47")
        SetTheValue(doc, aryCodes, "cd*790")
        SetTheValue(doc, aryCodes, "cd*799")
        SetTheValue(doc, aryCodes, "cd*740")
        SetTheValue(doc, aryCodes, "cd*33")
        SetTheValue(doc, aryCodes, "cd*30")


        SetTheValue(doc, aryCodes, "cd*760")
        SetTheValue(doc, aryCodes, "cd**")
        SetTheValue(doc, aryCodes, "cd500")

    End Sub
    Private Sub SetTheValue(ByRef doc As HtmlDocument, aryCodes() As String, ByRef key As String)
        ' HtmlDocument.All looks elements up by id or name; a missing element leaves the page
        ' unchanged.
        Dim el As HtmlElement = doc.All(key)
        If IsNothing(el) Then Exit Sub
        el.SetAttribute("value", GetKeyValue(key, aryCodes))
    End Sub

    ''' <summary>
    ''' Returns the first line whose trimmed key equals key, e.g. "cd*750 = 12" gives "12"; lines
    ''' with no "=" or more than one are ignored, and no match gives an empty string.
    ''' </summary>
    Private Function GetKeyValue(key As String, aryFile() As String) As String
        Dim part() As String
        For Each a As String In aryFile
            part = a.Split("=")
            If part.Length = 2 Then
                If part(0).Trim = key Then
                    Return part(1).Trim
                End If
            End If
        Next
        Return ""
    End Function
    Private Sub Label1_DoubleClick(sender As Object, e As EventArgs) Handles Label1.DoubleClick
        Dim fDialog As New OpenFileDialog
        fDialog.DefaultExt = "ini"
        ' The dialog only accepts a file named smanual.ini.
        fDialog.Filter = "ini files|smanual.ini"
        If fDialog.ShowDialog = Windows.Forms.DialogResult.OK Then

            ' Removing the file name leaves its folder with a trailing separator, matching how
            ' other paths append names directly to ServerPath.
            setting.ServerPath = fDialog.FileName.Replace("smanual.ini", "")
            Dim theStr As String = ""
            ' Writes three key=value lines to setting\ephone.ini under the application folder,
            ' overwriting that file.
            theStr &= "server_path=" & setting.ServerPath & vbCrLf
            theStr &= "caption_font_size=" & setting.cap_fsize.ToString & vbCrLf
            theStr &= "tree_font_size=" & setting.tree_fsize.ToString & vbCrLf
            Dim mainPath As String = System.AppDomain.CurrentDomain.BaseDirectory
            Dim settingFile As String = mainPath & "setting\ephone.ini"

            IO.File.WriteAllText(settingFile, theStr)
        End If


    End Sub
    Private Sub AddObjects()
        ' Rows from the previous document are gone after navigation, so the old selection is
        ' dropped.
        Me.CurrentRow = Nothing
        If Web1.Document Is Nothing Then Exit Sub
        Dim theDoc As HtmlDocument = Web1.Document

        Dim divContainer As HtmlElement = theDoc.CreateElement("DIV")
        ' Container is appended before the database read, so it stays empty if loading fails.
        theDoc.Body.AppendChild(divContainer)

        Dim btnAdd As HtmlElement = theDoc.CreateElement("BUTTON")
        btnAdd.InnerHtml = "הוספה"
        btnAdd.Style = StyleButton
        btnAdd.AttachEventHandler("onclick", AddressOf Me.AddData)

        Dim btnEdit As HtmlElement = theDoc.CreateElement("BUTTON")
        btnEdit.InnerHtml = "עריכה"
        btnEdit.Style = StyleButton
        btnEdit.AttachEventHandler("onclick", AddressOf Me.EditData)

        Dim btnDelete As HtmlElement = theDoc.CreateElement("BUTTON")
        btnDelete.InnerHtml = "מחיקה"
        btnDelete.Style = StyleButton
        btnDelete.AttachEventHandler("onclick", AddressOf Me.DeleteData)

        Dim DT As New DataTable
        ' A -2 result replaces the buttons with an error paragraph and a link, and no table is
        ' built.
        If FillTable(DT) = -2 Then

            Dim divStub As HtmlElement = theDoc.CreateElement("DIV")

            Dim pStub As HtmlElement = theDoc.CreateElement("P")
            pStub.Style = "font-size:16;color:red;"
            pStub.InnerText = "אין אפשרות להתחבר אל בסיס הנתונים"

            Dim rStub As HtmlElement = theDoc.CreateElement("A")
            rStub.SetAttribute("HREF", "http://www.microsoft.com/en-us/download/confirmation.aspx?id=23734")
            rStub.InnerText = "הורד תמיכה בבסיס הנתונים"

            theDoc.Body.AppendChild(divStub)
            divStub.AppendChild(pStub)
            divStub.AppendChild(rStub)

            Exit Sub
        End If

        divContainer.AppendChild(btnAdd)
        divContainer.AppendChild(btnEdit)
        divContainer.AppendChild(btnDelete)

        ' With no rows the three buttons remain but no table is added.
        If DT.Rows.Count = 0 Then Exit Sub

        Dim theTable As HtmlElement = theDoc.CreateElement("TABLE")
        theTable.Style = StyleTB
        theDoc.Body.AppendChild(theTable)

        Dim theHead As HtmlElement = theDoc.CreateElement("THEAD")
        theTable.AppendChild(theHead)

        Dim theTR As HtmlElement = theDoc.CreateElement("TR")
        theHead.AppendChild(theTR)

        Dim theTH As HtmlElement
        For Each dc As DataColumn In DT.Columns

            ' The id column is hidden; its value is kept in each row's element id instead.
            If dc.ColumnName.ToLower = "id" Then Continue For

            theTH = theDoc.CreateElement("TH")
            theTH.Style = StyleHead
            theTH.InnerText = ClassAccess.GetHebrewCaption(dc.ColumnName)
            theTR.AppendChild(theTH)
        Next

        Dim theBody As HtmlElement = theDoc.CreateElement("TBODY")
        theTable.AppendChild(theBody)

        For Each Dr As DataRow In DT.Rows
            Dim colNumber As Integer = 1
            Dim theRow As HtmlElement = theDoc.CreateElement("TR")
            ' First column is taken as the id, e.g. id 7 gives row id "row7", which EditData and
            ' DeleteData strip back to "7".
            Dim rowID As String = Dr(0).ToString
            theRow.SetAttribute("ID", "row" & rowID)
            ' The lambda captures this iteration's row element, so each click highlights its own
            ' row.
            theRow.AttachEventHandler("onclick", Sub() Me.SelectRow(theRow, EventArgs.Empty))
            theBody.AppendChild(theRow)
            Dim theCOL As HtmlElement
            For Each dc As DataColumn In DT.Columns
                If dc.ColumnName.ToLower = "id" Then Continue For
                Dim theVal As Object = Dr(dc)

                theCOL = theDoc.CreateElement("TD")
                ' colNumber counts only displayed columns: first, second and sixth align right,
                ' third to fifth are centered left-to-right, and any beyond the sixth get no
                ' style.
                If colNumber = 1 Then
                    theCOL.Style = Style_AlignRight
                End If
                If colNumber = 2 Then
                    theCOL.Style = Style_AlignRight
                End If
                If colNumber = 3 Then
                    theCOL.Style = Style_AlignCenter
                End If
                If colNumber = 4 Then
                    theCOL.Style = Style_AlignCenter
                End If
                If colNumber = 5 Then
                    theCOL.Style = Style_AlignCenter
                End If
                If colNumber = 6 Then
                    theCOL.Style = Style_AlignRight
                End If
                ' Cell ids combine position and row id, e.g. "col2row7".
                theCOL.SetAttribute("ID", "col" & colNumber & "row" & rowID)
                ' DBNull cells are left empty rather than assigning a null value.
                If Not TypeOf (theVal) Is DBNull Then
                    theCOL.InnerText = theVal
                End If
                theRow.AppendChild(theCOL)
                colNumber += 1
            Next

        Next
    End Sub
    ''' <summary>
    ''' Returns 0 unless ClassAccess.getDataTable set an error string, in which case its own result
    ''' is returned.
    ''' </summary>
    Private Function FillTable(ByRef DT As DataTable) As Integer
        Dim mainPath As String = System.AppDomain.CurrentDomain.BaseDirectory
        Dim sDB As String = mainPath & "ext.accdb"
        Dim sQuery As String = "SELECT * FROM ext_list ORDER BY ext_fname ASC"
        Dim error_string As String = ""
        Dim iResult As Integer = ClassAccess.getDataTable(sDB, sQuery, DT, error_string)

        If error_string <> "" Then
            Return iResult
        End If
        Return 0
    End Function
#Region "Table"
    Private Sub settd()
    End Sub

#End Region
#Region "Selection"
    ''' <summary>
    ''' Clears the highlight on every element whose id starts with "row" before highlighting the
    ''' clicked one, so exactly one row stays marked.
    ''' </summary>
    Private Sub SelectRow(ByVal sender As Object, ByVal e As EventArgs)
        Dim theRow As HtmlElement = DirectCast(sender, HtmlElement)
        If IsNothing(theRow) Then Exit Sub
        For Each el As HtmlElement In Web1.Document.All
            If IsNothing(el.Id) Then Continue For
            If Not el.Id.StartsWith("row") Then Continue For
            el.Style = "background-color:transparent"
        Next
        theRow.Style = "background-color:LightSteelBlue"
        Me.CurrentRow = theRow
    End Sub

#End Region
#Region "Modify Data"
    Private Sub AddData()
        Dim frm As New frmDetails
        frm.Tag = "add"
        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.timerRefresh.Start()
        End If
        frm.Dispose()
    End Sub
    Private Sub EditData()
        ' Reads the visible cells of the selected row in order; the six fields below need at least
        ' six cells, matching the six styled columns.
        If CurrentRow Is Nothing Then Exit Sub
        Dim Lst As New List(Of String)
        For Each cell As HtmlElement In CurrentRow.All
            Lst.Add(cell.InnerText)
        Next
        Dim frm As New frmDetails
        frm.Tag = "edit"
        ' Removing "row" from the element id gives back the database id.
        frm.ID = CurrentRow.Id.Replace("row", "")
        frm.extFname = Lst(0)
        frm.extLname = Lst(1)
        frm.extNumber = Lst(2)
        frm.extDid = Lst(3)
        frm.cellular = Lst(4)
        frm.extJob = Lst(5)
        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.timerRefresh.Start()
        End If
        frm.Dispose()
    End Sub
    Private Sub DeleteData()
        If CurrentRow Is Nothing Then Exit Sub
        Dim mainPath As String = System.AppDomain.CurrentDomain.BaseDirectory
        Dim sDB As String = mainPath & "ext.accdb"
        Dim rowID As String = CurrentRow.Id.Replace("row", "")
        Dim idValue As Long
        ' Only a value parsed as a Long is placed in the delete query text.
        If Not Long.TryParse(rowID, idValue) Then
            MsgBox("Database Error" & vbCrLf & "Invalid id")
            Exit Sub
        End If
        Dim sQuery As String = "DELETE FROM ext_list WHERE id=" & idValue.ToString
        Dim error_string As String = ""

        ClassAccess.ExecuteDB(sDB, sQuery, error_string)
        ' Success is judged by error_string being empty, not by the result.
        If error_string = "" Then
            Me.timerRefresh.Start()
        Else
            MsgBox("Database Error" & vbCrLf & error_string)

        End If
    End Sub
    Private Sub jj()
    End Sub
#End Region
    Private WithEvents timerRefresh As System.Windows.Forms.Timer

    ''' <summary>
    ''' One-shot: stops itself, then reloads the list page with the list flag set so
    ''' DocumentCompleted rebuilds the table with fresh rows.
    ''' </summary>
    Private Sub timerRefresh_Tick(sender As Object, e As EventArgs) Handles timerRefresh.Tick
        Me.timerRefresh.Stop()
        Dim LstPath As String = setting.ServerPath & "08_רשימת שלוחות\רשימת שלוחות.htm"
        If Not IO.File.Exists(LstPath) Then Exit Sub
        IsCodeScreen = False
        IsListScreen = True
        Me.Web1.Navigate(LstPath)
    End Sub

    ''' <summary>
    ''' After a splitter drag, focus returns to the tree so keyboard navigation keeps working.
    ''' </summary>
    Private Sub Split_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles SplitContainer1.SplitterMoved, SplitContainer2.SplitterMoved
        Me.Tree1.Focus()
    End Sub
End Class
