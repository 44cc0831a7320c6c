Imports System.Drawing.Printing

''' <summary>
''' Prints a text in Font within the page margins, over as many pages as it takes.
''' </summary>
Public Class TextPrint
    Inherits PrintDocument

    Public Font As Font
    Private mText As String
    Private mPosition As Integer

    Public Sub New(ByVal Text As String)
        MyBase.New()
        mText = Text
    End Sub

    Protected Overrides Sub OnBeginPrint(ByVal e As PrintEventArgs)
        MyBase.OnBeginPrint(e)
        mPosition = 0
    End Sub

    Protected Overrides Sub OnPrintPage(ByVal e As PrintPageEventArgs)
        MyBase.OnPrintPage(e)
        Dim chars, lines As Integer
        Dim rest As String = mText.Substring(mPosition)
        Dim format As New StringFormat(StringFormat.GenericTypographic)

        ' Whole lines only, so a line is never cut at the foot of a page.
        format.Trimming = StringTrimming.Word
        format.FormatFlags = format.FormatFlags Or StringFormatFlags.LineLimit
        e.Graphics.MeasureString(rest, Font, e.MarginBounds.Size, format, chars, lines)
        e.Graphics.DrawString(rest, Font, Brushes.Black, e.MarginBounds, format)

        mPosition += chars
        e.HasMorePages = mPosition < mText.Length
    End Sub

End Class
