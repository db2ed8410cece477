' Handles the layout and saved state of a tabbed settings form. Resizing picks the tab control
' height from AutoScaleDimensions.Height and widens a group of inputs to one shared width. A tab
' change moves one shared set of controls onto the selected page, places them at coordinates read
' from _defaultCoordinates and then reruns the resize logic. Window position and width are saved
' to and loaded from an AppSettings file through AppSettingsOnOff, which first makes a "_cp.xml"
' copy of the logger's config file. The resize and tab-change handlers do nothing until
' enableResize is true.
Imports EvlevikRetail.Common
Imports EvlevikRetail.Common.XML
Imports EvlevikRetail.Common.IO
Imports EvlevikRetail.Common.Logger
Imports EvlevikRetail.Common.Logger.FixIt
Imports EvlevikRetail.Forms
Imports EvlevikRetail.Common.Shell

Partial Public Class OneclickHelp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Optional helper object; the resize handler asks it to reposition its objects only when it
    ''' has been set, so Nothing is allowed here.
    ''' </summary>
    Friend path As GeneratePath
    ''' <summary>
    ''' Released and set to Nothing by the status bar save handler just before the process ends.
    ''' </summary>
    Private _formLayoutHandler As FormLayoutHandler
    ''' <summary>
    ''' Holds "X.Y" strings that SetControlLocation splits on the dot; the list index is the slot
    ''' number passed by the tab handler, and slots 0 to 13 are used.
    ''' </summary>
    Private _defaultCoordinates As ArrayList
    ''' <summary>
    ''' Set by the resize handler from the scale height, together with the tab control height.
    ''' </summary>
    Private _maxHeight As Integer
    ''' <summary>
    ''' Lower bound for the form width when resizing, and the fallback width when a loaded width is
    ''' rejected.
    ''' </summary>
    Private _minWidth As Integer
    ''' <summary>
    ''' Floor for txtDisplayFilePath's width; the other resized inputs copy that width, so the floor
    ''' reaches them too.
    ''' </summary>
    Private _lenMinTextBoxLocal As Integer
    ''' <summary>
    ''' Resources looked up by integer key: message fragments, settings key suffixes, tab page
    ''' names, tooltips and the file dialog filter.
    ''' </summary>
    Private mLocalResource As Hashtable
    ''' <summary>
    ''' Resources looked up by string key, such as "BrowseBtnBrowse" in the browse error messages.
    ''' </summary>
    Private mReadFromString As Hashtable

    Private Sub OneclickHelp_Resize(ByVal sender As Object, ByVal e As System.EventArgs)

        If Not enableResize Then Exit Sub

        Try

            ' Skipping the minimized state stops the widths below from being worked out from a
            ' minimized window's size.
            If Me.WindowState = FormWindowState.Minimized Then
                Exit Sub
            End If
            ' The listed cases pair a font-based height with a DPI value. Any other value is
            ' scaled from the 96 baseline; for example, 192 gives 216*192/96 = 432 for the tab
            ' control and 332*192/96 = 664 for _maxHeight.
            Select Case Me.AutoScaleDimensions.Height
                Case 13, 96     '1024 x 768 pixel resolution
                    Me.TabControl1.Height = 218
                    _maxHeight = 344
                Case 16, 120    '1152 x 864 pixel resolution
                    Me.TabControl1.Height = 276
                    _maxHeight = 427
                Case 20, 144    '1280 x 1024 pixel resolution
                    Me.TabControl1.Height = 324
                    _maxHeight = 488
                Case 25, 200    '1600 x 1200 pixel resolution
                    Me.TabControl1.Height = 432
                    _maxHeight = 664
                Case Else
                    Me.TabControl1.Height = 216 * Me.AutoScaleDimensions.Height / 96
                    _maxHeight = 332 * Me.AutoScaleDimensions.Height / 96
            End Select

            ' Must run after the height is chosen, because the status bar is placed 2 pixels below
            ' the tab control's bottom edge; a tab control at Y=30 with height 218 puts the status
            ' bar at Y=250.
            Me.StatusBar.Location = New System.Drawing.Point(Me.StatusBar.Location.X, Me.TabControl1.Location.Y + Me.TabControl1.Height + 2)


            'adjust dimension of the form
            If Me.Width < _minWidth Then Me.Width = _minWidth


            ' For example, a form 800 wide with two 75-pixel buttons gives 800-75-75-68 = 582,
            ' which is then raised to _lenMinTextBoxLocal if it is smaller.
            txtDisplayFilePath.Width = Me.Width - btnBrowseForDisplayFilePath.Width - btnMapImages.Width - 68
            If txtDisplayFilePath.Width < _lenMinTextBoxLocal Then
                txtDisplayFilePath.Width = _lenMinTextBoxLocal
            End If

            'Adjust length of the ComboBox
            txtPagesFilePath.Width = txtDisplayFilePath.Width
            ' These inputs copy txtDisplayFilePath's width, after the floor is applied, so their
            ' edges line up on every tab.
            cbPages.Width = txtDisplayFilePath.Width
            txtNavigationLink.Width = txtDisplayFilePath.Width
            ucRemoteSFTPServer.Width = txtDisplayFilePath.Width
            cbSelectImages.Width = txtDisplayFilePath.Width

            ' Kept four pixels narrower than the shared width.
            cbDefaultSampleColumnWidth.Width = txtDisplayFilePath.Width - 4


            If Not path Is Nothing Then
                path.RePositionObjectsWhenFormResize()
            End If
            ' Runs on every resize and on every tab change, because the tab handler calls this
            ' method.
            LoadDefaultColumnWidth(String.Empty, Nothing)
        Catch ex As Exception
            ' Errors are shown, not rethrown, so a failed layout pass does not stop later resize
            ' events.
            Logger.Wrapper.ShowError("METHOD Form1_Resize : " + ErrorDetails(ex), Constants.MessageType.Errors, True, False)
        End Try
    End Sub
    ''' <summary>
    ''' Runs an executable from the application's startup folder through Utils.RunAppWait with a
    ''' normal window style.
    ''' </summary>
    Private Sub StartMainOrAddinScreen()
        Dim strCommand As String
        Try
            strCommand = Application.StartupPath + "\WriteToOutLook2003Addin.exe"

            Utils.RunAppWait(strCommand, String.Empty, Constants.WindowStyle.Normal, False)
            '============================================================================================================
            '   End of the Application and the command Outlook 03 Custom ribbon generator (WriteToOutLook2003addin.exe)
            '============================================================================================================
        Catch ex As Exception
            ' A failure shows the message with resource 6045 as the title, then End ends the whole
            ' process.
            MsgBox(ex.Message, MsgBoxStyle.Critical, getStaticResources(6045))
            End
        End Try

    End Sub

    ''' <summary>
    ''' The error log, recent list and settings are all written before End. End stops the process at
    ''' once, without the normal form closing events; a failure in this handler is shown, and the
    ''' application keeps running.
    ''' </summary>
    Private Sub StatusBarPanelSaveToXML_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' The error log is written first, so it is saved even if a later step throws and sends
            ' control to the outer Catch.
            GenerateErrorLog(String.Empty, Nothing)

            ' A failed MRU save is ignored here so that the window settings below are still
            ' written.
            Try
                MruList.SaveMru(ConfigFile)
            Catch ex As Exception
            End Try

            'Save the last file loaded
            AppSettingsOnOff(AppSettingsAction.Save, ConfigFile)
            ' Layout objects are released before the reference is cleared; after End, nothing else
            ' runs.
            _formLayoutHandler.ReleasedAllObejects()

            _formLayoutHandler = Nothing

            End

        Catch ex As Exception
            Logger.Wrapper.ShowError(ErrorDetails(ex), Constants.MessageType.Errors, True, False)
        End Try
    End Sub

    Private Sub OneclickHelp_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        Try
            ' Only file-drop data is handled; other data formats are silently ignored.
            If e.Data.GetDataPresent(DataFormats.FileDrop) Then
                Dim MyFiles() As String
                ' Assign the files to an array.
                MyFiles = CType(e.Data.GetData(DataFormats.FileDrop), String())
                ' check the extension of the first file to be dropped
                Select Case System.IO.Path.GetExtension(MyFiles(0))
                    ' Only the first dropped file is checked, and the match is case-sensitive
                    ' against these three spellings, so ".DOC" or ".docx" is ignored. The error
                    ' log is cleared before the file goes into the MRU list and is loaded.
                    Case ".dot", ".Dot", ".doc"
                        ClearErrorLog(String.Empty, Nothing)
                        MruList.AddNewFile(MyFiles(0))
                        LoadNewFile(MyFiles(0))
                End Select
            End If
        Catch ex As Exception
            ' The method name is read by reflection at run time and placed between resource
            ' fragments in the error text.
            Dim CurrentMethodName As String = Reflection.MethodBase.GetCurrentMethod.Name
            Logger.Wrapper.ShowError(mLocalResource(0) & CurrentMethodName & "." & mLocalResource(9) + "]" + mLocalResource(12) & ErrorDetails(ex), Constants.MessageType.Errors, True, False)
        End Try
    End Sub


    Private Sub OneclickHelp_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        ' The effect is set before the format check, so the cursor shows a drop is allowed for any
        ' data; only DragDrop filters by format.
        e.Effect = DragDropEffects.All

        Try
            If e.Data.GetDataPresent(DataFormats.FileDrop) Then

                e.Effect = DragDropEffects.All
                ' Brings the form to the front while a file is dragged over it.
                Me.Activate()
            End If
        Catch ex As Exception
            Logger.Wrapper.ShowError("METHOD OneclickHelp_DragEnter : " + ErrorDetails(ex), Constants.MessageType.Errors, True, False)
        End Try
    End Sub

    ''' <summary>
    ''' Saves or loads the window's Top, Left and Width using keys built from the form's Name plus a
    ''' resource suffix. Save also stores TopMost. Any failure outside the per-value handlers is
    ''' rethrown with the operation and file name added.
    ''' </summary>
    Private Sub AppSettingsOnOff(ByVal operation As AppSettingsAction, ByVal AppSettingsFileName As String)

        Dim Appset As New AppSettings(AppSettingsFileName, _
                                True, "", _
            mLocalResource(1))

        Try

            ' A copy of the logger's config file is made on every call, for Save and Load alike.
            ' Any old copy is deleted first, so each call starts from a fresh copy.
            If System.IO.File.Exists(Logger.Wrapper.appConfigFile & "_cp.xml") Then
                FilesAndDir.FileDelete(Logger.Wrapper.appConfigFile & "_cp.xml", String.Empty)
            End If
            FilesAndDir.CopyFile(Logger.Wrapper.appConfigFile, Logger.Wrapper.appConfigFile & "_cp.xml", False)

            System.IO.File.SetAttributes(Logger.Wrapper.appConfigFile & "_cp.xml", System.IO.FileAttributes.Normal)
            ' Both files get Normal attributes, which clears flags such as read-only before the
            ' settings code works with them.
            System.IO.File.SetAttributes(Logger.Wrapper.appConfigFile, System.IO.FileAttributes.Normal)

            Select Case operation
                Case AppSettingsAction.Save

                    Appset.Add(Name & mLocalResource(3), Top.ToString, String.Empty, String.Empty)
                    Appset.Add(Name & mLocalResource(2), Left.ToString, String.Empty, String.Empty)
                    Appset.Add(Name & mLocalResource(6), Width.ToString, String.Empty, String.Empty)
                    Appset.Add(Name & mLocalResource(4), TopMost, String.Empty, String.Empty)


                Case AppSettingsAction.Load


                    ' Each value is read in its own Try, so a missing or bad Top falls back to 0
                    ' without affecting Left or Width. Negative positions are also clamped to 0.
                    Try
                        Me.Top = Appset.GetValue(Name & mLocalResource(3))
                        If Me.Top < 0 Then
                            Me.Top = 0
                        End If
                    Catch ex As Exception
                        Me.Top = 0
                    End Try
                    Try
                        Me.Left = Appset.GetValue(Name & mLocalResource(2))
                        If Me.Left < 0 Then
                            Me.Left = 0
                        End If
                    Catch ex As Exception
                        Me.Left = 0
                    End Try

                    Try
                        Dim R As Rectangle = Screen.PrimaryScreen.Bounds
                        Dim screenWidth As Integer = R.Width

                        ' When the key is absent, the current width is kept, but it still goes
                        ' through the range check below.
                        If Not Appset.GetValue(Name & mLocalResource(6)) Is Nothing Then
                            Me.Width = Appset.GetValue(Name & mLocalResource(6))
                        End If

                        ' Widths outside 606 up to the primary screen width are replaced by
                        ' _minWidth. For example, 500, or 2000 on a 1920-wide screen, both become
                        ' _minWidth.
                        If Me.Width > screenWidth OrElse Me.Width < 606 Then
                            Me.Width = _minWidth
                        End If
                    Catch ex As Exception
                        Me.Width = _minWidth
                    End Try

            End Select

        Catch ex As Exception

            Dim CurrentMethodName As String = Reflection.MethodBase.GetCurrentMethod.Name

            Throw New Exception(mLocalResource(0) & CurrentMethodName & "." & mLocalResource(9) + "]" + mLocalResource(12) & "]" & _
            "OPERATION = " & operation.ToString & "]" & _
            "Settings File Name = " & AppSettingsFileName.ToString & "]" & _
            ErrorDetails(ex))
        Finally
            ' Runs whether or not the operation failed.
            Appset = Nothing

        End Try

    End Sub
    ''' <summary>
    ''' Handles all the tabItems
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>

    Private Sub tabcTabs_SelectedIndexChanged1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not enableResize Then Exit Sub
        Try

            ' The selected page's Name is compared with resource strings, so the page names and
            ' these resource entries must match exactly.
            Dim LastMode As String = TabControl1.TabPages(TabControl1.SelectedIndex).Name

            Select Case LastMode
                Case mLocalResource(41)              'Master Preview Line Image and Link
                    ' A WinForms control has only one parent, so adding a shared control here
                    ' moves it off whichever page held it before. A button at slot k shares a row
                    ' with the input at slot k+6.
                    tpImageAndLink.Controls.Add(Me.btnBrowseForDisplayFilePath)
                    SetControlLocation(Me.btnBrowseForDisplayFilePath, 0)

                    tpImageAndLink.Controls.Add(Me.txtPagesFilePath)
                    SetControlLocation(Me.txtPagesFilePath, 6)
                    ' The same text box gets a different tip on each tab: resource 19 here and
                    ' resource 43 on the Pages tab.
                    Me.txtPagesFilePath.Tip = mLocalResource(19)


                    tpImageAndLink.Controls.Add(Me.btnInsertImage)
                    SetControlLocation(Me.btnInsertImage, 1)


                    tpImageAndLink.Controls.Add(Me.txtNavigationLink)
                    SetControlLocation(Me.txtNavigationLink, 7)


                    tpImageAndLink.Controls.Add(Me.btnBrowseForImage)
                    SetControlLocation(Me.btnBrowseForImage, 2)

                    tpImageAndLink.Controls.Add(Me.txtDisplayFilePath)
                    SetControlLocation(Me.txtDisplayFilePath, 8)


                    tpImageAndLink.Controls.Add(Me.btnPreviewImage)
                    SetControlLocation(Me.btnPreviewImage, 3)

                    tpImageAndLink.Controls.Add(Me.ucRemoteSFTPServer)
                    SetControlLocation(Me.ucRemoteSFTPServer, 9)

                    tpImageAndLink.Controls.Add(Me.btnRestore)
                    SetControlLocation(Me.btnRestore, 5)

                    tpImageAndLink.Controls.Add(Me.cbMasterOrCustomPages)
                    SetControlLocation(Me.cbMasterOrCustomPages, 11)

                    tpImageAndLink.Controls.Add(Me.InsertTextForImageSource)
                    SetControlLocation(Me.InsertTextForImageSource, 12)

                    tpImageAndLink.Controls.Add(Me.RestoreImagePathToOriginalState)
                    SetControlLocation(Me.RestoreImagePathToOriginalState, 13)

                    tpImageAndLink.BackColor = Drawing.SystemColors.Control

                Case mLocalResource(29)              'Shared Image and Link
                    tpSharedImageAndLink.Controls.Add(Me.btnBrowseForImage)
                    SetControlLocation(Me.btnBrowseForImage, 0)


                    tpSharedImageAndLink.Controls.Add(Me.txtDisplayFilePath)
                    SetControlLocation(Me.txtDisplayFilePath, 6)
                    txtDisplayFilePath.Focus()

                    tpSharedImageAndLink.Controls.Add(Me.InsertTextCustom)
                    SetControlLocation(Me.InsertTextCustom, 1)

                    tpSharedImageAndLink.Controls.Add(Me.cbPages)
                    SetControlLocation(Me.cbPages, 7)


                    tpSharedImageAndLink.Controls.Add(Me.RestoreTextSharedIMage)
                    SetControlLocation(Me.RestoreTextSharedIMage, 2)

                    tpSharedImageAndLink.Controls.Add(Me.cbSelectImages)
                    SetControlLocation(Me.cbSelectImages, 8)

                    ' Added without SetControlLocation, so it keeps whatever Location it already
                    ' had.
                    tpSharedImageAndLink.Controls.Add(Me.btnClose)

                    tpSharedImageAndLink.Controls.Add(Me.btnPreviewImage)
                    SetControlLocation(Me.btnPreviewImage, 3)

                    tpSharedImageAndLink.Controls.Add(Me.ucRemoteSFTPServer)
                    SetControlLocation(Me.ucRemoteSFTPServer, 9)

                    tpSharedImageAndLink.BackColor = Drawing.SystemColors.Control

                Case mLocalResource(47)              'Local Image and Link
                    tpLocalImageAndLink.Controls.Add(Me.btnBrowseForImage)
                    tpLocalImageAndLink.Controls.Add(Me.txtDisplayFilePath)


                    SetControlLocation(Me.btnBrowseForImage, 0)
                    SetControlLocation(Me.txtDisplayFilePath, 6)

                    txtDisplayFilePath.Focus()

                    tpLocalImageAndLink.Controls.Add(Me.InsertTextCustom)
                    tpLocalImageAndLink.Controls.Add(Me.cbPages)
                    tpLocalImageAndLink.Controls.Add(Me.RestoreTextSharedIMage)
                    tpLocalImageAndLink.Controls.Add(Me.cbSelectImages)

                    SetControlLocation(Me.RestoreTextSharedIMage, 2)
                    SetControlLocation(Me.cbSelectImages, 8)

                    tpLocalImageAndLink.Controls.Add(Me.btnPreviewImage)
                    tpLocalImageAndLink.Controls.Add(Me.ucRemoteSFTPServer)

                    SetControlLocation(Me.btnPreviewImage, 3)
                    SetControlLocation(Me.ucRemoteSFTPServer, 9)

                    tpLocalImageAndLink.Controls.Add(Me.btnInsertImage)
                    tpLocalImageAndLink.Controls.Add(Me.txtNavigationLink)

                    ' The Local tab uses slots 4 and 10 for these two controls, while the Master
                    ' tab uses 1 and 7.
                    SetControlLocation(Me.btnInsertImage, 4)   'Row 5
                    SetControlLocation(Me.txtNavigationLink, 10)    'Row 5

                    tpLocalImageAndLink.Controls.Add(Me.btnRestore)
                    tpLocalImageAndLink.Controls.Add(Me.cbMasterOrCustomPages)

                    SetControlLocation(Me.cbMasterOrCustomPages, 11)
                    SetControlLocation(Me.btnRestore, 5)

                    tpLocalImageAndLink.Controls.Add(Me.InsertTextForImageSource)
                    SetControlLocation(Me.InsertTextForImageSource, 12)

                    tpLocalImageAndLink.Controls.Add(Me.RestoreImagePathToOriginalState)
                    SetControlLocation(Me.RestoreImagePathToOriginalState, 13)

                    tpLocalImageAndLink.BackColor = Drawing.SystemColors.Control

                Case mLocalResource(20)              'Pages 
                    tpPages.Controls.Add(Me.cbMasterPages)
                    SetControlLocation(Me.cbMasterPages, 0)

                    tpPages.Controls.Add(Me.txtPagesFilePath)
                    SetControlLocation(Me.txtPagesFilePath, 6)
                    txtPagesFilePath.Focus()
                    Me.txtPagesFilePath.Tip = mLocalResource(43)

                    tpPages.Controls.Add(Me.btnBrowseForImage)
                    SetControlLocation(Me.btnBrowseForImage, 1)

                    tpPages.Controls.Add(Me.txtDisplayFilePath)
                    SetControlLocation(Me.txtDisplayFilePath, 7)

                    tpPages.BackColor = Drawing.SystemColors.Control

                ' On this page, the two check boxes take slots 2 and 8 instead of their usual 12
                ' and 13.
                Case mLocalResource(42)
                    tpOtherSettings.Controls.Add(Me.btnBrowseForImage)
                    SetControlLocation(Me.btnBrowseForImage, 0)

                    tpOtherSettings.Controls.Add(Me.txtDisplayFilePath)
                    SetControlLocation(Me.txtDisplayFilePath, 6)
                    txtDisplayFilePath.Focus()

                    tpOtherSettings.Controls.Add(Me.btnInsertImage)
                    SetControlLocation(Me.btnInsertImage, 1)

                    tpOtherSettings.Controls.Add(Me.txtNavigationLink)
                    SetControlLocation(Me.txtNavigationLink, 7)

                    tpOtherSettings.Controls.Add(Me.InsertTextForImageSource)
                    SetControlLocation(Me.InsertTextForImageSource, 2)

                    'Always left-align the checkbox within the TabPage  
                    InsertTextForImageSource.Anchor = AnchorStyles.Bottom
                    InsertTextForImageSource.Anchor = AnchorStyles.Left

                    tpOtherSettings.Controls.Add(Me.RestoreImagePathToOriginalState)
                    SetControlLocation(Me.RestoreImagePathToOriginalState, 8)

                    'Always left-align the checkbox within the TabPage  
                    RestoreImagePathToOriginalState.Anchor = AnchorStyles.Bottom
                    RestoreImagePathToOriginalState.Anchor = AnchorStyles.Left

                    tpOtherSettings.BackColor = Drawing.SystemColors.Control

                ' Matching this page moves no controls, but the resize pass after the Select still
                ' runs.
                Case mLocalResource(28)

            End Select

            'Adjusting the controls according to the Tabcontrol Size and Location
            OneclickHelp_Resize(String.Empty, Nothing)

        Catch ex As Exception
            ' Tab errors are reported with the Failure message type rather than Errors.
            Logger.Wrapper.ShowError(mLocalResource(16) & mLocalResource(14) & mLocalResource(23) + ErrorDetails(ex), Constants.MessageType.Failure, True, False)
        Finally
            ' The Finally block focuses the selected page even when the moves above failed.
            Me.TabControl1.TabPages(TabControl1.SelectedIndex).Focus()

        End Try
    End Sub

    ''' <summary>
    ''' Places a control at a stored coordinate pair. For example, the entry "12.40" splits into
    ''' "12" and "40", which are converted implicitly into Point(12, 40).
    ''' </summary>
    Private Sub SetControlLocation(ByVal ctrl As Control, ByVal index As Integer)

        'Variable
        Dim _parsCoordinates As String

        Dim _strCoordinates As Array

        'body
        _parsCoordinates = _defaultCoordinates(index)
        ' An entry without a dot gives only one part, so reading index 1 throws. An index past the
        ' end of _defaultCoordinates also throws.
        _strCoordinates = Split(_parsCoordinates, ".")
        ctrl.Location = New System.Drawing.Point(_strCoordinates(0), _strCoordinates(1))

    End Sub


    ''' <summary>
    ''' Only an OK result writes the chosen path into txtPagesFilePath; Cancel leaves the text
    ''' unchanged.
    ''' </summary>
    Private Sub btnBrowseForCommonOrRemoteFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim openFileDialog1 As New OpenFileDialog
        Try


            openFileDialog1.Filter = mLocalResource(25)
            ' Restores the process's current directory after the dialog closes, so browsing does
            ' not change the working folder for relative paths.
            openFileDialog1.RestoreDirectory = True

            If openFileDialog1.ShowDialog() = DialogResult.OK Then

                txtPagesFilePath.Text = openFileDialog1.FileName

            End If

        Catch ex As Exception
            Logger.Wrapper.ShowError(mReadFromString("BrowseBtnBrowse") + "]" + mLocalResource(35) & mLocalResource(20) & _
                      mLocalResource(23) + ErrorDetails(ex), Constants.MessageType.Errors, True, False)

        End Try
    End Sub

    ''' <summary>
    ''' Writes the chosen folder into txtDisplayFilePath. Unlike the file browser, errors are
    ''' wrapped and rethrown to the caller rather than shown.
    ''' </summary>
    Private Sub btnBrowseMasterImg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim FolderBrowserDialog1 As New FolderBrowserDialog
        Try

            If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then txtDisplayFilePath.Text = FolderBrowserDialog1.SelectedPath

            Exit Sub

        Catch ex As Exception
            Throw New Exception(mLocalResource(24) + ErrorDetails(ex))

        Finally

            FolderBrowserDialog1 = Nothing

        End Try
    End Sub

    ''' <summary>
    ''' Does the same as the master folder browser, but the wrapped error text starts with the
    ''' "BrowseBtnBrowse" resource.
    ''' </summary>
    Private Sub btnBrowseLocalImg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim FolderBrowserDialog1 As New FolderBrowserDialog

        Try

            If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then txtDisplayFilePath.Text = FolderBrowserDialog1.SelectedPath

        Catch ex As Exception
            Throw New Exception(mReadFromString("BrowseBtnBrowse") & mLocalResource(36) + ErrorDetails(ex))
        End Try
    End Sub

    ''' <summary>
    ''' Both combo boxes are cleared before filling, so calling this again never adds duplicate
    ''' items.
    ''' </summary>
    Private Sub SetMasterControlsMinSize(ByVal selectedRow As Integer)

        'Remove all the current values
        cbDefaultSampleColumnWidth.Items.Clear()

        'Add the reset of the values
        cbDefaultSampleColumnWidth.Items.Add(mLocalResource(44))
        cbDefaultSampleColumnWidth.Items.Add(mLocalResource(45))
        cbDefaultSampleColumnWidth.Items.Add(mLocalResource(46))
        ' The sample width combo always starts at its first item.
        cbDefaultSampleColumnWidth.SelectedIndex = 0

        'Remove all the current values
        cbMasterOrCustomPages.Items.Clear()
        cbMasterOrCustomPages.Items.Add(mLocalResource(33))
        cbMasterOrCustomPages.Items.Add(mLocalResource(34))
        cbMasterOrCustomPages.Items.Add(mLocalResource(21))
        ' selectedRow must be from -1 to 2, because only three items exist; any other value makes
        ' SelectedIndex throw.
        cbMasterOrCustomPages.SelectedIndex = selectedRow

    End Sub

End Class
