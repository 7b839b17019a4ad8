' Shows a CCV payment page in an embedded browser, then reads the payment's status record from the
' database to show the outcome and the receipts. The constructor opens the payment URL, starts a
' stopwatch and loads the status once. LoadCCvPayment runs again when the browser reaches the end
' URL and on every five-second timer tick after the status was first seen as pending. After 420
' seconds without success the form reports an unknown result. Both receipts can be previewed or
' printed through a DevExpress printing system, and after a direct print the default printer's
' queue is checked for trouble.
Option Compare Text
Imports System.Diagnostics
Imports System.Net
Imports Garrofen.Data.Models
Imports ServiceStack
Imports System.Printing
Imports DevExpress.Utils
Imports DevExpress.XtraPrinting
Imports System.Drawing.Printing
Imports System.Windows.Forms

Public Class frmCcvTerminal

    ''' <summary>
    ''' Key used to find the single status row in LoadCCvPayment.
    ''' </summary>
    Dim _paymentId As String
    Private _client As WebClient = New WebClient()
    ''' <summary>
    ''' Started by the first pending load and not stopped anywhere in this form, so it keeps calling
    ''' LoadCCvPayment every 5000 ms.
    ''' </summary>
    Private WithEvents _Timer As Timer = New Timer

    Private _endOnUrl As String
    ''' <summary>
    ''' Runs from construction and drives the 420-second cut-off in LoadCCvPayment.
    ''' </summary>
    Private ReadOnly _stopWatch As Stopwatch = New Stopwatch
    ''' <summary>
    ''' Makes ZoomBrowser send its keystrokes only once per form.
    ''' </summary>
    Private iszoomed As Boolean = False
    ''' <summary>
    ''' True while LoadCCvPayment runs; the Finally block resets it even when loading throws.
    ''' </summary>
    Private _inLoad As Boolean
    Private printingsystem As PrintingSystem

    ''' <summary>
    ''' Blocks a second Print call while one is running.
    ''' </summary>
    Private inPrint As Boolean
    ''' <summary>
    ''' Limits direct printing to one time per form.
    ''' </summary>
    Private directPrinted As Boolean

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' The status is loaded right away, so the waiting display shows while the payment page is
    ''' still loading.
    ''' </summary>
    Public Sub New(id As String, url As String, endOnUrl As String)

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        _Timer.Interval = 5000
        _paymentId = id

        WebBrowserHelper.EnsureBrowserEmulationEnabled("Reserveringsprogramma.exe", False)

        _endOnUrl = endOnUrl
        WebBrowser1.ScriptErrorsSuppressed = True
        WebBrowser1.Navigate(url)
        btnOk.Visible = False
        LoadCCvPayment()
        _stopWatch.Start()
    End Sub

    Private Sub WebBrowser1_Navigated(sender As Object, e As WebBrowserNavigatedEventArgs) Handles WebBrowser1.Navigated
        ' Under Option Compare Text this string "=" ignores case, so URLs that differ only in
        ' letter case still count as the end URL.
        If e.Url.AbsoluteUri = _endOnUrl Then
            WebBrowser1.Visible = False
            LoadCCvPayment()
        End If
    End Sub

    Private Sub WebBrowser1_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted
        ZoomBrowser()
    End Sub

    ''' <summary>
    ''' SendKeys goes to the focused control, so the browser takes focus first; two Ctrl+minus
    ''' presses zoom the page out two steps.
    ''' </summary>
    Private Sub ZoomBrowser()
        If WebBrowser1.Visible AndAlso Not iszoomed Then

            WebBrowser1.Focus()
            For i = 1 To 2
                SendKeys.Send("^{SUBTRACT}")
            Next

            iszoomed = True
        End If
    End Sub

    ''' <summary>
    ''' Reads the status with its terminal record and switches the UI between waiting, success,
    ''' failure and unknown. Each pending pass also requests the return URL.
    ''' </summary>
    Private Sub LoadCCvPayment()
        Try
            _inLoad = True
            MemoEdit1.Visible = False
            btnPrinten.Visible = False
            ZoomBrowser()
            Using unit = New Garrofen.Data.UnitOfWork(Garrofen.ReserveringsProgramma.Controllers.DatabaseController.ConnectionStringEF)
                Dim paymentStatus = unit.ReserveringPaymentStatus.IncludeOptimized(Function(p) p.ReserveringPaymentStatusTerminal).FirstOrDefault(Function(p) p.PaymentId = _paymentId)
                If paymentStatus.Pending Then
                    ' 420 seconds is seven minutes. Past that, a pending payment shows "unknown"
                    ' and stops showing the waiting state.
                    If _stopWatch.Elapsed.TotalSeconds > 420 Then
                        lblResultaat.Text = "Resultaat onbekend."
                        lblError.Text = "Neem contact op met de helpdesk van CCV"
                    Else
                        lblResultaat.Text = "Wachten op resultaat..."
                        MarqueeProgressBarControl1.Visible = True
                        _Timer.Start()
                        CheckEdit1.Visible = False
                        CheckEdit2.Visible = False
                        btnPrinten.Enabled = False
                    End If

                    ' Requests the return URL on each pending pass. The response text is
                    ' discarded.
                    _client.DownloadString(paymentStatus.ReturnUrl)
                Else

                    ' Batches the many control changes into one layout pass, ended by
                    ' ResumeLayout.
                    SuspendLayout()
                    btnOk.Visible = True
                    MarqueeProgressBarControl1.Visible = False
                    If paymentStatus.Success Then
                        lblResultaat.Text = "Betaling geslaagd"
                        lblError.Visible = False
                        MemoEdit1.Visible = True
                        btnPrinten.Visible = True

                    ElseIf _stopWatch.Elapsed.TotalSeconds > 420 Then

                        lblResultaat.Text = "Resultaat onbekend."
                        lblError.Text = "Neem contact op met de helpdesk van CCV"
                        Exit Sub

                    Else
                        lblResultaat.Text = "Betaling mislukt"
                        If Not String.IsNullOrWhiteSpace(paymentStatus.PaymentError) Then
                            ' The error is stored as JSON. ServiceStack maps it onto paymentError,
                            ' and its message is shown.
                            Dim error1 = paymentStatus.PaymentError.FromJson(Of paymentError)()
                            lblError.Text = error1.message
                        Else

                            lblError.Text = "Reden niet gespecifieerd."
                        End If

                    End If
                    ' The terminal record's flags decide whether the signature and identification
                    ' check boxes appear.
                    CheckEdit1.Visible = paymentStatus.ReserveringPaymentStatusTerminal.AskCustomerSignature
                    CheckEdit2.Visible = paymentStatus.ReserveringPaymentStatusTerminal.AskCustomerIdentification
                    btnPrinten.Enabled = True
                    MemoEdit1.Text = paymentStatus.ReserveringPaymentStatusTerminal.CustomerReceipt
                    ' The merchant memo appears only when there is merchant receipt text. Its
                    ' visibility also decides whether the print layout adds a second section.
                    MemoEdit2.Visible = Not String.IsNullOrWhiteSpace(paymentStatus.ReserveringPaymentStatusTerminal.MerchantReceipt)
                    MemoEdit2.Text = paymentStatus.ReserveringPaymentStatusTerminal.MerchantReceipt
                    ResumeLayout()
                End If

                ' Lets pending UI messages run so the new state paints before the next tick.
                Application.DoEvents()
            End Using
        Finally
            _inLoad = False
        End Try
    End Sub

    Private Sub _Timer_Tick(sender As Object, e As EventArgs) Handles _Timer.Tick
        LoadCCvPayment()
    End Sub


    ''' <summary>
    ''' Creates a fresh PrintingSystem on each call and keeps it in the field, because
    ''' l_CreateDetailArea and EndPrint both use it. A direct print after the first one returns
    ''' early, and the Finally block still clears inPrint.
    ''' </summary>
    Private Sub Print(directprint As Boolean)
        If inPrint Then Return
        Try
            inPrint = True


            printingsystem = New PrintingSystem

            Dim l As Link = New Link(printingsystem)
            AddHandler l.CreateDetailArea, AddressOf l_CreateDetailArea
            If directprint Then
                If directPrinted Then Return
                ' Attached only for direct prints, so the queue check runs when that job has
                ' ended.
                AddHandler printingsystem.EndPrint, AddressOf EndPrint
                l.Print()
                directPrinted = True
            Else
                l.ShowPreviewDialog()
            End If

        Finally
            inPrint = False
        End Try
    End Sub

    ''' <summary>
    ''' Finds the default printer's name through new PrinterSettings and opens its queue on the
    ''' local print server. Any reported trouble goes to the labels and a message box. The handler
    ''' then detaches itself.
    ''' </summary>
    Private Sub EndPrint(sender As Object, e As EventArgs)

        Dim psDialog As New PrinterSettings
        Dim ssReport As String = ""
        SpotTroubleUsingQueueAttributes(ssReport, New PrintQueue(New LocalPrintServer(), psDialog.PrinterName))

        If Not String.IsNullOrWhiteSpace(ssReport) Then
            lblError.Text = ssReport
            lblResultaat.Text = "Fout bij Printen"
            DevExpress.XtraEditors.XtraMessageBox.Show(Me, "Fout bij het printen, los het probleem op voordat u verder gaat.")
        End If
        RemoveHandler printingsystem.EndPrint, AddressOf EndPrint
    End Sub


    ''' <summary>
    ''' Tests each PrintQueueStatus flag on its own and appends its phrase to the caller's string.
    ''' For example, PaperOut together with Paused gives "Is out of paper. Is paused. ". An empty
    ''' result means no listed problem.
    ''' </summary>
    Friend Shared Sub SpotTroubleUsingQueueAttributes(ByRef statusReport As String, pq As PrintQueue)
        If (pq.QueueStatus And PrintQueueStatus.PaperProblem) = PrintQueueStatus.PaperProblem Then
            statusReport += "Has a paper problem. "
        End If
        If (pq.QueueStatus And PrintQueueStatus.NoToner) = PrintQueueStatus.NoToner Then
            statusReport += "Is out of toner. "
        End If
        If (pq.QueueStatus And PrintQueueStatus.DoorOpen) = PrintQueueStatus.DoorOpen Then
            statusReport += "Has an open door. "
        End If
        If (pq.QueueStatus And PrintQueueStatus.Error) = PrintQueueStatus.Error Then
            statusReport += "Is in an error state. "
        End If
        If (pq.QueueStatus And PrintQueueStatus.NotAvailable) = PrintQueueStatus.NotAvailable Then
            statusReport += "Is not available. "
        End If
        If (pq.QueueStatus And PrintQueueStatus.Offline) = PrintQueueStatus.Offline Then
            statusReport += "Is off line. "
        End If
        If (pq.QueueStatus And PrintQueueStatus.OutOfMemory) = PrintQueueStatus.OutOfMemory Then
            statusReport += "Is out of memory. "
        End If
        If (pq.QueueStatus And PrintQueueStatus.PaperOut) = PrintQueueStatus.PaperOut Then
            statusReport += "Is out of paper. "
        End If
        If (pq.QueueStatus And PrintQueueStatus.OutputBinFull) = PrintQueueStatus.OutputBinFull Then
            statusReport += "Has a full output bin. "
        End If
        If (pq.QueueStatus And PrintQueueStatus.PaperJam) = PrintQueueStatus.PaperJam Then
            statusReport += "Has a paper jam. "
        End If
        If (pq.QueueStatus And PrintQueueStatus.Paused) = PrintQueueStatus.Paused Then
            statusReport += "Is paused. "
        End If
        If (pq.QueueStatus And PrintQueueStatus.TonerLow) = PrintQueueStatus.TonerLow Then
            statusReport += "Is low on toner. "
        End If
        If (pq.QueueStatus And PrintQueueStatus.UserIntervention) = PrintQueueStatus.UserIntervention Then
            statusReport += "Needs user intervention. "
        End If
    End Sub

    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles btnPrinten.Click
        Print(False)
    End Sub

    ''' <summary>
    ''' Draws the customer receipt at the top, sized by measuring its text at the memo's width. When
    ''' the merchant memo is visible, its text goes below, starting at the rounded-up first height;
    ''' for example, 183.4 becomes 184. A page break at that point puts the merchant receipt on its
    ''' own page.
    ''' </summary>
    Private Sub l_CreateDetailArea(sender As Object, e As CreateAreaEventArgs)

        Dim top As Integer = 0
        ' A screen Graphics (desktop handle) is used only to measure the text.
        Dim g As Graphics = Graphics.FromHwnd(IntPtr.Zero)
        Dim size As SizeF = g.MeasureString(MemoEdit1.Text, MemoEdit1.Font, MemoEdit1.Width)
        Dim ff As TextBrick = New TextBrick(BorderSide.None, 0, Color.Red, MemoEdit1.BackColor, MemoEdit1.ForeColor)
        ff.Rect = New RectangleF(New PointF(0, top), size)
        ff.Font = MemoEdit1.Font
        ff.Text = MemoEdit1.Text
        e.Graph.DrawBrick(ff)
        If MemoEdit2.Visible Then
            top = CInt(Math.Ceiling(size.Height))
            Dim size2 As SizeF = g.MeasureString(MemoEdit2.Text, MemoEdit2.Font, MemoEdit2.Width)

            Dim ff2 As TextBrick = New TextBrick(BorderSide.None, 0, Color.Red, MemoEdit2.BackColor, MemoEdit2.ForeColor)
            ff2.Rect = New RectangleF(New PointF(0, top), size2)
            ff2.Font = MemoEdit2.Font
            ff2.Text = MemoEdit2.Text
            e.Graph.DrawBrick(ff2)

            printingsystem.InsertPageBreak(top)
        End If
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        Close()
    End Sub

End Class
