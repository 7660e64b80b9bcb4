Module Module1
    Public setting As typeSetting
    Public Sub ReadFileSetting()
        Dim mpath As String = System.AppDomain.CurrentDomain.BaseDirectory
        Dim fPath As String = mpath & "setting\ephone.ini"
        If Not IO.File.Exists(fPath) Then
            LoadDefaultSetting()
            Exit Sub
        End If
        Try
            Dim arys() As String = IO.File.ReadAllLines(fPath)
            Dim iValue As Integer = 0
            ' Val gives 0 for empty or non-numeric text, so a missing key falls outside 1..20 and
            ' becomes 10. "25" also becomes 10.
            iValue = CInt(Val(ReadKeyValue(arys, "caption_font_size")))
            If iValue < 1 OrElse iValue > 20 Then iValue = 10
            setting.cap_fsize = iValue

            iValue = CInt(Val(ReadKeyValue(arys, "tree_font_size")))
            If iValue < 1 OrElse iValue > 20 Then iValue = 10
            setting.tree_fsize = iValue

            Dim spath As String = ReadKeyValue(arys, "server_path")
            If spath.Length > 5 Then
                If Not spath.EndsWith("\") Then spath = spath & "\"
            Else
                spath = System.AppDomain.CurrentDomain.BaseDirectory & "smanual_data\"
            End If
            setting.ServerPath = spath
        Catch ex As Exception
            ' Any read or conversion failure resets all fields to defaults, including sizes
            ' already parsed.
            LoadDefaultSetting()
        End Try
    End Sub

    Private Sub LoadDefaultSetting()
        setting.cap_fsize = 10
        setting.tree_fsize = 10
        setting.ServerPath = System.AppDomain.CurrentDomain.BaseDirectory & "smanual_data\"
    End Sub

    Public Function ReadKeyValue(ByVal arys() As String, ByVal key As String) As String
        For Each item As String In arys
            Dim sAry() As String = item.Split("="c)
            ' Lines without exactly one "=" are skipped, so a value containing "=" is never read.
            ' The first matching key wins.
            If sAry.Length = 2 Then
                sAry(0) = sAry(0).Trim
                sAry(1) = sAry(1).Trim
                If sAry(0) = key Then Return sAry(1)
            End If
        Next
        ' A missing key yields "", which the caller turns into a default.
        Return ""
    End Function

    Public Structure typeSetting
        Dim cap_fsize As Integer
        Dim tree_fsize As Integer
        Dim ServerPath As String
    End Structure
End Module
