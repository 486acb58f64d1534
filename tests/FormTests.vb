Imports Graphics_Checker

' Every test drives the program's forms, so they all stay in this one class: Windows Forms wants
' one thread.
Public Class FormTests

    ''' <summary>Opens Form1, whose Load writes the report, on the cards given (none: no variable).</summary>
    Private Shared Function OpenReport(ParamArray cards As String()) As Form1
        ' With no cards the variable is set to Nothing, which removes GRAPHICS_ADAPTERS, so
        ' Adapters returns no cards instead of reading a file left by an earlier test.
        Dim file As String = Nothing
        If cards.Length > 0 Then
            file = Path.GetTempFileName()
            IO.File.WriteAllLines(file, cards)
        End If
        Environment.SetEnvironmentVariable("GRAPHICS_ADAPTERS", file)
        Dim form As New Form1()
        ' Show rather than ShowDialog, so the call returns and the test keeps the open form.
        form.Show()
        Return form
    End Function

    Private Shared Function Report(form As Form) As String
        ' The string indexer searches only the form's top-level controls and yields Nothing when
        ' the name is absent.
        Return form.Controls("RichTextBox1").Text
    End Function

    ''' <summary>
    ''' Clicks the button and returns the texts of the modal forms that the click opens, each
    ''' closed by a timer started before the click.
    ''' </summary>
    Private Shared Function Click(form As Form, name As String) As String
        Dim seen As String = ""
        ' This is the Windows Forms timer, so Tick runs on the UI thread while the modal loop of a
        ' dialog opened by the click pumps messages.
        Dim timer As New Timer With {.Interval = 300}
        AddHandler timer.Tick,
            Sub()
                ' ToArray takes a snapshot first, since closing a dialog removes it from OpenForms
                ' during the loop; each dialog adds its caption, then each top-level control's
                ' text, one per line.
                For Each dialog In Application.OpenForms.Cast(Of Form)().Where(Function(f) f IsNot form).ToArray()
                    seen &= dialog.Text & vbLf & String.Join(vbLf, dialog.Controls.Cast(Of Control)().Select(Function(c) c.Text)) & vbLf
                    dialog.Close()
                Next
            End Sub
        timer.Start()
        ' PerformClick blocks until the timer closes any modal dialog the click opens; a click
        ' that opens none returns at once and leaves seen empty.
        CType(form.Controls(name), Button).PerformClick()
        ' Disposing stops the timer, so it cannot close forms opened by later tests.
        timer.Dispose()
        Return seen
    End Function

    <Fact>
    Public Sub ReportNamesEachCardWithItsMemoryAndVerdict()
        Using form = OpenReport("Card Eleven|1073741824|268435456|536870912|Level_11_0|R8G8B8A8_UNorm",
                                "Card Ten|134217728|0|0|Level_10_0|B8G8R8A8_UNorm")
            ' Splitting on the card heading gives the text before the first card plus one piece
            ' per card, so two cards give three pieces.
            Dim blocks = Report(form).Split({"Graphics Card: "}, StringSplitOptions.None)
            Assert.Equal(3, blocks.Length)
            Assert.StartsWith("Card Eleven", blocks(1))
            ' The file gives bytes: 268435456 / 1048576 = 256, 1073741824 gives 1024 and 536870912
            ' gives 512.
            Assert.Contains("Dedicated System Memory(MB): 256", blocks(1))
            Assert.Contains("Dedicated Video Memory(MB - shared with processor): 1024", blocks(1))
            Assert.Contains("Maximum Shared Memory (MB): 512", blocks(1))
            Assert.Contains("meets the DirectX version requirement", blocks(1))
            Assert.StartsWith("Card Ten", blocks(2))
            Assert.Contains("Dedicated Video Memory(MB - shared with processor): 128", blocks(2))
            Assert.Contains("does not meet the DirectX version requirement", blocks(2))
            ' The OpenGL line follows the last card, so it lands in blocks(2); only one version
            ' digit is checked.
            Assert.Matches("Detected OpenGL version for default graphics card: \d", blocks(2))
            Assert.EndsWith("please untick the option in Settings.", blocks(2))
        End Using
    End Sub

    <Fact>
    Public Sub ReportWithNoCardsHasNoCardBlock()
        Using form = OpenReport()
            Dim text = Report(form)
            Assert.StartsWith("Graphics Card DirectX Information", text)
            ' The colon matters, since the title line also contains "Graphics Card".
            Assert.DoesNotContain("Graphics Card:", text)
            Assert.Contains("Detected OpenGL version for default graphics card: ", text)
            Assert.EndsWith("please untick the option in Settings.", text)
        End Using
    End Sub

    <Fact>
    Public Sub SplashScreenShowsTitleVersionAndCopyright()
        Using splash As New SplashScreen1()
            splash.Show()
            Dim label = Function(name As String) splash.Controls.Find(name, True)(0).Text
            Assert.Equal("Graphics Checker", label("ApplicationTitle"))
            Assert.Equal("Version 1.01", label("Version"))
            Dim copyright = GetType(Form1).Assembly.GetCustomAttributes(GetType(Reflection.AssemblyCopyrightAttribute), False)
            Assert.Equal(CType(copyright(0), Reflection.AssemblyCopyrightAttribute).Copyright, label("Copyright"))
        End Using
    End Sub

    <Fact>
    Public Sub CopyPutsTheReportOnTheClipboard()
        Using form = OpenReport()
            ' A click that copied nothing would leave "before" and fail the comparison.
            Clipboard.SetText("before")
            Click(form, "Button1")
            Assert.Equal(Report(form), Clipboard.GetText())
        End Using
    End Sub

    <Fact>
    Public Sub SaveWritesTheReportToReportRtf()
        Dim file = Path.Combine(Application.StartupPath, "report.rtf")
        ' Deleting first makes LoadFile fail unless the click writes the file anew; Delete does
        ' not throw when the file is absent.
        IO.File.Delete(file)
        Using form = OpenReport(), saved As New RichTextBox()
            Click(form, "Button2")
            saved.LoadFile(file)
            ' Mono's RichTextBox breaks no line on a lone vbCr, so the file holds the text without
            ' them, and reading it back ends the last paragraph with a line feed.
            Assert.Equal(Report(form).Replace(vbCr, ""), saved.Text.TrimEnd(ControlChars.Lf))
        End Using
    End Sub

    <Fact>
    Public Sub AboutOpensAboutBoxWithTitleAndVersion()
        Using form = OpenReport()
            Dim about = Click(form, "Button3")
            Assert.Contains("Graphics Checker", about)
            ' The about box prints the whole Version.ToString, so only its prefix is matched.
            Assert.Contains("Version 1.1", about)
        End Using
    End Sub

End Class
