Imports Graphics_Checker

' Every test drives the program's forms, so they all stay in this one class: Windows Forms wants
' one thread.
Public Class FormTests

    ''' <summary>Opens Form1, whose Load writes the report, on the cards given (none: no variable).</summary>
    Private Shared Function OpenReport(ParamArray cards As String()) As Form1
        Dim file As String = Nothing
        If cards.Length > 0 Then
            file = Path.GetTempFileName()
            IO.File.WriteAllLines(file, cards)
        End If
        Environment.SetEnvironmentVariable("GRAPHICS_ADAPTERS", file)
        Dim form As New Form1()
        form.Show()
        Return form
    End Function

    Private Shared Function Report(form As Form) As String
        Return form.Controls("RichTextBox1").Text
    End Function

    Private Shared Sub Click(form As Form, name As String)
        CType(form.Controls(name), Button).PerformClick()
    End Sub

    <Fact>
    Public Sub ReportNamesEachCardWithItsMemoryAndVerdict()
        Using form = OpenReport("Card Eleven|1073741824|268435456|536870912|Level_11_0|R8G8B8A8_UNorm",
                                "Card Ten|134217728|0|0|Level_10_0|B8G8R8A8_UNorm")
            Dim blocks = Report(form).Split({"Graphics Card: "}, StringSplitOptions.None)
            Assert.Equal(3, blocks.Length)
            Assert.StartsWith("Card Eleven", blocks(1))
            Assert.Contains("Dedicated System Memory(MB): 256", blocks(1))
            Assert.Contains("Dedicated Video Memory(MB - shared with processor): 1024", blocks(1))
            Assert.Contains("Maximum Shared Memory (MB): 512", blocks(1))
            Assert.Contains("meets the DirectX version requirement", blocks(1))
            Assert.StartsWith("Card Ten", blocks(2))
            Assert.Contains("Dedicated Video Memory(MB - shared with processor): 128", blocks(2))
            Assert.Contains("does not meet the DirectX version requirement", blocks(2))
            Assert.Matches("Detected OpenGL version for default graphics card: \d", blocks(2))
            Assert.EndsWith("please untick the option in Settings.", blocks(2))
        End Using
    End Sub

End Class
