Imports TallaRa

Public Class PageTests

    <Fact>
    Public Sub ChapterButton_ShowsItsMainPage_HtmElseJpgElsePng()
        ' Chapter a has htm and jpg, so htm wins. Chapter b has jpg and png, so jpg wins. Chapter
        ' c has only png.
        Dim root As String = MakeData("01_a/a.htm", "01_a/a.jpg", "02_b/b.jpg", "02_b/b.png", "03_c/c.png")
        Using frm As frm00main = StartForm()
            ' At start the first chapter's main page opens. root already ends with "/", so paths
            ' join directly.
            Assert.Equal(root & "01_a/a.htm", frm.Web1.Url.LocalPath)
            ClickChapter(frm, "b")
            Assert.Equal(root & "02_b/b.jpg", frm.Web1.Url.LocalPath)
            ClickChapter(frm, "c")
            Assert.Equal(root & "03_c/c.png", frm.Web1.Url.LocalPath)
        End Using
    End Sub

    <Fact>
    Public Sub TreeSelection_ShowsThePage_AFolderTheMainPage_AndAGoneFileNothing()
        ' Under chapter a the tree holds a file, a folder and a file that is deleted later. The
        ' numeric prefixes are dropped from the captions checked below.
        Dim root As String = MakeData("01_a/a.htm", "01_a/01_one.htm", "01_a/02_sub/01_two.htm", "01_a/03_gone.htm")
        Using frm As frm00main = StartForm()
            Dim chapter As TreeNode = frm.Tree1.Nodes(0)

            SelectNode(frm, chapter.Nodes(0))
            Assert.Equal(root & "01_a/01_one.htm", frm.Web1.Url.LocalPath)
            Assert.Equal("one", frm.lblUpWeb.Text)

            SelectNode(frm, chapter.Nodes(1))
            ' A folder node shows the chapter's main page but labels it with the folder's own
            ' name.
            Assert.Equal(root & "01_a/a.htm", frm.Web1.Url.LocalPath)
            Assert.Equal("sub", frm.lblUpWeb.Text)

            ' The file goes after the tree was built. Selecting its node then gives about:blank
            ' and an empty label.
            IO.File.Delete(root & "01_a/03_gone.htm")
            SelectNode(frm, chapter.Nodes(2))
            Assert.Equal("about:blank", frm.Web1.Url.AbsoluteUri)
            Assert.Equal("", frm.lblUpWeb.Text)
        End Using
    End Sub

    <Fact>
    Public Sub CodesPage_IsFilledFromCodesIni_AndItsButtonSavesAllInputs()
        Dim root As String = MakeData()
        FileIO.FileSystem.CopyDirectory(AppDir & "smanual_data/07_רשימת קודים", root & "07_רשימת קודים")
        ' "cd0 = 123" checks that spaces around "=" are trimmed. The expected empty cd9 shows that
        ' a second "=" yields no value.
        IO.File.WriteAllLines(root & "codes.ini", {"cd0 = 123", "cd9=a=b", "cd*750=x"})

        Using frm As frm00main = StartForm()
            Dim doc As HtmlDocument = frm.Web1.Document
            Assert.Equal("123", doc.All("cd0").GetAttribute("value"))
            Assert.Equal("", doc.All("cd9").GetAttribute("value"))
            Assert.Equal("x", doc.All("cd*750").GetAttribute("value"))

            doc.All("cd0").SetAttribute("value", "456")
            doc.GetElementsByTagName("input").Cast(Of HtmlElement).Single(Function(i) i.GetAttribute("type") = "button").RaiseEvent("onclick")

            Dim saved() As String = IO.File.ReadAllLines(root & "codes.ini")
            ' The save rewrites every input, giving 30 lines, not just the three keys the file
            ' held.
            Assert.Equal(30, saved.Length)
            Assert.Contains("cd0=456", saved)
            Assert.Contains("cd9=", saved)
            Assert.Contains("cd*750=x", saved)

            ' Reopening the chapter must read back the value the button saved.
            ClickChapter(frm, "רשימת קודים")
            Assert.Equal("456", frm.Web1.Document.All("cd0").GetAttribute("value"))
        End Using
    End Sub

    Private Sub SelectNode(frm As frm00main, node As TreeNode)
        ' Setting SelectedNode alone starts the page load, which WaitPage then waits for.
        frm.Tree1.SelectedNode = node
        WaitPage(frm)
    End Sub
End Class
