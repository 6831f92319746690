' Lets the user give EaN13Barcode1 a value and see its check sum, set its colours and text
' options, and print or preview pages of copies. The colour and checkbox handlers write straight
' onto the control, so printing draws whatever it currently shows. Each PrintPage call draws one
' page, and pageNumber carries the page count between calls.
Imports System.Drawing.Printing
Imports MyBarcode

Public Class Form1

    ''' <summary>
    ''' Page of the current print job; it returns to 1 after the last page so the next print or
    ''' preview starts again.
    ''' </summary>
    Dim pageNumber As Integer = 1
    Dim numberOfPages As Integer = 1

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            ' If setting Value or reading CheckSum throws, the catch shows that exception's
            ' message instead.
            EaN13Barcode1.Value = TextBox1.Text
            MessageBox.Show("The Check Sum is : " & EaN13Barcode1.CheckSum.ToString)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If ColorDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Button2.BackColor = ColorDialog1.Color
            EaN13Barcode1.BackColor = ColorDialog1.Color
        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If ColorDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Button3.BackColor = ColorDialog1.Color
            EaN13Barcode1.ForeColor = ColorDialog1.Color
        End If

    End Sub

    Private Sub chbShowText_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbShowText.CheckedChanged
        EaN13Barcode1.ShowBarcodeText = chbShowText.Checked
    End Sub

    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        ' Read again on every page, so the spinner's value when each page prints decides how many
        ' pages follow.
        numberOfPages = Int32.Parse(nudPages.Value.ToString)
        Dim y As Integer = 20
        Dim x As Integer = 10
        Dim column As Integer = 0
        Dim row As Integer
        Dim rc As Rectangle
        ' Fills 4 columns by 7 rows, 28 copies per page, each cell the control's on-screen size, made
        ' smaller where that grid would pass the page's edges.
        Dim cellWidth As Integer = Math.Min(EaN13Barcode1.Width, (e.PageBounds.Width - 2 * x) \ 4)
        Dim cellHeight As Integer = Math.Min(EaN13Barcode1.Height, (e.PageBounds.Height - 2 * y) \ 7)
        Do While column <= 3
            row = 0
            Do While row <= 6
                rc = New Rectangle(x, y, cellWidth, cellHeight)
                EaN13Barcode1.PrintToGraphics(e.Graphics, rc)
                y = y + cellHeight
                row += 1
            Loop
            x += cellWidth
            ' Each column starts again at the top margin.
            y = 20
            column += 1
        Loop

        ' With two pages, the first call sees 1 < 2, asks for more and moves to 2; the second call
        ' stops and resets to 1.
        If (pageNumber < numberOfPages) Then
            e.HasMorePages = True
            pageNumber = pageNumber + 1
        Else
            e.HasMorePages = False
            pageNumber = 1
        End If
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        If Me.PrintDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.PrintDocument1.PrinterSettings = PrintDialog1.PrinterSettings
            ' A preview leaves its own controller on the document under Mono; print to the printer again.
            Me.PrintDocument1.PrintController = New StandardPrintController()
            Me.PrintDocument1.Print()
        End If
    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        ' A new dialog on each click, opened without blocking the form.
        PrintPreviewDialog1 = New PrintPreviewDialog()
        PrintPreviewDialog1.Document = PrintDocument1
        PrintPreviewDialog1.Show()
    End Sub

    Private Sub chbShowCheckSum_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbShowCheckSum.CheckedChanged
        EaN13Barcode1.ShowCheckSum = chbShowCheckSum.Checked
    End Sub
End Class
