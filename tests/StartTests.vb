Imports TallaRa

Public Class StartTests

    <Fact>
    Public Sub Start_MakesChapterButtonsInNumberedOrder_AndReadsFontSizes()
        ' Chapter captions drop the numeric prefix and follow 01, 02, 03, 10; "notes" has no
        ' number prefix and is expected not to get a button.
        Dim root As String = MakeData("03_c/", "01_a/", "10_d/", "02_b/", "notes/")
        WriteSetting("server_path=" & root, "tree_font_size=14", "caption_font_size=25")

        Using frm As frm00main = StartForm()
            Assert.Equal({"a", "b", "c", "d"}, Captions(frm))
            Assert.Equal(14.0F, frm.Tree1.Font.Size)
            ' Out of 1..20, as a missing size is.
            Assert.Equal(10.0F, frm.lblUpWeb.Font.Size)
        End Using
    End Sub

    <Fact>
    Public Sub Start_ReopensTheSavedChapter_ElseTheFirst()
        MakeData("02_b/", "01_a/", "03_c/")
        ' The saved caption decides which chapter opens at start.
        Global.TallaRa.My.MySettings.Default.caption = "b"
        Using frm As frm00main = StartForm()
            Assert.Equal("b", frm.lblUpTree.Text)
        End Using

        ' Both an unknown caption and an empty one fall back to the first chapter, "a".
        Global.TallaRa.My.MySettings.Default.caption = "gone"
        Using frm As frm00main = StartForm()
            Assert.Equal("a", frm.lblUpTree.Text)
        End Using

        Global.TallaRa.My.MySettings.Default.caption = ""
        Using frm As frm00main = StartForm()
            Assert.Equal("a", frm.lblUpTree.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ChapterButton_HighlightsIt_AndBuildsTheTree()
        ' The tree keeps only numbered entries: "00_" files and folders, the ".files" folder and
        ' names without a number prefix are all expected to be left out.
        MakeData("01_a/", "02_b/02_sub/02_second.htm", "02_b/02_sub/01_first.htm", "02_b/01_page one.htm",
                 "02_b/03_pics.files/01_x.htm", "02_b/00_hidden.htm", "02_b/notes.htm", "02_b/ab_bad.htm", "02_b/00_dir/01_x.htm")
        Using frm As frm00main = StartForm()
            ClickChapter(frm, "b")

            Assert.Equal("b", frm.lblUpTree.Text)
            Assert.Equal(Color.LightSteelBlue, frm.GetButtonByCaption("b").cmdModel.BackColor)
            Assert.NotEqual(Color.LightSteelBlue, frm.GetButtonByCaption("a").cmdModel.BackColor)
            ' Children sort by their number prefix, so "first" comes before "second" even though
            ' it was created later, and "page one" keeps its space.
            Assert.Equal("b(page one,sub(first,second))", TreeText(frm.Tree1.Nodes(0)))
        End Using
    End Sub

    <Fact>
    Public Sub Close_SavesBoundsSplittersAndChapter_AndTheNextStartRestoresThem()
        MakeData("01_a/", "02_b/")
        ' The form is not in a Using block because Close must save the state first, and Reload
        ' then makes the next start read the stored values instead of the ones still in memory.
        Dim frm As frm00main = StartForm()
        frm.Location = New Point(40, 30)
        frm.Size = New Size(900, 520)
        frm.SplitContainer1.SplitterDistance = 150
        frm.SplitContainer2.SplitterDistance = 170
        ClickChapter(frm, "b")
        frm.Close()
        frm.Dispose()
        Global.TallaRa.My.MySettings.Default.Reload()

        Using again As frm00main = StartForm()
            Assert.Equal(New Point(40, 30), again.Location)
            Assert.Equal(New Size(900, 520), again.Size)
            Assert.Equal(150, again.SplitContainer1.SplitterDistance)
            Assert.Equal(170, again.SplitContainer2.SplitterDistance)
            Assert.Equal("b", again.lblUpTree.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ReadFileSetting_TakesServerPath_ElseTheDataFolderBesideTheProgram()
        WriteSetting("server_path=/srv/manual", "tree_font_size=12")
        ReadFileSetting()
        ' A trailing backslash is added even to a path written with forward slashes.
        Assert.Equal("/srv/manual\", setting.ServerPath)
        Assert.Equal(12, setting.tree_fsize)

        ' Without server_path, the data folder beside the program is used.
        WriteSetting("tree_font_size=12")
        ReadFileSetting()
        Assert.Equal(AppDir & "smanual_data\", setting.ServerPath)
    End Sub

    ''' <summary>
    ''' Renders a node as its text, followed by its children in brackets joined by commas, so one
    ''' assert checks the whole tree shape and order.
    ''' </summary>
    Private Function TreeText(node As TreeNode) As String
        If node.Nodes.Count = 0 Then Return node.Text
        Return node.Text & "(" & String.Join(",", node.Nodes.Cast(Of TreeNode).Select(AddressOf TreeText)) & ")"
    End Function
End Class
