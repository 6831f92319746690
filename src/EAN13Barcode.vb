Namespace Global.MyBarcode

    ' Draws the EAN-13 symbol of Value and its check digit.
    Public Class EAN13Barcode
        Inherits Control

        ' L code of each digit; the R code is its complement and the G code the R code reversed.
        Private Shared ReadOnly LCodes() As String = {"0001101", "0011001", "0010011", "0111101", "0100011", _
            "0110001", "0101111", "0111011", "0110111", "0001011"}
        ' Codes of digits 2 to 7, chosen by the first digit.
        Private Shared ReadOnly Parities() As String = {"LLLLLL", "LLGLGG", "LLGGLG", "LLGGGL", "LGLLGG", _
            "LGGLLG", "LGGGLL", "LGLGLG", "LGLGGL", "LGGLGL"}

        Private _value As String = "000000000000"
        Private _barWidth As Double = 0.33
        Private _barHeight As Double = 0
        Private _showBarcodeText As Boolean
        Private _showCheckSum As Boolean

        ' The 12 data digits.
        Public Property Value() As String
            Get
                Return _value
            End Get
            Set(ByVal value As String)
                If Len(value) <> 12 Then
                    Throw New ArgumentException("An EAN-13 value has 12 digits; '" & value & "' has " & Len(value) & ".")
                End If
                For Each c As Char In value
                    If c < "0"c OrElse c > "9"c Then
                        Throw New ArgumentException("An EAN-13 value holds digits only; '" & value & "' holds '" & c & "'.")
                    End If
                Next
                _value = value
                Invalidate()
            End Set
        End Property

        ' The check digit: weights 1 and 3 from the left digit.
        Public ReadOnly Property CheckSum() As Integer
            Get
                Dim sum As Integer = 0
                For i As Integer = 0 To 11
                    sum += (AscW(_value(i)) - 48) * If(i Mod 2 = 0, 1, 3)
                Next
                Return (10 - sum Mod 10) Mod 10
            End Get
        End Property

        ' Width of one module, in millimetres.
        Public Property BarWidth() As Double
            Get
                Return _barWidth
            End Get
            Set(ByVal value As Double)
                _barWidth = value
                Invalidate()
            End Set
        End Property

        ' Height of the bars in millimetres; 0 takes the height the rectangle leaves.
        Public Property BarHeight() As Double
            Get
                Return _barHeight
            End Get
            Set(ByVal value As Double)
                _barHeight = value
                Invalidate()
            End Set
        End Property

        Public Property ShowBarcodeText() As Boolean
            Get
                Return _showBarcodeText
            End Get
            Set(ByVal value As Boolean)
                _showBarcodeText = value
                Invalidate()
            End Set
        End Property

        ' The text under the bars ends with the check digit.
        Public Property ShowCheckSum() As Boolean
            Get
                Return _showCheckSum
            End Get
            Set(ByVal value As Boolean)
                _showCheckSum = value
                Invalidate()
            End Set
        End Property

        ' The 95 modules of the symbol, "1" for a bar.
        Private Function Modules() As String
            Dim digits As String = _value & CheckSum
            Dim bits As New System.Text.StringBuilder("101")
            For i As Integer = 1 To 12
                Dim code As String = LCodes(AscW(digits(i)) - 48)
                If i >= 7 OrElse Parities(AscW(digits(0)) - 48)(i - 1) = "G"c Then
                    code = code.Replace("0", "x").Replace("1", "0").Replace("x", "1")
                    If i < 7 Then code = StrReverse(code)
                End If
                If i = 7 Then bits.Append("01010")
                bits.Append(code)
            Next
            Return bits.Append("101").ToString()
        End Function

        Public Sub PrintToGraphics(ByVal g As Graphics, ByVal rc As Rectangle)
            ' Units of g in one millimetre: the font's height in those units over its height in millimetres.
            Dim perMm As Single = Font.GetHeight(g) / Font.GetHeight(25.4F)
            Dim perDot As Single = perMm * 25.4F / g.DpiX
            ' A module, and the left edge, cover whole device dots, so that all bars keep their ratios.
            Dim w As Single = Math.Max(1, Math.Round(_barWidth * g.DpiX / 25.4)) * perDot
            Dim bits As String = Modules()
            Dim left As Single = CSng(Math.Round((rc.Left + (rc.Width - bits.Length * w) / 2) / perDot)) * perDot
            Dim top As Single = rc.Top + 5 * w

            ' The text is a path, placed like the bars: Mono's printing puts drawn strings off their points.
            Using back As New SolidBrush(BackColor), fore As New SolidBrush(ForeColor), textPath As New Drawing2D.GraphicsPath()
                If _showBarcodeText Then
                    textPath.AddString(If(_showCheckSum, _value & CheckSum, _value), Font.FontFamily, Font.Style, _
                        Font.SizeInPoints * perMm * 25.4F / 72, PointF.Empty, StringFormat.GenericDefault)
                End If
                Dim box As RectangleF = textPath.GetBounds()
                ' The bars leave five modules above and below them, and three more above the text.
                Dim h As Single = If(_barHeight > 0, CSng(_barHeight) * perMm, _
                    rc.Height - 10 * w - If(_showBarcodeText, box.Height + 3 * w, 0))

                g.FillRectangle(back, rc)
                Dim x As Integer = 0
                Do While x < bits.Length
                    Dim n As Integer = 1
                    If bits(x) = "1"c Then
                        Do While x + n < bits.Length AndAlso bits(x + n) = "1"c
                            n += 1
                        Loop
                        g.FillRectangle(fore, left + x * w, top, n * w, h)
                    End If
                    x += n
                Loop
                If _showBarcodeText Then
                    Using m As New Drawing2D.Matrix()
                        m.Translate(rc.Left + (rc.Width - box.Width) / 2 - box.Left, top + h + 3 * w - box.Top)
                        textPath.Transform(m)
                    End Using
                    Dim smoothing As Drawing2D.SmoothingMode = g.SmoothingMode
                    g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                    g.FillPath(fore, textPath)
                    g.SmoothingMode = smoothing
                End If
            End Using
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            PrintToGraphics(e.Graphics, ClientRectangle)
            MyBase.OnPaint(e)
        End Sub
    End Class
End Namespace
