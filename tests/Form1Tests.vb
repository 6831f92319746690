Imports System.IO
Imports System.Reflection
Imports [using]
Imports MyBarcode

' One class, so that the tests, which share the display and the printer, run one after another.
Public Class Form1Tests

    ' The modules of 9780201134476: first digit 9 takes L G G L G L for digits 2 to 7.
    Private Const Modules978 As String = "101" & "0111011" & "0001001" & "0100111" & "0010011" & "0100111" & "0011001" & _
        "01010" & "1100110" & "1000010" & "1011100" & "1011100" & "1000100" & "1010000" & "101"

    ''' <summary>
    ''' Draws the control at its own size into a new bitmap through PrintToGraphics, the routine
    ''' printing uses too, so the tests read the same dots a page would get.
    ''' </summary>
    Private Shared Function Render(ByVal bc As EAN13Barcode) As Bitmap
        Dim bmp As New Bitmap(bc.Width, bc.Height)
        Using g As Graphics = Graphics.FromImage(bmp)
            bc.PrintToGraphics(g, New Rectangle(0, 0, bc.Width, bc.Height))
        End Using
        Return bmp
    End Function

    ' The first dark dot along row y, from x on.
    Private Shared Function FirstInk(ByVal bmp As Bitmap, ByVal x As Integer, ByVal y As Integer) As Integer
        ' Brightness above 0.5 counts as background; a row with no ink at all runs x up to the
        ' bitmap's width, where GetPixel throws.
        Do While bmp.GetPixel(x, y).GetBrightness() > 0.5
            x += 1
        Loop
        Return x
    End Function

    ' Reads 95 modules of dotsPerModule dots along row y, from the first dark dot right of x.
    Private Shared Function ReadModules(ByVal bmp As Bitmap, ByVal x As Integer, ByVal y As Integer, Optional ByVal dotsPerModule As Integer = 1) As String
        ' Starting at the first dark dot works because every symbol opens with the bar of its 101
        ' guard, so that dot is module 0; module i is then sampled at x + i * dotsPerModule, so
        ' with 2 dots per module the sample dots are x, x + 2, x + 4.
        x = FirstInk(bmp, x, y)
        Dim bits As String = ""
        For i As Integer = 0 To 94
            bits &= If(bmp.GetPixel(x + i * dotsPerModule, y).GetBrightness() > 0.5, "0", "1")
        Next
        Return bits
    End Function

    ' Columns of the bottom band that hold ink: the bars, or the text that is wider.
    Private Shared Function TextColumns(ByVal bmp As Bitmap) As Integer
        ' A column counts once if any of the bottom 20 rows holds ink; with the text hidden, the
        ' bars end five modules above the bottom and still fall inside that band.
        Dim count As Integer = 0
        For x As Integer = 0 To bmp.Width - 1
            For y As Integer = bmp.Height - 20 To bmp.Height - 1
                If bmp.GetPixel(x, y).GetBrightness() < 0.5 Then
                    count += 1
                    Exit For
                End If
            Next
        Next
        Return count
    End Function

    <Fact>
    Public Sub StartShowsForm1WithTheZeroBarcode()
        ' Calling the protected OnCreateMainForm through reflection builds the main form the way
        ' the application does at start, without running a message loop; the protected MainForm
        ' property then hands that form back.
        Dim app As New [using].My.MyApplication()
        Dim base As Type = GetType(ApplicationServices.WindowsFormsApplicationBase)
        base.GetMethod("OnCreateMainForm", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(app, Nothing)
        Dim f As Form1 = CType(base.GetProperty("MainForm", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(app, Nothing), Form1)
        Assert.Equal("EAN13 Barcode Componenet", f.Text)
        Assert.Equal("000000000000", f.EaN13Barcode1.Value)
        Assert.Equal(0, f.EaN13Barcode1.CheckSum)
    End Sub

    <Fact>
    Public Sub CreateDrawsTheTypedNumberWithItsCheckSum()
        Dim f As New Form1()
        ' The text box starts with 978020113447: weighting its digits 1, 3, 1, 3 from the left
        ' gives a sum of 84, and (10 - 4) Mod 10 is 6.
        f.EaN13Barcode1.Value = f.TextBox1.Text
        Assert.Equal(6, f.EaN13Barcode1.CheckSum)
        Assert.Equal(Modules978, ReadModules(Render(f.EaN13Barcode1), 0, f.EaN13Barcode1.Height \ 2))
    End Sub

    <Fact>
    Public Sub CreateRefusesWhatIsNotTwelveDigits()
        Dim f As New Form1()
        For Each bad As String In {"12345", "97802011344X"}
            f.TextBox1.Text = bad
            ' The length check refuses 12345 and the digit check refuses the X, each before _value
            ' is assigned, so the zeros survive both tries.
            Dim ex As ArgumentException = Assert.Throws(Of ArgumentException)(Sub() f.EaN13Barcode1.Value = f.TextBox1.Text)
            Assert.Contains(bad, ex.Message)
        Next
        Assert.Equal("000000000000", f.EaN13Barcode1.Value)
    End Sub

    <Fact>
    Public Sub ColoursRecolourTheBackgroundAndTheBars()
        Dim f As New Form1()
        f.EaN13Barcode1.BackColor = Color.Yellow
        f.EaN13Barcode1.ForeColor = Color.Blue
        Dim bmp As Bitmap = Render(f.EaN13Barcode1)
        ' Dot (0, 0) lies in the background fill; scanning the middle row past the yellow dots
        ' then lands on the left guard bar.
        Assert.Equal(Color.Yellow.ToArgb(), bmp.GetPixel(0, 0).ToArgb())
        Dim x As Integer = 0
        Do While bmp.GetPixel(x, bmp.Height \ 2).ToArgb() = Color.Yellow.ToArgb()
            x += 1
        Loop
        Assert.Equal(Color.Blue.ToArgb(), bmp.GetPixel(x, bmp.Height \ 2).ToArgb())
    End Sub

    <Fact>
    Public Sub TextShowsUnderTheBarsWithAndWithoutTheCheckSum()
        Dim f As New Form1()
        ' The form's check boxes must reach the control's properties: InRange demands bars only <
        ' twelve digits < thirteen digits, strictly, as wider text inks more columns.
        Dim barsOnly As Integer = TextColumns(Render(f.EaN13Barcode1))
        f.chbShowText.Checked = True
        Dim twelve As Integer = TextColumns(Render(f.EaN13Barcode1))
        f.chbShowCheckSum.Checked = True
        Dim thirteen As Integer = TextColumns(Render(f.EaN13Barcode1))
        Assert.InRange(twelve, barsOnly + 1, thirteen - 1)
    End Sub

    <Fact>
    Public Sub BarWidthAndBarHeightAreMillimetres()
        ' 0.66 mm at 96 dpi is 2.49 dots, which rounds to 2 dots per module; the top margin is
        ' then 10 dots, so row 30 crosses the bars, and 10 mm of bar is about 37.8 dots.
        Dim bc As New EAN13Barcode() With {.Size = New Size(300, 100), .BarWidth = 0.66, .BarHeight = 10, .Value = "978020113447"}
        Dim bmp As Bitmap = Render(bc)
        Assert.Equal(Modules978, ReadModules(bmp, 0, 30, 2))
        Dim x As Integer = FirstInk(bmp, 0, 30)
        Dim height As Integer = 0
        For y As Integer = 0 To bmp.Height - 1
            If bmp.GetPixel(x, y).GetBrightness() < 0.5 Then height += 1
        Next
        Assert.InRange(height, 37, 39) ' 10 mm at 96 dpi
    End Sub

    <Fact>
    Public Sub PreviewHasTheChosenNumberOfPagesEachTime()
        Dim f As New Form1()
        f.EaN13Barcode1.Value = f.TextBox1.Text
        f.nudPages.Value = 2
        f.EaN13Barcode1.Size = New Size(244, 180) ' the designed size, which Mono's scaling of the form makes shorter
        ' Printing twice with fresh preview controllers checks that each Print call yields the
        ' chosen number of pages again, not only the first.
        For run As Integer = 1 To 2
            Dim preview As New PreviewPrintController()
            f.PrintDocument1.PrintController = preview
            f.PrintDocument1.Print()
            Dim pages() As PreviewPageInfo = preview.GetPreviewPageInfo()
            Assert.Equal(2, pages.Length)
            Dim page As Bitmap = CType(pages(1).Image, Bitmap)
            ' The second page is drawn too, and its 4 columns and 7 rows stay on it: four whole symbols along the first row,
            ' and no ink near the bottom edge.
            Dim x As Integer = 10
            For column As Integer = 1 To 4
                Assert.Equal(Modules978, ReadModules(page, x, 40))
                ' The next search starts 95 dots past this symbol's first ink, just beyond its
                ' last module at one dot each.
                x = FirstInk(page, x, 40) + 95
            Next
            Assert.DoesNotContain(Enumerable.Range(0, page.Width), Function(px) page.GetPixel(px, page.Height - 10).GetBrightness() < 0.5)
        Next
    End Sub

    <Fact>
    Public Sub PrintWritesThePagesToThePdfPrinter()
        ' Only a PDF that appears in this folder after printing ends the wait, so the files
        ' already there are counted first.
        Dim folder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        Dim before As Integer = If(Directory.Exists(folder), Directory.GetFiles(folder, "*.pdf").Length, 0)
        Dim f As New Form1()
        f.EaN13Barcode1.Value = f.TextBox1.Text
        f.nudPages.Value = 2
        f.chbShowText.Checked = True
        f.chbShowCheckSum.Checked = True
        f.PrintDocument1.PrinterSettings = f.PrintDialog1.PrinterSettings
        f.PrintDocument1.Print()
        Dim pdf As String = Nothing
        ' Polls once a second for up to a minute; the newest file is read only once it ends with
        ' the %%EOF marker, so a file still being written is skipped.
        For wait As Integer = 1 To 60
            Threading.Thread.Sleep(1000)
            If Directory.Exists(folder) AndAlso Directory.GetFiles(folder, "*.pdf").Length > before Then
                pdf = Directory.GetFiles(folder, "*.pdf").OrderBy(Function(p) File.GetLastWriteTime(p)).Last()
                If File.ReadAllText(pdf).TrimEnd().EndsWith("%%EOF") Then Exit For
            End If
        Next
        Assert.NotNull(pdf)
        Assert.Contains("Pages:           2", Run("pdfinfo", """" & pdf & """"))
        Dim png As String = Path.GetTempFileName()
        ' pdftoppm renders page 1 at 300 dpi and, with -singlefile, appends .png to the name it is
        ' given; zbarimg --raw then prints the decoded digits, check digit included.
        Run("pdftoppm", "-r 300 -f 1 -l 1 -singlefile -png """ & pdf & """ """ & png & """")
        Assert.StartsWith("9780201134476", Run("zbarimg", "-q --raw """ & png & ".png"""))
        ' The first cell starts at (10, 20) hundredths of an inch; only the text, wider than the bars, reaches 0.3 to 0.6 inch.
        Using page As New Bitmap(png & ".png")
            ' At 300 dpi, 0.3 to 0.6 inch is columns 90 to 179, and the search starts at row 60,
            ' which is 0.2 inch.
            Assert.Contains(Enumerable.Range(90, 90), Function(x) Enumerable.Range(60, 3 * f.EaN13Barcode1.Height).Any(Function(y) page.GetPixel(x, y).GetBrightness() < 0.5))
        End Using
    End Sub

    Private Shared Function Run(ByVal program As String, ByVal arguments As String) As String
        Dim info As New ProcessStartInfo(program, arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using p As Process = Process.Start(info)
            ' Standard output is read to its end before waiting, so a program that fills the pipe
            ' does not stall waiting for a reader.
            Dim output As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return output
        End Using
    End Function
End Class
