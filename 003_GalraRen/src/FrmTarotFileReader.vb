' A rich-text editor window for writing, opening, saving, printing and reusing tarot reading text.
' The visible RichTextBox1 holds the working document, while strTarotFileName1,
' isTarotFileName1Filled and isTarotFileName1Opened record which file that text belongs to, and
' SaveInfoToFile writes the text as RTF through a temporary RichTextBox. The Save button and Save
' menu item act as a dirty flag: any text change enables them, and a successful save or an
' empty-save attempt disables them. Many menu items only call PerformClick on a toolbar button, so
' the button handler holds the logic. Printing runs BeginPrint, then PrintPage once per page, then
' EndPrint, with m_nFirstCharOnPage carrying the position from page to page.
Option Strict On
Imports System.Windows.Forms
Imports System
Imports System.Drawing
Imports System.Data
Imports System.IO
Imports System.Math
Imports System.Random
Imports System.Media
Imports System.ComponentModel.ByteConverter
Imports System.Type
Imports System.Text.Encoding
Imports System.Text.UnicodeEncoding
Imports System.Web.Mail
Imports Microsoft.Win32
Imports Microsoft.VisualBasic
Imports quarodor

Partial Public Class FrmTarotFileReader
    'Extra variable
    Dim m_nFirstCharOnPage As Integer
    ''' <summary>
    ''' Guard for the Activated handler: after BringNavWindowInFront has run once, it is not called
    ''' again until Deactivate clears the flag.
    ''' </summary>
    Public isNavWindowInFront As Boolean = False

    ''' <summary>
    ''' Disposes each toolbar image before its button and sets the image to Nothing, so no button
    ''' keeps a reference to a disposed bitmap. It then disposes the strips, dialogs, text box and
    ''' icon, and finally passes the form to DisposeAllFormControls. Every button from 1 to 11 and
    ''' the form itself must have an image or icon set, because Dispose is called on them without a
    ''' check. The fields are set to Nothing afterwards, so the method can run only once per form
    ''' instance.
    ''' </summary>
    Public Sub ReleaseAllControls()
        'Dispose graphics, resources, and other Disposable controls.
        ToolStripButton1.Image.Dispose()
        ToolStripButton2.Image.Dispose()
        ToolStripButton3.Image.Dispose()
        ToolStripButton4.Image.Dispose()
        ToolStripButton5.Image.Dispose()
        ToolStripButton6.Image.Dispose()
        ToolStripButton7.Image.Dispose()
        ToolStripButton8.Image.Dispose()
        ToolStripButton9.Image.Dispose()
        ToolStripButton10.Image.Dispose()
        ToolStripButton11.Image.Dispose()
        ToolStripButton1.Image = Nothing
        ToolStripButton2.Image = Nothing
        ToolStripButton3.Image = Nothing
        ToolStripButton4.Image = Nothing
        ToolStripButton5.Image = Nothing
        ToolStripButton6.Image = Nothing
        ToolStripButton7.Image = Nothing
        ToolStripButton8.Image = Nothing
        ToolStripButton9.Image = Nothing
        ToolStripButton10.Image = Nothing
        ToolStripButton11.Image = Nothing
        ToolStripButton1.Dispose()
        ToolStripButton2.Dispose()
        ToolStripButton3.Dispose()
        ToolStripButton4.Dispose()
        ToolStripButton5.Dispose()
        ToolStripButton6.Dispose()
        ToolStripButton7.Dispose()
        ToolStripButton8.Dispose()
        ToolStripButton9.Dispose()
        ToolStripButton10.Dispose()
        ToolStripButton11.Dispose()
        ' Each field is set to Nothing right after it is disposed, so DisposeAllFormControls runs
        ' only after these fields have been released.
        ToolStrip1.Dispose()
        ToolStrip1 = Nothing
        StatusStrip1.Dispose()
        StatusStrip1 = Nothing
        MenuStrip1.Dispose()
        MenuStrip1 = Nothing
        SaveFileDialog1.Dispose()
        SaveFileDialog1 = Nothing
        OpenFileDialog1.Dispose()
        OpenFileDialog1 = Nothing
        RichTextBox1.Text = "" : RichTextBox1.Dispose() : RichTextBox1 = Nothing
        Me.Icon.Dispose() : Me.Icon = Nothing
        DisposeAllFormControls(Me)
        ' Forces a collection so the released bitmaps and handles are reclaimed now rather than at
        ' some later collection.
        GC.Collect()
    End Sub

    Private Sub FrmTarotFileReader_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If Not (Me.isNavWindowInFront) Then
            BringNavWindowInFront()
            Me.isNavWindowInFront = True
        End If
    End Sub

    ''' <summary>
    ''' Resetting the guard lets the next activation bring the navigation window forward again.
    ''' </summary>
    Private Sub FrmTarotFileReader_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        Me.isNavWindowInFront = False
    End Sub


    ''' <summary>
    ''' The owner link is cleared before disposal, because WinForms disposes owned forms together
    ''' with their owner, and the navigation window must stay alive. Both this handler and
    ''' CloseTarotFileReaderWindow use the same steps in the same order, so a change to one should
    ''' also be made in the other.
    ''' </summary>
    Private Sub FrmTarotFileReader_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        FrmNavigationWindow.Owner = Nothing
        ReleaseAllControls()
        Me.Dispose()
        GC.Collect()
        ' Focus goes back to the navigation window only when its open flag is set. The reader's
        ' own flag is cleared afterwards, so later checks see this window as closed.
        If (IsNavigationWindowOpened) Then
            FrmNavigationWindow.Activate()
        End If
        IsFormTarotFileReaderOpened = False
        BringNavWindowInFront()
    End Sub

    ''' <summary>
    ''' Used by the Close menu item. It disposes the form directly, with the same steps as the
    ''' FormClosing handler.
    ''' </summary>
    Public Sub CloseTarotFileReaderWindow()
        FrmNavigationWindow.Owner = Nothing
        ReleaseAllControls()
        Me.Dispose()
        GC.Collect()
        If (IsNavigationWindowOpened) Then
            FrmNavigationWindow.Activate()
        End If
        IsFormTarotFileReaderOpened = False
        BringNavWindowInFront()
    End Sub

    Private Sub FrmTarotFileReader_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The flag is set first, before any layout work, so other code sees the reader as open
        ' while it loads.
        IsFormTarotFileReaderOpened = True
        'allow the richTextBoxEx1 to adapt its width to the main window resizing
        RichTextBox1.Top = ToolStrip1.Bottom + 1
        ' The box runs from one pixel under the toolbar to 65 pixels above the status strip's top,
        ' and is 10 pixels narrower than the window. For example, an 800-pixel-wide form gives a
        ' 790-pixel-wide box. Resize repeats the same numbers.
        RichTextBox1.Height = StatusStrip1.Top - 65
        RichTextBox1.Width = Me.Width - 10
        RichTextBox1.Left = 0

        RichTextBox1.Font = New System.Drawing.Font("Verdana", 9.0F)
        ' The preview dialog is set up in code, and its starting client area is 400 by 300.
        PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        PrintPreviewDialog1.Document = PrintDocument1
        PrintPreviewDialog1.Enabled = True
        PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        PrintPreviewDialog1.Visible = False
        ' The print, preview and page setup dialogs all share PrintDocument1, so a paper or margin
        ' choice made in page setup also applies to preview and to direct printing.
        Me.PrintDialog1.Document = PrintDocument1
        RichTextBox1.Name = "richTextBoxEx1"
        RichTextBox1.TabIndex = 0
        PageSetupDialog1.Document = PrintDocument1
        Dim PaperSizeChoice As System.Drawing.Printing.PaperSize
        Dim i As Integer
        ' If the printer lists several A4 entries, the last one wins. If it lists none, the
        ' printer's default size is kept. With no printer at all, PaperSizes throws
        ' InvalidPrinterException, so there is nothing to choose.
        If PrintDocument1.PrinterSettings.IsValid Then
            For i = 0 To PrintDocument1.PrinterSettings.PaperSizes.Count - 1
                If PrintDocument1.PrinterSettings.PaperSizes(i).Kind = Printing.PaperKind.A4 Then
                    PaperSizeChoice = PrintDocument1.PrinterSettings.PaperSizes(i)
                    PrintDocument1.DefaultPageSettings.PaperSize = PaperSizeChoice
                    PageSetupDialog1.PageSettings.PaperSize = PaperSizeChoice
                End If
            Next
        End If
        ' Puts the caret at the start and moves focus into the box, so typing can begin at once.
        RichTextBox1.Select(0, 0)
        RichTextBox1.Select()
    End Sub


    'this module is used for resizing the richtextbox along with the change fo the form size
    Private Sub FrmTarotFileReader_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        'allow the richTextBoxEx1 to adapt its width to the main window resizing
        RichTextBox1.Top = ToolStrip1.Bottom + 1
        ' Left is not recalculated here because Load fixes it at 0. For example, when the status
        ' strip's Top is 500, the box height is 435.
        RichTextBox1.Height = StatusStrip1.Top - 65
        RichTextBox1.Width = Me.Width - 10
    End Sub

    Private Sub CloseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseToolStripMenuItem.Click
        CloseTarotFileReaderWindow()
    End Sub

    Private Sub ToolStripMenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem6.Click
        ' Clearing raises TextChanged, which re-enables Save, but the Save handler still refuses
        ' empty text.
        RichTextBox1.Text = ""
    End Sub


    ''' <summary>
    ''' Starts an unsaved document: the generated name is marked as filled but not opened. That name
    ''' has no folder, so the first Save normally finds no file there and shows the Save dialog with
    ''' the generated name filled in.
    ''' </summary>
    Public Sub CreateNewFile()
        strTarotFileName1 = GenerateNewFilename()
        isTarotFileName1Filled = True
        isTarotFileName1Opened = False
        Me.Text = strDefaultFileReaderTitle & " - " & strTarotFileName1
        RichTextBox1.Clear()
    End Sub

    ''' <summary>
    ''' For example, 14:05:09 gives "Quarodor -Time 14-5-9 PM -Date " followed by the long date in
    ''' the current culture. Hours use the 24-hour clock and are not padded, and no extension is
    ''' added. Two calls within the same second give the same name.
    ''' </summary>
    Public Function GenerateNewFilename() As String
        Dim CurrentDT As DateTime = DateTime.Now
        Dim strFNametemp As String
        Dim CTime As TimeSpan = CurrentDT.TimeOfDay
        ' Only the AM/PM suffix depends on the hour, and the hour itself stays in 0-23. For
        ' example, 00:30:00 gives "Time 0-30-0 AM".
        If CTime.Hours < 12 Then
            strFNametemp = "Time " & CTime.Hours & "-" & CTime.Minutes & "-" & CTime.Seconds & " AM"
        Else
            strFNametemp = "Time " & CTime.Hours & "-" & CTime.Minutes & "-" & CTime.Seconds & " PM"
        End If
        strFNametemp = strFNametemp & " -Date " & CurrentDT.ToLongDateString
        Return "Quarodor -" & strFNametemp
    End Function

    ''' <summary>
    ''' Joins the name to the user's Documents folder through AddPathSep. An empty name gives an
    ''' empty string rather than the bare folder. A Nothing argument throws on Length.
    ''' </summary>
    Public Function AttachFileToDefaultPath(ByVal strFilename As String) As String
        If strFilename.Length <= 0 Then
            Return ""
        End If
        Dim strFullFilenamePath As String
        strFullFilenamePath = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        strFullFilenamePath = AddPathSep(strFullFilenamePath)
        strFullFilenamePath = strFullFilenamePath & strFilename
        Return strFullFilenamePath
    End Function

    ''' <summary>
    ''' The New menu item forwards to the toolbar New button.
    ''' </summary>
    Private Sub ToolStripMenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem4.Click
        ToolStripButton5.PerformClick()
    End Sub

    ''' <summary>
    ''' Writes the given plain text as RTF. The text goes through a temporary RichTextBox, so fonts
    ''' from the visible box are not carried into the file. There are three paths. A forced save
    ''' always shows the dialog. Without a force, a missing file shows the dialog, and an existing
    ''' file is overwritten without asking. On every path the Save controls are disabled and the
    ''' title is updated only when text was actually written.
    ''' </summary>
    Public Function SaveInfoToFile(ByVal strInfotoSave As String, ByVal IsForceSaveNewFile As Boolean) As Boolean
        Dim RTB1 As New RichTextBox
        ' A missing name is replaced by a generated one, so the dialog always has something to
        ' suggest. A Nothing value would throw on Length here.
        If strTarotFileName1.Length <= 0 Then
            strTarotFileName1 = GenerateNewFilename()
            isTarotFileName1Filled = True
        End If
        If Not (IsForceSaveNewFile) Then
            ' The path is checked as stored. A generated name has no folder, so it is looked up
            ' relative to the current directory.
            If IO.File.Exists(strTarotFileName1) = False Then
                SaveFileDialog1.FileName = strTarotFileName1
                SaveFileDialog1.InitialDirectory = System.Environment.GetFolderPath(System.Environment.SpecialFolder.MyDocuments)
                If SaveFileDialog1.ShowDialog() <> DialogResult.OK Then
                    RTB1.Dispose()
                    Exit Function
                End If
                ' The path chosen in the dialog replaces the generated name for all later saves.
                strTarotFileName1 = SaveFileDialog1.FileName
                isTarotFileName1Filled = True
                RTB1.Text = strInfotoSave
                ' This runs before the length check. The Save button only passes non-empty text.
                IO.File.Delete(strTarotFileName1)
                If RTB1.TextLength > 0 Then
                    If strTarotFileName1.Length > 0 Then
                        RTB1.SaveFile(strTarotFileName1, RichTextBoxStreamType.RichText)
                        ' Disabling both Save controls marks the document as clean until the next
                        ' TextChanged.
                        ToolStripButton2.Enabled = False
                        ToolStripMenuItem2.Enabled = False
                        Me.Text = strDefaultFileReaderTitle & " - " & strTarotFileName1
                    End If
                End If
            Else
                ' The file already exists, so it is overwritten directly with no dialog and no
                ' confirmation.
                RTB1.Text = strInfotoSave
                If isTarotFileName1Filled Then
                    If RTB1.TextLength > 0 Then
                        If strTarotFileName1.Length > 0 Then
                            RTB1.SaveFile(strTarotFileName1, RichTextBoxStreamType.RichText)
                            ToolStripButton2.Enabled = False
                            ToolStripMenuItem2.Enabled = False
                            Me.Text = strDefaultFileReaderTitle & " - " & strTarotFileName1
                        End If
                    End If
                End If
            End If
        Else
            ' Save As always asks for a path. The title set here stays on the reused
            ' SaveFileDialog1, so later ordinary saves show it too.
            SaveFileDialog1.FileName = strTarotFileName1
            SaveFileDialog1.Title = "Saving the information to another file."
            SaveFileDialog1.InitialDirectory = System.Environment.GetFolderPath(System.Environment.SpecialFolder.MyDocuments)
            If SaveFileDialog1.ShowDialog() <> DialogResult.OK Then
                RTB1.Dispose()
                Exit Function
            End If
            strTarotFileName1 = SaveFileDialog1.FileName
            isTarotFileName1Filled = True
            RTB1.Text = strInfotoSave
            If RTB1.TextLength > 0 Then
                If strTarotFileName1.Length > 0 Then
                    Try
                        ' A failed delete is swallowed, and SaveFile then tries to overwrite the
                        ' file anyway.
                        If IO.File.Exists(strTarotFileName1) Then
                            IO.File.Delete(strTarotFileName1)
                        End If
                    Catch ex As Exception
                    End Try
                    RTB1.SaveFile(strTarotFileName1, RichTextBoxStreamType.RichText)
                    ToolStripButton2.Enabled = False
                    ToolStripMenuItem2.Enabled = False
                    Me.Text = strDefaultFileReaderTitle & " - " & strTarotFileName1
                End If
            End If
        End If
        ' The cancel paths dispose the temporary box before Exit Function, so this line only
        ' covers the paths that reach the end.
        RTB1.Dispose()
        RTB1 = Nothing
        GC.Collect()
    End Function

    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        ToolStripButton2.PerformClick()
    End Sub

    Private Sub RichTextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RichTextBox1.KeyDown
        ' Modifiers must equal Control exactly, so Ctrl+Shift+S does not save. The shortcut also
        ' does nothing while Save is disabled, meaning the document is unchanged.
        If e.KeyCode = System.Windows.Forms.Keys.S AndAlso e.Modifiers = Keys.Control Then
            If ToolStripButton2.Enabled Then : ToolStripButton2.PerformClick() : End If
        End If
    End Sub

    ''' <summary>
    ''' Changes made in code raise this as well, such as LoadFile, setting Text or inserting stored
    ''' data, so those also mark the document as changed.
    ''' </summary>
    Private Sub RichTextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RichTextBox1.TextChanged
        If ToolStripButton2.Enabled = False Then
            ToolStripButton2.Enabled = True
        End If
        If ToolStripMenuItem2.Enabled = False Then
            ToolStripMenuItem2.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Empty text turns the Save controls off and shows a warning instead of writing a file.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        If RichTextBox1.TextLength > 0 Then
            SaveInfoToFile(RichTextBox1.Text, False)
        Else
            ToolStripButton2.Enabled = False
            ToolStripMenuItem2.Enabled = False
            MsgBox("There's nothing to save, please put information/data in the text field and then retry.", MsgBoxStyle.Exclamation, "Quarodor Oracle Tarot file reader")
        End If
    End Sub

    ''' <summary>
    ''' Save is enabled even though the new document is empty. Pressing it before typing therefore
    ''' shows the nothing-to-save warning.
    ''' </summary>
    Public Sub CreateNewFileAndSetWindow()
        CreateNewFile()
        If ToolStripButton2.Enabled = False Then
            ToolStripButton2.Enabled = True
        End If
        If ToolStripMenuItem2.Enabled = False Then
            ToolStripMenuItem2.Enabled = True
        End If
    End Sub

    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        CreateNewFileAndSetWindow()
    End Sub

    Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
        ToolStripButton3.PerformClick()
    End Sub

    ''' <summary>
    ''' Save As passes the text even when it is empty. The dialog is still shown, but nothing is
    ''' written for empty text.
    ''' </summary>
    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        SaveInfoToFile(RichTextBox1.Text, True)
    End Sub

    ''' <summary>
    ''' Forgets the current file and puts placeholder text in the box. A later Save writes that
    ''' placeholder under a newly generated name.
    ''' </summary>
    Private Sub ToolStripMenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem5.Click
        isTarotFileName1Filled = False
        isTarotFileName1Opened = False
        strTarotFileName1 = ""
        Me.Text = strDefaultFileReaderTitle
        RichTextBox1.Text = "Read saved Quarodor Tarot files"
    End Sub

    Private Sub AboutQuarodorTarotFileReaderToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutQuarodorTarotFileReaderToolStripMenuItem.Click
        Dim newAPP As New AboutBox1()
        newAPP.ShowDialog()
        BringNavWindowInFront()
    End Sub

    ''' <summary>
    ''' LoadFile with only a path expects RTF, so any other content throws, and the message is shown
    ''' with the file state left unchanged. After a successful load, the whole text is reset to
    ''' Verdana 9, which replaces any fonts stored in the file.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        OpenFileDialog1.InitialDirectory = System.Environment.GetFolderPath(System.Environment.SpecialFolder.MyDocuments)
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            Try
                RichTextBox1.LoadFile(OpenFileDialog1.FileName)
            Catch ex As Exception
                MsgBox("The file cannot be opened, verify if this is an .rtf or .edmarry file", MsgBoxStyle.Critical, "Error")
                Exit Sub
            End Try
            RichTextBox1.SelectAll()
            RichTextBox1.SelectionFont = New Font("Verdana", 9.0F)
            RichTextBox1.DeselectAll()
            ' The file state is updated only after the load succeeds, so a failed open keeps the
            ' previous file name.
            strTarotFileName1 = OpenFileDialog1.FileName
            isTarotFileName1Filled = True
            isTarotFileName1Opened = True
            Me.Text = strDefaultFileReaderTitle & " - " & strTarotFileName1
        End If
    End Sub

    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        ToolStripButton1.PerformClick()
    End Sub

    ''' <summary>
    ''' Stored text is appended after a line of asterisks set off by blank lines when the box
    ''' already has text. When the box is empty, the stored text replaces its contents. When nothing
    ''' is stored, the box is left unchanged.
    ''' </summary>
    Private Sub ToolStripButton10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton10.Click
        If IsTarotInformationStorageFilled Then
            If RichTextBox1.Text.Length > 0 Then
                RichTextBox1.AppendText(ControlChars.NewLine & ControlChars.NewLine & "***************" & ControlChars.NewLine & ControlChars.NewLine & strTarotInformationStorage)
            Else
                RichTextBox1.Text = strTarotInformationStorage
            End If
        End If
    End Sub

    Private Sub ToolStripMenuItem12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem12.Click
        RichTextBox1.SelectAll()
    End Sub

    ''' <summary>
    ''' Leaves the whole text selected after copying it to the system clipboard.
    ''' </summary>
    Private Sub ToolStripMenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem7.Click
        RichTextBox1.SelectAll()
        RichTextBox1.Copy()
    End Sub

    Private Sub ToolStripMenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem8.Click
        RichTextBox1.Paste()
    End Sub

    Private Sub ToolStripMenuItem13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem13.Click
        ' The selection length is clipped at the end of the text, so this only moves the caret to
        ' the end, and the paste appends instead of replacing anything.
        RichTextBox1.Select(RichTextBox1.TextLength, 1)
        RichTextBox1.Paste()
    End Sub

    Private Sub ToolStripMenuItem14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem14.Click
        RichTextBox1.Undo()
    End Sub

    Private Sub ToolStripMenuItem15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem15.Click
        RichTextBox1.Redo()
    End Sub

    Private Sub ToolStripMenuItem16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem16.Click
        RichTextBox1.Cut()
    End Sub

    Private Sub ToolStripMenuItem17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem17.Click
        RichTextBox1.Copy()
    End Sub


    Private Sub InsertStoredTarotDataToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertStoredTarotDataToolStripMenuItem.Click
        ToolStripButton10.PerformClick()
    End Sub

    ''' <summary>
    ''' Clears only the in-app storage, not the system clipboard. When nothing is stored, no message
    ''' appears.
    ''' </summary>
    Private Sub PurgeActiveTarotInformationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PurgeActiveTarotInformationToolStripMenuItem.Click
        If IsTarotInformationStorageFilled Then
            strTarotInformationStorage = ""
            IsTarotInformationStorageFilled = False
            MsgBox("Erased all backedup tarot information contained inside the Application Memory Clipboard.", MsgBoxStyle.Information, "Done")
        End If
    End Sub

    ''' <summary>
    ''' AppendText always adds at the end of the text, wherever the caret is.
    ''' </summary>
    Private Sub ToolStripButton11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton11.Click
        RichTextBox1.AppendText(STRPRODUCTINFO1)
    End Sub

    ''' <summary>
    ''' The check mark is kept in step with the WordWrap setting, so each click toggles both
    ''' together.
    ''' </summary>
    Private Sub EnableWordWrapToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnableWordWrapToolStripMenuItem.Click
        If EnableWordWrapToolStripMenuItem.Checked = False Then
            RichTextBox1.WordWrap = True
            EnableWordWrapToolStripMenuItem.Checked = True
        Else
            RichTextBox1.WordWrap = False
            EnableWordWrapToolStripMenuItem.Checked = False
        End If
    End Sub

    Private Sub ToolStripButton9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton9.Click
        ' The email form is created and shown modally only when its open flag is false. Otherwise
        ' the click does nothing.
        If (IsFrmEmailMeOpened = False) Then
            FrmEmailMeOpenedWindow = New FrmEmailMe()
            FrmEmailMeOpenedWindow.ShowDialog()
            BringNavWindowInFront()
        End If
    End Sub


    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        RichTextBox1.Cut()
    End Sub

    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click
        RichTextBox1.Copy()
    End Sub

    Private Sub ToolStripButton8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton8.Click
        RichTextBox1.Paste()
    End Sub

    Private Sub ToolStripMenuItem19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem19.Click
        PageSetupDialog1.ShowDialog()
        BringNavWindowInFront()
    End Sub

    Private Sub ToolStripMenuItem11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem11.Click
        ' Print runs only when the preview dialog closes with OK. Rendering the preview already
        ' runs the print events once.
        If PrintPreviewDialog1.ShowDialog() = DialogResult.OK Then
            PrintDocument1.Print()
        End If
        BringNavWindowInFront()
    End Sub

    Private Sub ToolStripMenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem10.Click
        ' Sends the document straight to the default or configured printer, with no printer
        ' dialog.
        PrintDocument1.Print()
    End Sub

    ''' <summary>
    ''' Each print or preview run starts here, so a second run begins again at character 0.
    ''' </summary>
    Private Sub PrintDocument1_BeginPrint(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
        m_nFirstCharOnPage = 0      ' Start at the beginning of the text
    End Sub

    ''' <summary>
    ''' FormatRange returns the first character that did not fit on this page, and that becomes the
    ''' start of the next page. For example, with 5000 characters and 1800 fitting on a page, pages
    ''' begin at 0, 1800 and 3600, and the third call returns 5000, which ends the job. A blue
    ''' rectangle is drawn around the margins on every page.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        e.Graphics.DrawRectangle(Pens.Blue, e.MarginBounds)
        ' Format the contents of the page and determine how many characters to be printed for the next page 
        m_nFirstCharOnPage = RichTextBox1.FormatRange(False, e, m_nFirstCharOnPage, RichTextBox1.TextLength)

        ' check if there are more pages after the ones printed. 
        ' Property to set to control the print controller if printing is more than one page. 
        If m_nFirstCharOnPage < RichTextBox1.TextLength Then
            e.HasMorePages = True
        Else
            e.HasMorePages = False
        End If

    End Sub

    Private Sub PrintDocument1_EndPrint(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.EndPrint
        ' Empty the format cache from the buffer of this RichTextBoxEx
        RichTextBox1.FormatRangeDone()
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        PrintDocument1.Print()
    End Sub

    ''' <summary>
    ''' Copies only the plain Text into in-app storage, not the system clipboard, so formatting is
    ''' lost when it is inserted back.
    ''' </summary>
    Private Sub CopyAllInformationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyAllInformationToolStripMenuItem.Click
        strTarotInformationStorage = RichTextBox1.Text
        IsTarotInformationStorageFilled = True
        MessageBox.Show("All the text was copied successfully into the Applications Memory Clipboard!", "Text copied to Application Memory", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
    End Sub

    Private Sub ToolStripMenuItem20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem20.Click
        helpfunctions.ShowQuarodorFullHelpFile(Me)
    End Sub

    Private Sub GetTarotCardsQuarodorCompatibleListToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetTarotCardsQuarodorCompatibleListToolStripMenuItem.Click
        ' The new file is created first because that step clears the box. The card listing is then
        ' set as the text, and TextChanged leaves Save enabled.
        CreateNewFileAndSetWindow()
        RichTextBox1.Text = TarotCards.GetQuarodorCompatibleTarotCardListing()
    End Sub

    ''' <summary>
    ''' The toolbar button forwards to the card-listing menu item, which holds the logic.
    ''' </summary>
    Private Sub ToolStripButton12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton12.Click
        GetTarotCardsQuarodorCompatibleListToolStripMenuItem.PerformClick()
    End Sub
End Class
