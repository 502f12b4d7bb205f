' Converts a space-separated N1MM text log into a reformatted text file chosen by the user. The
' execute button collects an input path and an export path, deletes any existing export file, and
' passes both to 変換. 変換 reads the input line by line, splits each line into fields, and normalizes
' date, time, frequency and mode. It appends one output line per record in Shift-JIS. 変換 returns
' False after showing an error box, so the caller shows its completion message only on success.
Imports System




Public Class N1mmToCtest
    Private Sub 終了Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 終了Button.Click
        Me.Close()
    End Sub

    Private Sub N1mmToCtest_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    End Sub

    Private Sub N1mmToCtest_Load(sender As Object, e As System.EventArgs) Handles Me.Load
    End Sub

    Private Sub 実行Button_Click(sender As Object, e As EventArgs) Handles 実行Button.Click
        Dim MyOpenFileDialog As New System.Windows.Forms.OpenFileDialog()
        Dim WorkFileName As String = ""

        Dim MyExportDialog As New System.Windows.Forms.SaveFileDialog()
        Dim ExportName As String
        MsgBox("N1MMのテキストデータ(.txt)を指定して下さい。", vbInformation)
        MyOpenFileDialog.FileName = "*.txt"
        If MyOpenFileDialog.ShowDialog = vbOK Then
            WorkFileName = MyOpenFileDialog.FileName
        Else
            MsgBox("ファイル名が未入力ですので、作業を中止します。", vbCritical)
            Exit Sub
        End If
        MsgBox("変換後のデータを入れるホルダー及びファイル名を指定して下さい。", vbInformation)
        ' The suggested export name embeds today's date as yyyyMMdd.
        MyExportDialog.FileName = "NtoC" & Format(Now(), "yyyyMMdd") & ".txt"
        If MyExportDialog.ShowDialog = vbOK Then
            ExportName = MyExportDialog.FileName
            ' The old file is deleted because 変換 opens the export in append mode, so a rerun would
            ' otherwise add lines after the previous output.
            If System.IO.File.Exists(ExportName) Then System.IO.File.Delete(ExportName)
        Else
            MsgBox("Exportファイル名を指定してくれないので、作業を中止します。", vbCritical)
            Exit Sub
        End If

        If Not 変換(WorkFileName, ExportName) Then Exit Sub
        MsgBox("変換が終了しました。", vbInformation)
    End Sub

    ' Reads the N1MM text file WorkFileName and appends the converted lines to ExportName.
    ' Returns False when an error box was shown.
    Public Function 変換(ByVal WorkFileName As String, ByVal ExportName As String) As Boolean
        Dim index As Integer = 0
        Dim pos As Integer = 0
        Dim allStr As String = ""
        Dim inField As Integer = 0

        変換 = False
        Dim OutStream As System.IO.StreamWriter = Nothing
        Try
            ' The second argument True opens the file for appending, and output is encoded as
            ' Shift-JIS. The input is read with StreamReader's default encoding.
            OutStream = New System.IO.StreamWriter(ExportName, True, System.Text.Encoding.GetEncoding("Shift-JIS"))
            Dim FStream As New System.IO.StreamReader(WorkFileName)
            Dim LineData As String
            ' The first line is read and discarded, so a header row is never converted.
            LineData = FStream.ReadLine()
            LineData = Trim(FStream.ReadLine())
            Try
                Do While IsNothing(LineData) = False
                    allStr = ""
                    index = 0
                    ' This splits the line on runs of spaces into InText. The array is made anew for
                    ' every line, so any field a shorter line does not reach stays empty.
                    Dim InText() As String = New String(20) {}
                    ' Each non-space character extends the current field. The first space after a
                    ' field stores it and advances index, so a run of spaces counts as one
                    ' separator. A line with more than 21 fields overruns the array and lands in
                    ' the inner Catch.
                    For pos = 1 To Len(LineData)
                        If Mid(LineData, pos, 1) <> " " Then
                            allStr = allStr & Mid(LineData, pos, 1)
                            inField = 1
                        ElseIf Mid(LineData, pos, 1) = " " And inField = 1 Then
                            InText(index) = allStr
                            allStr = ""
                            index = index + 1
                            inField = 0
                        End If
                        ' The last field has no trailing space, so it is stored when pos reaches
                        ' the end of the line.
                        If inField = 1 And pos = Len(LineData) Then
                            InText(index) = allStr
                            allStr = ""
                        End If
                    Next
                    ' When field 1 is not an integer, the first four fields are rotated through
                    ' spare slots 17 to 20, so a, b, c, d become c, d, a, b. Here pos is reused
                    ' only as TryParse's output.
                    If Not Integer.TryParse(InText(1), pos) Then
                        InText(20) = InText(3)
                        InText(19) = InText(2)
                        InText(18) = InText(1)
                        InText(17) = InText(0)
                        InText(0) = InText(19)
                        InText(1) = InText(20)
                        InText(2) = InText(17)
                        InText(3) = InText(18)
                        InText(20) = ""
                        InText(19) = ""
                        InText(18) = ""
                        InText(17) = ""
                        ' This keeps characters 1–4, 6–7 and 9–10 and drops characters 5 and 8, so
                        ' a date with separators in those positions becomes eight digits.
                        InText(0) = Strings.Left(InText(0), 4) & Mid(InText(0), 6, 2) & Mid(InText(0), 9, 2)
                    End If
                    InText(0) = Strings.Left(InText(0), 4) & "/" & Mid(InText(0), 5, 2) & "/" & Strings.Right(InText(0), 2)
                    ' A four-digit value such as "1234" becomes "12:34".
                    InText(1) = Strings.Left(InText(1), 2) & ":" & Strings.Right(InText(1), 2)
                    ' Values above 4000 are divided by 1000 and truncated, so 14025 gives 14.
                    ' Smaller values keep one truncated decimal, so 3525 gives floor(35.25)/10 =
                    ' 3.5.
                    If CInt(InText(2)) > 4000 Then
                        InText(2) = Math.Floor(CSng(InText(2)) / 1000)
                    Else
                        InText(2) = Math.Floor(CSng(InText(2)) / 100) / 10
                    End If
                    ' Each pair of adjacent fields is joined without a space so that it fills one
                    ' output column.
                    InText(5) = InText(5) & InText(6)
                    InText(8) = InText(8) & InText(9)

                    Dim myDateTime As DateTime
                    Dim localTime As DateTime
                    myDateTime = DateTime.Parse(InText(0) & " " & InText(1))
                    ' DateTime.Parse yields an unspecified Kind, which ToLocalTime treats as UTC,
                    ' so the logged time shifts to the machine's time zone.
                    localTime = myDateTime.ToLocalTime()
                    InText(0) = Format(localTime, "yyyy/MM/dd")
                    InText(1) = Format(localTime, "HH:mm")

                    If InText(3) = "PH" Then
                        InText(3) = "SSB"
                    End If
                    Dim OutData As String
                    ' The output order is date, time, field 7, frequency, mode, fields 5+6, fields
                    ' 8+9 and field 4, separated by single spaces.
                    OutData = InText(0) & " "
                    OutData = OutData & InText(1) & " "
                    OutData = OutData & InText(7) & " "
                    OutData = OutData & InText(2) & " "
                    OutData = OutData & InText(3) & " "
                    OutData = OutData & InText(5) & " "
                    OutData = OutData & InText(8) & " "
                    OutData = OutData & InText(4)
                    OutStream.WriteLine(OutData)
                    ' VB's Trim returns an empty string for Nothing, so both the end of the file
                    ' and a blank line end the loop.
                    LineData = Trim(FStream.ReadLine())
                    If LineData = "" Then
                        Exit Do
                    End If
                Loop
                変換 = True
            Catch ex As Exception
                ' Any conversion error ends the run here. Lines already written stay in the export
                ' file, which is closed below.
                MsgBox("読み取りエラーです。" & vbCrLf & " N1MMのデータではありません。", vbCritical)
            End Try
            FStream.Close()
            OutStream.Close()
            OutStream.Dispose()
        Catch ex As Exception
            ' This is reached when either file cannot be opened.
            If Not IsNothing(OutStream) Then OutStream.Close()
            MsgBox("ファイルが開けません。 " & vbCrLf & "作業を中止します。", vbCritical)
        End Try
    End Function

    Private Sub HelpToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HelpToolStripMenuItem.Click
        System.Windows.Forms.Help.ShowHelp(Me, "NtoCHelp.chm")
    End Sub

End Class
