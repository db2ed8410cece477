' Saves and restores the OneClickHelp window's position and width, moves a shared set of labels
' and inputs onto whichever tab is clicked, and fills the CSS and help-format combo boxes.
' Controls such as txtProjectPath, lblChmCaption and chkOpenHelp are single instances that several
' tabs reuse, so each tab click moves them onto the active page and places them through
' SetControlPosition and tableControlPosition. The file and folder pickers write their result into
' txtFileFolder or txtProjectPath, which the tab layout then shows on the active page.
' FormParameters points Wrapper.ProjectFile at ConfigFile while it works and always puts the
' previous value back.
Imports System.IO
Imports EvlevikRetail.Common.Logger
Imports EvlevikRetail.Common
Imports Microsoft.VisualBasic
Imports System.Data.OleDb
Imports System.Windows.Forms.TabPage
Imports System.Web

Partial Public Class OneClickHelp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Before saving or loading, ConfigFile is backed up to ConfigFile.old and both files are set
    ''' to Normal attributes. Wrapper.ProjectFile is restored in Finally, so the swap is undone even
    ''' when the wrapped exception is rethrown.
    ''' </summary>
    Private Sub FormParameters(ByVal parameter As FormOptions)
        Dim previousProjectFile As String = Wrapper.ProjectFile

        Wrapper.ProjectFile = ConfigFile
        Try
            ' Any earlier backup is deleted first, so the copy never meets an existing target.
            If File.Exists(ConfigFile & ".old") Then EvlevikRetail.Common.IO.FilesAndDir.FileDelete(ConfigFile & ".old", "")
            EvlevikRetail.Common.IO.FilesAndDir.CopyFile(ConfigFile, ConfigFile & ".old", False)

            File.SetAttributes(ConfigFile & ".old", FileAttributes.Normal)
            File.SetAttributes(ConfigFile, FileAttributes.Normal)

            Select Case parameter
                Case FormOptions.Save
                    ' Only Top, Left, Width and TopMost are stored. Height is neither saved nor
                    ' restored here.
                    app.Save("OneclickHelpTop", Me.Top.ToString)
                    app.Save("OneclickHelpLeft", Me.Left.ToString)
                    app.Save("OneclickHelpWidth", Me.Width.ToString)
                    app.Save("OneclickHelpTopMost", Me.TopMost)
                Case FormOptions.Load
                    Try
                        ' Each value is restored in its own Try, so a missing or bad Top still
                        ' lets Left and Width load. Negative coordinates are clamped, so a saved
                        ' Top of -8 becomes 0.
                        Me.Top = app.OneclickHelpTop
                        If Me.Top < 0 Then Me.Top = 0
                    Catch ex As Exception
                        Me.Top = 0
                    End Try
                    Try
                        Me.Left = app.OneclickHelpLeft
                        If Me.Left < 0 Then Me.Left = 0
                    Catch ex As Exception
                        Me.Left = 0
                    End Try
                    Try
                        Dim w As Integer = Screen.PrimaryScreen.Bounds.Width
                        ' A saved width is kept only if it lies between 606 and the primary screen
                        ' width. For example, 2000 on a 1920-wide screen, or 500, falls back to
                        ' meWidthMin. When no width is saved, the form's current width goes
                        ' through the same check.
                        If Not (app.OneclickHelpWidth Is Nothing) Then Me.Width = app.OneclickHelpWidth
                        If Me.Width > w OrElse Me.Width < 606 Then Me.Width = meWidthMin
                    Catch ex As Exception
                        Me.Width = meWidthMin
                    End Try
            End Select

        Catch ex As Exception
            ' The original exception goes into the message text through FixIt.ErrorDetails,
            ' together with the method name and the parameter value. It is not attached as
            ' InnerException.
            Throw New Exception(hT("ErrorIn") & System.Reflection.MethodBase.GetCurrentMethod().Name & " " & hT("TTFormParameters") + vbCrLf + hT("ErrorsDetails") & vbCrLf & "parameter = " + parameter.ToString + vbCrLf + FixIt.ErrorDetails(ex))
        Finally
            Wrapper.ProjectFile = previousProjectFile
        End Try
    End Sub

    ''' <summary>
    ''' This does nothing until Common.IsMeLoad is set. A control has only one parent, so
    ''' Controls.Add moves each shared control off the tab it was on before, and every case must add
    ''' back each control it shows. Labels take slot n and their inputs slot n+6; for example,
    ''' lblFolderName goes to 3 and txtFolderName to 9.
    ''' </summary>
    Private Sub tcProgramms_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tcProgramms.Click
        If Not Common.IsMeLoad Then Exit Sub
        Try
            Select Case tcProgramms.TabPages(tcProgramms.SelectedIndex).Name
                Case "tpWord2Help"
                    tpWord2Help.Controls.Add(lblFileFolder)
                    SetControlPosition(lblFileFolder, 0)
                    tpWord2Help.Controls.Add(txtFileFolder)
                    SetControlPosition(txtFileFolder, 6)
                    ' The same text box holds a Word file on this tab and a CHM file on the two
                    ' CHM tabs, so its tooltip key is reset on each switch.
                    txtFileFolder.Tip = hT("TTtxtFileFolder")

                    tpWord2Help.Controls.Add(lblChmCaption)
                    SetControlPosition(lblChmCaption, 1)
                    tpWord2Help.Controls.Add(txtChmCaption)
                    SetControlPosition(txtChmCaption, 7)

                    tpWord2Help.Controls.Add(lblProjectPath)
                    SetControlPosition(lblProjectPath, 2)
                    tpWord2Help.Controls.Add(txtProjectPath)
                    SetControlPosition(txtProjectPath, 8)

                    tpWord2Help.Controls.Add(lblFolderName)
                    SetControlPosition(lblFolderName, 3)
                    tpWord2Help.Controls.Add(txtFolderName)
                    SetControlPosition(txtFolderName, 9)

                    tpWord2Help.Controls.Add(lblChmHxs)
                    SetControlPosition(lblChmHxs, 5)
                    tpWord2Help.Controls.Add(cmbHelpFormat)
                    SetControlPosition(cmbHelpFormat, 11)

                    tpWord2Help.Controls.Add(lblOpenHelp)
                    SetControlPosition(lblOpenHelp, 12)
                    tpWord2Help.Controls.Add(chkOpenHelp)
                    SetControlPosition(chkOpenHelp, 13)

                    tpWord2Help.BackColor = SystemColors.Control

                ' On this tab slot 1 stays empty and the caption pair moves down to slots 4 and
                ' 10, below the navigation-images pair.
                Case "tpDirs2Help"
                    tpDirs2Help.Controls.Add(lblProjectPath)
                    tpDirs2Help.Controls.Add(txtProjectPath)
                    SetControlPosition(lblProjectPath, 0)
                    SetControlPosition(txtProjectPath, 6)
                    txtProjectPath.Focus()

                    tpDirs2Help.Controls.Add(lblNavigationImages)
                    tpDirs2Help.Controls.Add(txtNavigationImages)
                    SetControlPosition(lblNavigationImages, 2)
                    SetControlPosition(txtNavigationImages, 8)

                    tpDirs2Help.Controls.Add(lblFolderName)
                    tpDirs2Help.Controls.Add(txtFolderName)
                    SetControlPosition(lblFolderName, 3)
                    SetControlPosition(txtFolderName, 9)

                    tpDirs2Help.Controls.Add(lblChmCaption)
                    tpDirs2Help.Controls.Add(txtChmCaption)
                    SetControlPosition(lblChmCaption, 4)
                    SetControlPosition(txtChmCaption, 10)

                    tpDirs2Help.Controls.Add(lblChmHxs)
                    tpDirs2Help.Controls.Add(cmbHelpFormat)
                    SetControlPosition(cmbHelpFormat, 11)
                    SetControlPosition(lblChmHxs, 5)

                    tpDirs2Help.Controls.Add(lblOpenHelp)
                    SetControlPosition(lblOpenHelp, 12)
                    tpDirs2Help.Controls.Add(chkOpenHelp)
                    SetControlPosition(chkOpenHelp, 13)

                    tpDirs2Help.BackColor = SystemColors.Control

                ' This tab and tpChm2Word use the same two pairs of controls in the same slots.
                ' Only the tooltip is shared with the Word tab's text box.
                Case "tpDeCompilation"
                    tpDeCompilation.Controls.Add(lblChmFile)
                    SetControlPosition(lblChmFile, 0)
                    tpDeCompilation.Controls.Add(txtFileFolder)
                    SetControlPosition(txtFileFolder, 6)
                    txtFileFolder.Focus()
                    txtFileFolder.Tip = hT("TTtxtFileFolder1")

                    tpDeCompilation.Controls.Add(lblProjectPath)
                    SetControlPosition(lblProjectPath, 1)
                    tpDeCompilation.Controls.Add(txtProjectPath)
                    SetControlPosition(txtProjectPath, 7)

                    tpDeCompilation.BackColor = SystemColors.Control

                Case "tpChm2Word"
                    tpChm2Word.Controls.Add(lblChmFile)
                    SetControlPosition(lblChmFile, 0)
                    tpChm2Word.Controls.Add(txtFileFolder)
                    SetControlPosition(txtFileFolder, 6)
                    txtFileFolder.Focus()
                    txtFileFolder.Tip = hT("TTtxtFileFolder1")

                    tpChm2Word.Controls.Add(lblProjectPath)
                    SetControlPosition(lblProjectPath, 1)
                    tpChm2Word.Controls.Add(txtProjectPath)
                    SetControlPosition(txtProjectPath, 7)

                    ' lblOpenWordFile is placed by the form's AutoScaleDimensions.Height. A value
                    ' of 13 or 96 gives (7, 104) and 16 or 120 gives (10, 128). The other listed
                    ' values leave its location unchanged. Unlike the other cases, this one does
                    ' not set the tab's BackColor.
                    txtRegexFile.Width = txtFileFolder.Width
                    Select Case Me.AutoScaleDimensions.Height
                        Case 13, 96
                            lblOpenWordFile.Location = New Point(7, 104)
                        Case 16, 120
                            lblOpenWordFile.Location = New Point(10, 128)
                        Case 20, 144
                        Case 25
                        Case 200
                    End Select

                Case "tpCollection"
                    tpCollection.Controls.Add(lblProjectPath)
                    SetControlPosition(lblProjectPath, 0)
                    tpCollection.Controls.Add(txtProjectPath)
                    SetControlPosition(txtProjectPath, 6)
                    txtProjectPath.Focus()

                    tpCollection.Controls.Add(lblChmCaption)
                    SetControlPosition(lblChmCaption, 1)
                    tpCollection.Controls.Add(txtChmCaption)
                    SetControlPosition(txtChmCaption, 7)

                    tpCollection.Controls.Add(lblOpenHelp)
                    SetControlPosition(lblOpenHelp, 2)
                    ' Assigning Bottom and then OR-ing Left leaves the anchor as Bottom|Left. The
                    ' open-help row then follows the bottom edge of the tab when it resizes.
                    lblOpenHelp.Anchor = (AnchorStyles.Bottom)
                    lblOpenHelp.Anchor = lblOpenHelp.Anchor Or AnchorStyles.Left
                    tpCollection.Controls.Add(chkOpenHelp)
                    SetControlPosition(chkOpenHelp, 8)
                    chkOpenHelp.Anchor = (AnchorStyles.Bottom)
                    chkOpenHelp.Anchor = chkOpenHelp.Anchor Or AnchorStyles.Left
            End Select

            ' This sits outside the Select, so tpCollection gets its back color whichever tab was
            ' clicked.
            tpCollection.BackColor = SystemColors.Control

            ' The resize handler is called directly so that sizes are worked out again for the
            ' controls that just moved.
            Me.OneclickHelp_Resize("", Nothing)

        Catch ex As Exception
            Wrapper.ShowError("Error in tcProgramms_Click  - " & hT("tcProgramms") & vbCrLf & "Error details :" & vbCrLf & vbCrLf & FixIt.ErrorDetails(ex), Constants.MessageType.Error, True, False, True)
        Finally

            ' The tab page is focused even when the layout step fails.
            tcProgramms.TabPages(tcProgramms.SelectedIndex).Focus()
        End Try
    End Sub

    ''' <summary>
    ''' tableControlPosition(ind) must be a string "x y" separated by a single space. For example,
    ''' "7 30" gives Point(7, 30). If there is no second part or a part is not numeric, the indexing
    ''' or CInt throws.
    ''' </summary>
    Private Sub SetControlPosition(ByVal ctrl As Control, ByVal ind As Integer)
        Dim s As Array = Split(tableControlPosition(ind), " ")
        ctrl.Location = New Point(CInt(s(0)), CInt(s(1)))
    End Sub

    Private Sub btnLoadWordFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadWordFile.Click
        Dim myFileDlg As New OpenFileDialog()
        Try
            ' The first filter is labelled *.doc but also matches .docx and .rtf files.
            myFileDlg.Filter = "Word files (*.doc)|*.doc;*.docx;*.rtf|All files (*.*)|*.*"
            myFileDlg.RestoreDirectory = True
            If myFileDlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                txtFileFolder.Text = myFileDlg.FileName
            End If
        Catch ex As Exception
            Wrapper.ShowError(hTer("btnLoadWordFile_Click_1") + vbCrLf + "Error in btnLoadWordFile_Click  - " & hT("btnLoadWordFile") & vbCrLf & "Error details :" & vbCrLf & vbCrLf & FixIt.ErrorDetails(ex), Constants.MessageType.File, True, False, True)
        End Try
    End Sub

    ''' <summary>
    ''' A cancelled dialog leaves txtProjectPath unchanged. Errors are rethrown here instead of
    ''' being shown through Wrapper.ShowError.
    ''' </summary>
    Private Sub btnOpenFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenFolder.Click
        Dim myFileFolder As FolderBrowserDialog = New FolderBrowserDialog
        Try
            If myFileFolder.ShowDialog() = DialogResult.OK Then txtProjectPath.Text = myFileFolder.SelectedPath
        Catch ex As Exception
            Throw New Exception("Error in btnOpenFolder_Click." & vbCrLf & "Error details :" & vbCrLf & vbCrLf & FixIt.ErrorDetails(ex))
        Finally
            myFileFolder = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' One handler serves four project-folder buttons on different tabs. All of them write to the
    ''' single shared txtProjectPath.
    ''' </summary>
    Private Sub btnProjectPath_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnProjectPath.Click, btnProjectPath1.Click, _
        btnCollectionProject.Click, btnSelectProject.Click
        Dim myFileFolder As FolderBrowserDialog = New FolderBrowserDialog
        Try
            If myFileFolder.ShowDialog() = DialogResult.OK Then txtProjectPath.Text = myFileFolder.SelectedPath
        Catch ex As Exception
            Throw New Exception(hTer("btnProjectPath_Click_1") & "Error details :" & vbCrLf & FixIt.ErrorDetails(ex))
        End Try
    End Sub

    ''' <summary>
    ''' Both lists are rebuilt on every call, and the CSS choice always resets to Word.
    ''' indHelpformat indexes the six formats, from 0 for CHM to 5 for Help3. Any other value makes
    ''' the SelectedIndex assignment throw.
    ''' </summary>
    Private Sub LoadComboCssAndHelp(Optional ByVal indHelpformat As Integer = 0)
        cmbCssFile.Items.Clear()
        cmbCssFile.Items.Add("Word")
        cmbCssFile.Items.Add("OneClickHelp")
        cmbCssFile.Items.Add("OneClickHelp & Navigation")
        cmbCssFile.SelectedIndex = 0

        cmbHelpFormat.Items.Clear()
        cmbHelpFormat.Items.Add("CHM")
        cmbHelpFormat.Items.Add("HxS")
        cmbHelpFormat.Items.Add("CHM & HxS")
        cmbHelpFormat.Items.Add("HTML")
        cmbHelpFormat.Items.Add("ASPX")
        cmbHelpFormat.Items.Add("Help3")

        cmbHelpFormat.SelectedIndex = indHelpformat
    End Sub

End Class
