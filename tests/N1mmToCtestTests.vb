Public Class N1mmToCtestTests
    Private ReadOnly ShiftJis As Encoding = Encoding.GetEncoding("Shift-JIS")

    <Fact>
    Public Sub StartOpensTheWindowWithItsResources()
        Dim shown As Form = Nothing
        Dim onIdle As EventHandler = Nothing
        onIdle = Sub()
                     RemoveHandler Application.Idle, onIdle
                     shown = Application.OpenForms(0)
                     shown.Close()
                 End Sub
        AddHandler Application.Idle, onIdle
        GetType(N1mmToCtest).Assembly.EntryPoint.Invoke(Nothing, Nothing)
        Assert.IsType(Of N1mmToCtest)(shown)
        Assert.Equal("N1MM(Text) to CtestWin(Text)", shown.Text)
    End Sub

    <Fact>
    Public Sub 終了ClosesTheWindow()
        Using form As New N1mmToCtest()
            form.Show()
            CType(form.Controls("終了Button"), Button).PerformClick()
            Assert.True(form.IsDisposed)
        End Using
    End Sub

    ' Writes the lines as the N1MM text file, converts it and returns the bytes written.
    Private Function Convert(ParamArray lines() As String) As Byte()
        Dim input As String = Path.GetTempFileName()
        Dim output As String = Path.GetTempFileName()
        File.WriteAllLines(input, lines)
        File.Delete(output)
        Using form As New N1mmToCtest()
            form.変換(input, output)
        End Using
        Return File.ReadAllBytes(output)
    End Function

    Private Function ShiftJisLines(ParamArray lines() As String) As Byte()
        Return ShiftJis.GetBytes(String.Join(Environment.NewLine, lines) & Environment.NewLine)
    End Function

    ' Both layouts, PH as SSB, the band on both sides of 4000 kHz, UTC to local time (TZ=Asia/Tokyo),
    ' the header skipped, and a short line that must not take the fields of the line before it.
    <Fact>
    Public Sub 実行ConvertsBothLayouts()
        Assert.Equal(ShiftJisLines(
            "2024/05/04 10:23 JA2BBB 14 CW 59913 59910 JA1AAA",
            "2024/05/05 08:50 JA3CCC 3.5 SSB 5913 5907 JA1AAA",
            "2024/05/05 21:00 JA4DDD 7 CW 59914 599 JA1AAA"), Convert(
            "N1MM text export header",
            "20240504 0123 14025 CW JA1AAA 599 13 JA2BBB 599 10",
            "3525 PH 2024-05-04 2350 JA1AAA 59 13 JA3CCC 59 07",
            "20240505 1200 7012 CW JA1AAA 599 14 JA4DDD 599"))
    End Sub

    <Fact>
    Public Sub 実行WritesShiftJisAndStopsAtTheFirstBlankLine()
        Assert.Equal(ShiftJisLines("2024/05/04 10:23 JA2BBB 14 CW 59913 599東京 JA1AAA"), Convert(
            "N1MM text export header",
            "20240504 0123 14025 CW JA1AAA 599 13 JA2BBB 599 東京",
            "",
            "20240504 0124 14025 CW JA1AAA 599 14 JA5EEE 599 11"))
    End Sub

    <Fact>
    Public Sub HelpFileIsBesideTheProgram()
        ' The program was copied here from its build output, and NtoCHelp.chm with it.
        Dim chm As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "NtoCHelp.chm")
        Assert.Equal("ITSF", Encoding.ASCII.GetString(File.ReadAllBytes(chm), 0, 4))
    End Sub
End Class
