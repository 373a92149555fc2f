' Prints a snapshot of a window, scaled to fit the page. PrintWindow captures the window with
' CreateImage into the shared Picture field and shows a print dialog. After the user confirms,
' Initialize works out the printed size and stores it in PrnPicWidth and PrnPicHeight. The
' PrintPage handler then draws Picture at that size. Initialize must run before Print, because the
' handler only reads the stored sizes.
Imports System.Drawing.Printing

Public Module PrintHelper

    ''' <summary>
    ''' Kept between calls and disposed only when the next PrintWindow call replaces it, so the last
    ''' capture stays in memory after printing.
    ''' </summary>
    Private Picture As Image
    ''' <summary>
    ''' Only Initialize writes this and PrnPicHeight, and only the PrintPage handler reads them.
    ''' </summary>
    Private PrnPicWidth As Integer
    Private PrnPicHeight As Integer

    Private Declare Function GetWindowRect Lib "user32" (ByVal hWnd As Integer, ByRef lpRect As RECT) As Integer
    Private Declare Function BitBlt Lib "gdi32" (ByVal hDCDest As Integer, ByVal XDest As Integer, ByVal YDest As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hDCSrc As Integer, ByVal XSrc As Integer, ByVal YSrc As Integer, ByVal dwRop As Integer) As Integer
    Private Declare Function GetWindowDC Lib "user32" (ByVal hWnd As Integer) As Integer
    Private Declare Function ReleaseDC Lib "user32" (ByVal hWnd As Integer, ByVal hDC As Integer) As Integer
    Private Structure RECT
        Public Left As Integer
        Public Top As Integer
        Public Right As Integer
        Public Bottom As Integer
    End Structure

    Public Sub PrintWindow(ByVal hWnd As Integer)

        Dim printDoc As New PrintDocument()

        Try

            ' The window is captured before the print dialog opens, so the dialog does not appear
            ' in the image. A failed capture has already been reported, and nothing is printed.
            If Picture IsNot Nothing Then Picture.Dispose()
            Picture = CreateImage(hWnd)
            If Picture Is Nothing Then Exit Sub

            Dim printDlg As New PrintDialog()
            printDlg.Document = printDoc

            If (printDlg.ShowDialog() = DialogResult.OK) Then
                Initialize(printDoc, Picture)
                ' The handler is attached to a new PrintDocument on each call, and that document
                ' is disposed in Finally, so handlers do not pile up across calls.
                AddHandler printDoc.PrintPage, AddressOf printDoc_PrintPage
                printDoc.Print()
            End If

        Catch ex As Exception

            DisplayError("PrintWindow")

        Finally
            printDoc.Dispose()
        End Try

    End Sub

    Private Sub printDoc_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs)

        ' Zero sizes remain when Initialize failed, and in that case nothing is drawn.
        If Picture IsNot Nothing And PrnPicWidth > 0 And PrnPicHeight > 0 Then
            e.Graphics.DrawImage(Picture, 0, 0, PrnPicWidth, PrnPicHeight)
        End If

    End Sub

    Public Function CreateImage(ByVal hWnd As Integer) As Image

        Dim width As Integer
        Dim height As Integer

        Try
            Dim myRect As New RECT

            ' The rectangle is in screen coordinates, so the size is the difference of its edges.
            ' For example, Left 100 and Right 500 give width 400.
            GetWindowRect(hWnd, myRect)
            width = myRect.Right - myRect.Left
            height = myRect.Bottom - myRect.Top

            Dim windowGraphics As Graphics
            Dim bmp As Bitmap

            ' The whole-window DC includes the title bar and borders, which matches the
            ' GetWindowRect size. It is released by the ReleaseDC call after the copy.
            Dim windowDC As Integer = GetWindowDC(hWnd)
            windowGraphics = System.Drawing.Graphics.FromHdc(windowDC)
            bmp = New Bitmap(width, height, windowGraphics)

            Dim bitmapGraphics As Graphics
            bitmapGraphics = Graphics.FromImage(bmp)

            ' Both handles are released with ReleaseHdc before their Graphics objects are
            ' disposed.
            Dim srcDC As IntPtr = windowGraphics.GetHdc()
            Dim destDC As IntPtr = bitmapGraphics.GetHdc()

            ' SourceCopy copies the window's pixels unchanged, starting at its top-left corner.
            BitBlt(destDC, 0, 0, width, height, srcDC, 0, 0, CopyPixelOperation.SourceCopy)

            windowGraphics.ReleaseHdc(srcDC)
            bitmapGraphics.ReleaseHdc(destDC)
            windowGraphics.Dispose()
            bitmapGraphics.Dispose()
            ReleaseDC(hWnd, windowDC)

            Return bmp

        Catch ex As Exception

            ' Returning Nothing makes PrintWindow stop before the print dialog opens.
            DisplayError("GetCurrentPicture")
            Return Nothing

        End Try

    End Function

    Private Sub Initialize(ByVal printDoc As PrintDocument, ByVal picture As Image)

        Try

            ' Orientation changes only when the picture is wider than the paper. A picture that is
            ' at least as tall as it is wide gets portrait, and a wider one gets landscape.
            If picture.Width > printDoc.DefaultPageSettings.PaperSize.Width Then
                If picture.Height >= picture.Width Then printDoc.DefaultPageSettings.Landscape = False Else printDoc.DefaultPageSettings.Landscape = True
            End If

            Dim PrnWidth As Integer
            Dim PrnHeight As Integer

            PrnWidth = picture.Width
            PrnHeight = picture.Height

            Dim PicAspect As Double = picture.Width / picture.Height
            ' The paper size is given upright, so a landscape page swaps its width and height.
            Dim PrnPageWidth As Integer = If(printDoc.DefaultPageSettings.Landscape, printDoc.DefaultPageSettings.PaperSize.Height, printDoc.DefaultPageSettings.PaperSize.Width)
            Dim PrnPageHeight As Integer = If(printDoc.DefaultPageSettings.Landscape, printDoc.DefaultPageSettings.PaperSize.Width, printDoc.DefaultPageSettings.PaperSize.Height)
            ' PaperSize is measured in hundredths of an inch, so each image pixel prints as one
            ' hundredth of an inch when the image fits.
            Dim PageAspect As Double = PrnPageWidth / PrnPageHeight

            ' Images that fit are printed at their own size. Otherwise the image is scaled to keep
            ' its aspect ratio. For example, 2000x1000 on 850x1100 turns the page to 1100x850, and
            ' with aspect 2.0 against 1.29 it prints at 1100x550.
            If PrnWidth <= PrnPageWidth And PrnHeight <= PrnPageHeight Then

                PrnPicWidth = PrnWidth
                PrnPicHeight = PrnHeight

            ElseIf PicAspect >= PageAspect Then

                PrnPicWidth = PrnPageWidth
                PrnPicHeight = PrnPageWidth / PicAspect

            Else

                PrnPicHeight = PrnPageHeight
                ' For example, an 800x2000 picture on an upright 850x1100 page has aspect 0.4,
                ' which is below 0.77, so it prints at 440x1100.
                PrnPicWidth = PrnPageHeight * PicAspect

            End If

        Catch ex As Exception

            DisplayError("Initialize")

        End Try

    End Sub

End Module
