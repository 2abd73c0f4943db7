Imports System.Windows.Forms
Imports System.Drawing.Printing

Public Class MyPrintPreviewDialog

   Inherits Form

   ''' <summary>
   ''' The dialog starts at CLOSE, and in this file only butPrint_Click changes it (to PRINT), so
   ''' any other way of closing leaves CLOSE as the reported action.
   ''' </summary>
   Public Enum ActionValue
      [CLOSE]
      PRINT
      SETUP
   End Enum

   Public Delegate Sub SetupEventHandler(ByVal sender As Object)
   Private m_action As ActionValue = ActionValue.CLOSE
   ''' <summary>
   ''' butSetup_Click raises this and then rebuilds the preview, so a handler can change the
   ''' document's settings and have the new preview show them.
   ''' </summary>
   Public Event Setup As SetupEventHandler

   ' This tells you what the last user action was in the preview dialog
   Public ReadOnly Property Action() As ActionValue
      Get
         Return m_action
      End Get
   End Property
   Private WithEvents m_document As PrintDocument
   Public Property Document() As PrintDocument
      Get
         Return m_document
      End Get
      Set(ByVal Value As PrintDocument)
         m_document = Value
      End Set
   End Property

   ''' <summary>
   ''' Page count for the current preview, incremented once per PrintPage during rendering and reset
   ''' to zero on each rebuild; the Next button's state is derived from it.
   ''' </summary>
   Private m_numPages As Integer

   Private Sub InitializePrintPreviewControl()
      ' Any earlier control is removed and disposed; errors are ignored so the rebuild always
      ' continues to create a new one.
      Try
         Panel2.Controls.Remove(previewControl)
         previewControl.Dispose()
      Catch ex As Exception
      End Try

      ' A fresh control gives a new rendering pass, which recounts pages from the reset
      ' m_numPages.
      previewControl = New PrintPreviewControl
      previewControl.Location = New System.Drawing.Point(88, 80)
      previewControl.Name = "PrintPreviewControl1"
      previewControl.Dock = DockStyle.Fill
      previewControl.AutoZoom = True
      previewControl.Size = New System.Drawing.Size(608, 667)
      previewControl.TabIndex = 0

      ' Document must be set before the form loads or Setup is raised; assigning it later does not
      ' reach the current preview.
      ' Under Mono the preview renders only through a controller it sets itself, which it skips
      ' when an earlier job left a status-dialog controller on the document.
      m_document.PrintController = New StandardPrintController
      previewControl.Document = m_document
      previewControl.UseAntiAlias = True
      previewControl.StartPage = 0
      butPrevious.Enabled = False
      butNext.Enabled = True
      m_numPages = 0

      ' Add the control...
      Panel2.Controls.Add(previewControl)
   End Sub

   Private Sub m_document_EndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles m_document.EndPrint
      ' EndPrint follows the last rendered page, so with zero or one page there is nothing after
      ' page one; with three pages Next stays enabled.
      If m_numPages <= 1 Then
         butNext.Enabled = False
      Else
         butNext.Enabled = True
      End If
   End Sub

   Private Sub docToPrint_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles m_document.PrintPage
      m_numPages += 1
   End Sub


   Private Sub MyPrintPreviewDialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
      InitializePrintPreviewControl()
   End Sub

   Private Sub butNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butNext.Click
      Dim oldpage As Integer = Me.previewControl.StartPage
      ' No upper bound is checked here; StartPageChanged disables Next once the last page is
      ' reached.
      Me.previewControl.StartPage += 1
   End Sub

   Private Sub butPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPrevious.Click
      If Me.previewControl.StartPage > 0 Then Me.previewControl.StartPage -= 1
   End Sub

   Private Sub previewControl_StartPageChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles previewControl.StartPageChanged
      ' StartPage is zero-based: with 3 pages, StartPage 2 gives 2 + 1 = 3, so Next is disabled.
      If Me.previewControl.StartPage + 1 = m_numPages Then
         butNext.Enabled = False
      Else
         butNext.Enabled = True
      End If
      If Me.previewControl.StartPage = 0 Then
         butPrevious.Enabled = False
      Else
         butPrevious.Enabled = True
      End If
   End Sub

   Private Sub butZoom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butZoom.Click
      Me.previewControl.AutoZoom = Not Me.previewControl.AutoZoom
      ' Turning AutoZoom off resets the scale to 1, which is 100%.
      If Not Me.previewControl.AutoZoom Then Me.previewControl.Zoom = 1
   End Sub

   Private Sub butPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPrint.Click
      ' The caller reads both DialogResult OK and Action PRINT to know that printing was
      ' requested.
      m_action = ActionValue.PRINT
      Me.DialogResult = Windows.Forms.DialogResult.OK
      Me.Close()
   End Sub

   Private Sub butSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSetup.Click
      ' Handlers run to completion before the preview is rebuilt with the document's updated
      ' settings.
      RaiseEvent Setup(Me)
      InitializePrintPreviewControl()
   End Sub


End Class
