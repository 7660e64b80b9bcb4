Imports TallaRa

Public Class ExtensionTests
    ''' <summary>
    ''' The test database is the same file frmDetails writes, because both join BaseDirectory with
    ''' "ext.accdb".
    ''' </summary>
    Private ReadOnly db As String = AppDir & "ext.accdb"

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts with an empty ext_list. The
    ''' file and table must already exist, or the assert fails.
    ''' </summary>
    Public Sub New()
        Dim err As String = ""
        ClassAccess.ExecuteDB(db, "DELETE FROM ext_list", err)
        Assert.Equal("", err)
    End Sub

    <Fact>
    Public Sub List_ShowsRowsByFirstNameWithHebrewHeaders_AndAClickSelectsOneRow()
        ' The rows are inserted out of name order. The expected table lists Avi before Dana, so
        ' the page sorts by first name, not by insertion.
        Insert("Dana", "Levi", "201", "03-1", "050-1", "Sales")
        Insert("Avi", "Cohen", "202", "03-2", "050-2", "Help")
        Using frm As frm00main = StartList()
            Dim doc As HtmlDocument = frm.Web1.Document
            ' This order, add then edit then delete, is the one PageButton indexes by.
            Assert.Equal({"הוספה", "עריכה", "מחיקה"}, doc.GetElementsByTagName("button").Cast(Of HtmlElement).Select(Function(b) b.InnerHtml))
            Assert.Equal({"שם פרטי", "שם משפחה", "שלוחה", "מספר ישיר", "סלולארי", "תפקיד"},
                         doc.GetElementsByTagName("th").Cast(Of HtmlElement).Select(Function(th) th.InnerHtml))
            Assert.Equal({"Avi|Cohen|202|03-2|050-2|Help", "Dana|Levi|201|03-1|050-1|Sales"}, Table(frm))

            Dim listed() As HtmlElement = Rows(frm)
            ' Two clicks in a row show that selecting one row resets the previously selected row
            ' to transparent.
            listed(1).RaiseEvent("onclick")
            listed(0).RaiseEvent("onclick")
            Assert.Equal("background-color:LightSteelBlue", listed(0).Style)
            Assert.Equal("background-color:transparent", listed(1).Style)
        End Using
    End Sub

    <Fact>
    Public Sub Add_OpensAnEmptyForm_SaveInsertsTheRow_CancelChangesNothing()
        Using frm As frm00main = StartList()
            Dim shown As String = Nothing
            ' Harness runs this on the next visible frmDetails and then clears Answer. A null
            ' Answer afterwards therefore proves the dialog opened.
            Answer = Sub(details)
                         shown = Fields(details)
                         SetFields(details, "Noa", "Bar", "301", "03-3", "050-3", "Desk")
                         details.cmdSave.PerformClick()
                     End Sub
            ClickAndWaitReload(frm, PageButton(frm, 0))
            ' Five separators with nothing between them mean all six boxes opened empty.
            Assert.Equal("|||||", shown)
            Assert.Equal({"Noa|Bar|301|03-3|050-3|Desk"}, Table(frm))

            Answer = Sub(details)
                         SetFields(details, "Gil", "", "", "", "", "")
                         details.cmdCancel.PerformClick()
                     End Sub
            ' Cancelling changes nothing, so there is no reload to wait for. The count must stay
            ' at the one saved row.
            PageButton(frm, 0).RaiseEvent("onclick")
            Assert.Null(Answer)
            Assert.Equal(1, Count())
        End Using
    End Sub

    <Fact>
    Public Sub Edit_ShowsTheSelectedRow_AndSavesItsChanges_WithNoRowNothingOpens()
        Insert("Dana", "Levi", "201", "03-1", "050-1", "Sales")
        Insert("Avi", "Cohen", "202", "03-2", "050-2", "Help")
        Using frm As frm00main = StartList()
            Answer = Sub(details) details.cmdCancel.PerformClick()
            ' No row is selected yet, so edit opens nothing and Answer is still set afterwards.
            PageButton(frm, 1).RaiseEvent("onclick")
            Assert.NotNull(Answer)

            Dim shown As String = Nothing
            Answer = Sub(details)
                         shown = Fields(details)
                         details.txtJob.Text = "Manager"
                         details.cmdSave.PerformClick()
                     End Sub
            ' After sorting, row 1 is Dana, so Dana's values must appear in the edit form.
            Rows(frm)(1).RaiseEvent("onclick")
            ClickAndWaitReload(frm, PageButton(frm, 1))
            Assert.Equal("Dana|Levi|201|03-1|050-1|Sales", shown)
            Assert.Equal({"Avi|Cohen|202|03-2|050-2|Help", "Dana|Levi|201|03-1|050-1|Manager"}, Table(frm))
        End Using
    End Sub

    <Fact>
    Public Sub Delete_RemovesTheSelectedRow_WithNoRowNothing()
        Insert("Dana", "Levi", "201", "03-1", "050-1", "Sales")
        Insert("Avi", "Cohen", "202", "03-2", "050-2", "Help")
        Using frm As frm00main = StartList()
            PageButton(frm, 2).RaiseEvent("onclick")
            ' Delete with no selection: the test waits out any reload before counting, and both
            ' rows remain.
            Pump(Function() False, 1.5)
            Assert.Equal(2, Count())

            ' Row 0 is Avi after sorting, so only Dana should remain.
            Rows(frm)(0).RaiseEvent("onclick")
            ClickAndWaitReload(frm, PageButton(frm, 2))
            Assert.Equal({"Dana|Levi|201|03-1|050-1|Sales"}, Table(frm))
            Assert.Equal(1, Count())
        End Using
    End Sub

    <Fact>
    Public Sub DatabaseErrors_ShowAMessage_AndChangeNothing()
        Insert("Dana", "Levi", "201", "03-1", "050-1", "Sales")
        Using frm As frm00main = StartList()
            Rows(frm)(0).RaiseEvent("onclick")
            Dim stayedOpen As Boolean
            ' With the file moved away every database call fails. The Finally block restores it so
            ' Count and later tests find it.
            IO.File.Move(db, db & ".away")
            Try
                PageButton(frm, 2).RaiseEvent("onclick")
                Pump(Function() Messages.Count = 1)
                ' The test waits for any page reload the failed delete may have started before it
                ' clicks add.
                WaitPage(frm)
                Answer = Sub(details)
                             SetFields(details, "Noa", "", "", "", "", "")
                             details.cmdSave.PerformClick()
                             ' Visible is read right after the failed save to show the dialog did
                             ' not close. The cancel then closes it so the test can continue.
                             stayedOpen = details.Visible
                             details.cmdCancel.PerformClick()
                         End Sub
                PageButton(frm, 0).RaiseEvent("onclick")
                ' The second message comes from the failed insert. The first came from the failed
                ' delete.
                Pump(Function() Messages.Count = 2)
            Finally
                IO.File.Move(db & ".away", db)
            End Try
            Assert.True(stayedOpen)
            Assert.Equal(2, Messages.Count)
            ' Each message carries the "Database Error" line that frmDetails puts before the error
            ' text.
            Assert.All(Messages, Sub(m) Assert.StartsWith("Database Error" & vbCrLf, m))
            Assert.Equal(1, Count())
        End Using
    End Sub

    <Fact>
    Public Sub ClassAccess_MissingFileAndBadSql_GiveAnErrorTextAndANonZeroResult()
        Dim missing As String = AppDir & "missing.accdb"
        Dim err As String = ""
        Assert.NotEqual(0, ClassAccess.ExecuteDB(missing, "DELETE FROM ext_list", err))
        Assert.NotEqual("", err)
        ' A failed open must not create the missing file as a side effect.
        Assert.False(IO.File.Exists(missing))

        err = ""
        Assert.NotEqual(0, ClassAccess.getDataTable(missing, "SELECT * FROM ext_list", New DataTable, err))
        Assert.NotEqual("", err)

        Assert.NotEqual(0, ClassAccess.ExecuteDB(db, "DELETE FROM no_such_table", err))
        Assert.NotEqual("", err)

        err = ""
        Assert.NotEqual(0, ClassAccess.getDataTable(db, "SELECT FROM", New DataTable, err))
        Assert.NotEqual("", err)
    End Sub

    Private Sub Insert(ParamArray values() As Object)
        Dim err As String = ""
        ' This is the same INSERT and value order that frmDetails uses for add.
        ClassAccess.ExecuteDB(db, "INSERT INTO ext_list (ext_fname, ext_lname, ext_number, ext_did, ext_cellular, ext_job) VALUES (?, ?, ?, ?, ?, ?)", err, values)
        Assert.Equal("", err)
    End Sub

    Private Function Count() As Integer
        Dim table As New DataTable
        ' Errors are ignored here; the result is whatever rows the table holds afterwards.
        ClassAccess.getDataTable(db, "SELECT * FROM ext_list", table, "")
        Return table.Rows.Count
    End Function

    ''' <summary>
    ''' Starts the program on a data folder with the shipped extension chapter, and opens it.
    ''' </summary>
    Private Function StartList() As frm00main
        ' MakeData with no entries gives an empty data folder. Copying in the shipped chapter
        ' makes it the only chapter, and StartForm waits for it to open.
        Dim root As String = MakeData()
        FileIO.FileSystem.CopyDirectory(AppDir & "smanual_data/08_רשימת שלוחות", root & "08_רשימת שלוחות")
        Return StartForm()
    End Function

    ''' <summary>
    ''' The page's buttons in order: add, edit, delete.
    ''' </summary>
    Private Function PageButton(frm As frm00main, index As Integer) As HtmlElement
        Return frm.Web1.Document.GetElementsByTagName("button")(index)
    End Function

    ''' <summary>
    ''' Clicks, then waits for the reload that timerRefresh starts a second later.
    ''' </summary>
    Private Sub ClickAndWaitReload(frm As frm00main, button As HtmlElement)
        button.RaiseEvent("onclick")
        ' The predicate is never true, so Pump waits the full 1.5 seconds. That outlasts the
        ' one-second timer before the reload is awaited.
        Pump(Function() False, 1.5)
        WaitPage(frm)
    End Sub

    Private Function Rows(frm As frm00main) As HtmlElement()
        ' Only rows with an id starting with "row" count, which leaves out the header row.
        Return frm.Web1.Document.GetElementsByTagName("tr").Cast(Of HtmlElement).Where(Function(tr) tr.Id.StartsWith("row")).ToArray()
    End Function

    Private Function Table(frm As frm00main) As String()
        ' All yields every descendant element of the row. The cells hold plain text, so these are
        ' the six td cells, joined the way Fields joins the boxes.
        Return Rows(frm).Select(Function(tr) String.Join("|", tr.All.Cast(Of HtmlElement).Select(Function(td) td.InnerHtml))).ToArray()
    End Function

    Private Function Fields(details As frmDetails) As String
        Return String.Join("|", details.txtFname.Text, details.txtLname.Text, details.txtNumber.Text, details.txtDid.Text, details.txtCellular.Text, details.txtJob.Text)
    End Function

    ''' <summary>
    ''' At least six values are needed, in the same field order as Fields.
    ''' </summary>
    Private Sub SetFields(details As frmDetails, ParamArray values() As String)
        details.txtFname.Text = values(0)
        details.txtLname.Text = values(1)
        details.txtNumber.Text = values(2)
        details.txtDid.Text = values(3)
        details.txtCellular.Text = values(4)
        details.txtJob.Text = values(5)
    End Sub
End Class
