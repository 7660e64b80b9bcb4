''' <summary>
''' Adds (Tag "add") or edits (Tag "edit") one row of ext_list in ext.accdb, which lies in the
''' application folder. Closes with OK once the row is saved.
''' </summary>
Public Class frmDetails
    ''' <summary>
    ''' ID is used only on edit, where CLng converts it, so it must hold a number. The value is
    ''' bound last, to the WHERE id=? mark. The six text properties only seed the boxes on load.
    ''' </summary>
    Public Property ID As String
    Public Property extFname As String
    Public Property extLname As String
    Public Property extNumber As String
    Public Property extDid As String
    Public Property cellular As String
    Public Property extJob As String

    Private Sub frmDetails_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The labels take their captions from ClassAccess by field constant, not from the
        ' designer.
        lblFname.Text = ClassAccess.GetHebrewCaption(ClassAccess.fieldFname)
        lblLname.Text = ClassAccess.GetHebrewCaption(ClassAccess.fieldLname)
        lblNumber.Text = ClassAccess.GetHebrewCaption(ClassAccess.fieldExtNumber)
        lblDid.Text = ClassAccess.GetHebrewCaption(ClassAccess.fieldDidNumber)
        lblCellular.Text = ClassAccess.GetHebrewCaption(ClassAccess.fieldCellular)
        lblJob.Text = ClassAccess.GetHebrewCaption(ClassAccess.fieldJob)

        ' A property that was never set leaves its box empty. The add test relies on this when it
        ' expects all six boxes to be blank.
        txtFname.Text = extFname
        txtLname.Text = extLname
        txtNumber.Text = extNumber
        txtDid.Text = extDid
        txtCellular.Text = cellular
        txtJob.Text = extJob
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Dim mainPath As String = System.AppDomain.CurrentDomain.BaseDirectory
        Dim sDB As String = mainPath & "ext.accdb"
        ' Parameters bind to the ? marks by position. The order of this list must therefore match
        ' the column order in both statements.
        Dim values As New List(Of Object) From {txtFname.Text, txtLname.Text, txtNumber.Text, txtDid.Text, txtCellular.Text, txtJob.Text}
        Dim sQuery As String
        ' Any Tag other than "edit", including no Tag, takes the insert branch.
        If Me.Tag = "edit" Then
            sQuery = "UPDATE ext_list SET ext_fname=?, ext_lname=?, ext_number=?, ext_did=?, ext_cellular=?, ext_job=? WHERE id=?"
            values.Add(CLng(Me.ID))
        Else
            sQuery = "INSERT INTO ext_list (ext_fname, ext_lname, ext_number, ext_did, ext_cellular, ext_job) VALUES (?, ?, ?, ?, ?, ?)"
        End If
        Dim error_string As String = ""

        ClassAccess.ExecuteDB(sDB, sQuery, error_string, values.ToArray)
        ' ExecuteDB reports failure only through error_string. On error the form stays open, as
        ' the error test checks, so the user can retry or cancel.
        If error_string = "" Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else
            MsgBox("Database Error" & vbCrLf & error_string)
        End If
    End Sub
End Class
