' Wraps OleDb access to Access database files. GetConnectionString picks the provider from the
' file extension, ExecuteDB runs parameterized non-query commands, and getDataTable fills a
' DataTable the caller supplies. Both of those methods open and release their own connection on
' each call. They report failure through a ByRef message string and a return code in place of the
' row count, rather than throwing. The field-name constants pair with GetHebrewCaption to label
' columns for display.
Imports System.Data.OleDb

Public Class ClassAccess

    Public Const mdbName As String = "ext_list"
    ''' <summary>
    ''' Column names, each of which has a caption in GetHebrewCaption.
    ''' </summary>
    Public Const fieldID As String = "id"
    Public Const fieldFname As String = "ext_fname"
    Public Const fieldLname As String = "ext_lname"
    Public Const fieldExtNumber As String = "ext_number"
    Public Const fieldDidNumber As String = "ext_did"
    Public Const fieldCellular As String = "ext_cellular"
    Public Const fieldJob As String = "ext_job"


    Public Shared Function GetHebrewCaption(ByVal fFieldName As String) As String
        Select Case fFieldName
            Case ClassAccess.fieldCellular
                Return "סלולארי"
            Case ClassAccess.fieldDidNumber
                Return "מספר ישיר"
            Case ClassAccess.fieldExtNumber
                Return "שלוחה"
            Case ClassAccess.fieldFname
                Return "שם פרטי"
            Case ClassAccess.fieldID
                Return "מזהה"
            Case ClassAccess.fieldJob
                Return "תפקיד"
            Case ClassAccess.fieldLname
                Return "שם משפחה"
        End Select
        ' Any name not matched above gets an empty caption.
        Return ""
    End Function

    Private Shared Function GetConnectionString(ByVal dbName As String) As String
        Dim pass As String = ""

        ' Only files whose name ends in "price.mdb" get a password; all others connect with an
        ' empty one.
        If dbName.EndsWith("price.mdb") Then pass = "YOUR_DB_PASSWORD"

        ' The extension decides the provider: "x.accdb" uses ACE 12.0, while "x.mdb" or any other
        ' name falls through to Jet 4.0.
        If dbName.EndsWith("accdb") Then
            Return "Provider=Microsoft.ace.OLEDB.12.0;Data source=" & dbName & ";Jet OLEDB:Database Password=" & pass
        Else
            Return "Provider=Microsoft.Jet.OLEDB.4.0;Data source=" & dbName & ";Jet OLEDB:Database Password=" & pass
        End If
    End Function

    ''' <summary>
    ''' Runs sSql with values bound in order to its ? placeholders.
    ''' Returns rows affected, the OleDbException ErrorCode on a provider error, or -1 otherwise;
    ''' strerr is cleared first and holds the message on failure.
    ''' </summary>
    Public Shared Function ExecuteDB(ByVal dbName As String, ByVal sSql As String, ByRef strerr As String, ByVal ParamArray values() As Object) As Integer
        strerr = ""
        Dim myAccessConn As OleDbConnection = Nothing
        Dim myAccessCommand As OleDbCommand = Nothing

        Try
            myAccessConn = New OleDbConnection(GetConnectionString(dbName))
            myAccessCommand = New OleDbCommand(sSql, myAccessConn)
            ' OleDb binds by position, not name, so values must follow the order of the ? marks in
            ' sSql.
            For Each value As Object In values
                myAccessCommand.Parameters.AddWithValue("?", value)
            Next

            myAccessConn.Open()
            ExecuteDB = myAccessCommand.ExecuteNonQuery()
            ' If Open or ExecuteNonQuery throws before this Close, Finally still disposes the
            ' connection.
            myAccessConn.Close()
        Catch ex As OleDb.OleDbException
            strerr = ex.Message
            ExecuteDB = ex.ErrorCode
        Catch ex As Exception
            strerr = ex.Message
            ExecuteDB = -1
        Finally
            If myAccessCommand IsNot Nothing Then myAccessCommand.Dispose()
            If myAccessConn IsNot Nothing Then myAccessConn.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Unlike ExecuteDB, this leaves strerr unchanged on success, and it appends rows to DT rather
    ''' than replacing them. The adapter opens and closes its own connection from the string. It
    ''' returns the rows added, the OleDbException ErrorCode, -2 for InvalidOperationException or -1
    ''' for anything else.
    ''' </summary>
    Public Shared Function getDataTable(ByVal dbName As String, ByVal sSql As String, ByRef DT As DataTable, ByRef strerr As String) As Integer
        Dim odap As OleDbDataAdapter = New OleDbDataAdapter(sSql, GetConnectionString(dbName))

        Try
            getDataTable = odap.Fill(DT)

        Catch ex As System.Data.OleDb.OleDbException
            strerr = ex.Message
            getDataTable = ex.ErrorCode
        Catch ex As System.InvalidOperationException
            strerr = ex.Message
            getDataTable = -2
        Catch ex As Exception
            strerr = ex.Message & "[" & ex.GetType.ToString & "]"
            getDataTable = -1

        Finally
            odap.Dispose()
        End Try

    End Function

End Class
