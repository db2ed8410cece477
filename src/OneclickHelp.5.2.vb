' Localizes the form's visible text at run time. SetLanguage turns each integer id into a key with
' TextStore.GetText, looks that key up in the Translations table and converts the entry with CStr.
' The result goes to a control caption, a ToolTip1 tooltip, a control's own Tip property, or an
' hlpProvider F1 keyword. The assignments run strictly in sequence inside one Try block, so where
' a later line targets the same control and property again, the later value is the one that stays.
' Any failure stops the remaining assignments and is rethrown as a new exception built from the
' Messages table and FixIt.ErrorDetails.
Imports Microsoft.Win32
Imports Word = Microsoft.Office.Interop.Word
Imports System.Environment
Imports EvlevikRetail.Common.Settings
Imports EvlevikRetail.Common.Logger
Imports Web = System.Web
Imports Xml = System.Xml


Partial Public Class OneclickHelp
    Inherits System.Windows.Forms.Form


#Region " Translations "

    ''' <summary>
    ''' Needs the designer-created controls to exist already, since every line dereferences a
    ''' control field; running it again simply reassigns every value from the current contents of
    ''' Translations.
    ''' </summary>
    Private Sub SetLanguage() ' Translates all the captions and names of the forms controls
        ' One Try covers every assignment, so a lookup that throws part way leaves the controls
        ' above it already translated and those below it with their previous text; nothing is
        ' rolled back.
        Try
            ' Every value follows the same two steps: TextStore.GetText maps the integer id to a
            ' key and Translations is indexed by that key, and CStr turns the stored entry into
            ' the String that the Text property needs.
            btn_SelectImportFile.Text = CStr(Translations(TextStore.GetText(-1380619940)))
            btn_Convert.Text = CStr(Translations(TextStore.GetText(-1380618555)))
            ' With FlatStyle.System the operating system draws the button, and Windows Forms then
            ' ignores the button's Image and ImageAlign settings, so a picture set on these
            ' buttons would not be shown.
            btn_Remove.FlatStyle = Windows.Forms.FlatStyle.System 'fix displayin list
            btn_Remove.Text = CStr(Translations(TextStore.GetText(-1380618261)))
            btn_RemoveAll.FlatStyle = Windows.Forms.FlatStyle.System 'fix displayin list
            ' btn_Remove, btn_RemoveAll, btn_addFromWeb, btn_AddNew and btn_AddOldHelp all read
            ' the same id, so they share one caption; giving one of them its own caption means
            ' changing its id here, not editing the shared translation entry.
            btn_RemoveAll.Text = CStr(Translations(TextStore.GetText(-1380618261)))
            btn_addFromWeb.FlatStyle = Windows.Forms.FlatStyle.System 'fix displayin list
            btn_addFromWeb.Text = CStr(Translations(TextStore.GetText(-1380618261)))
            btn_AddNew.FlatStyle = Windows.Forms.FlatStyle.System 'fix displayin list
            btn_AddNew.Text = CStr(Translations(TextStore.GetText(-1380618261)))
            btn_AddOldHelp.FlatStyle = Windows.Forms.FlatStyle.System
            btn_AddOldHelp.Text = CStr(Translations(TextStore.GetText(-1380618261)))
            btn_help.FlatStyle = Windows.Forms.FlatStyle.System
            btn_Ok.FlatStyle = Windows.Forms.FlatStyle.System
            ' The form itself is mapped to the help file's table of contents, while the controls
            ' below are mapped to the keyword index, so F1 on a mapped control opens the index at
            ' that control's keyword instead.
            hlpProvider.SetHelpNavigator(Me, Windows.Forms.HelpNavigator.TableOfContents)
            ' Each help keyword set in this method reuses the id of the tooltip given to the same
            ' control further down, so the index entry reached with F1 matches the tooltip text;
            ' lblAddOldTopic is the exception once its tooltip is replaced later.
            hlpProvider.SetHelpKeyword(lblExportFile, CStr(Translations(TextStore.GetText(-1380630315))))
            hlpProvider.SetHelpKeyword(lblFileDescription, CStr(Translations(TextStore.GetText(-1380630282))))
            hlpProvider.SetHelpKeyword(lblAddOldTopic, CStr(Translations(TextStore.GetText(-1380617078))))
            hlpProvider.SetHelpKeyword(lblProjectTitle, CStr(Translations(TextStore.GetText(-1380630379))))
            hlpProvider.SetHelpKeyword(lblTool, CStr(Translations(TextStore.GetText(-1380630337))))
            hlpProvider.SetHelpKeyword(btn_Remove, CStr(Translations(TextStore.GetText(-1380630459))))
            hlpProvider.SetHelpKeyword(btn_RemoveAll, CStr(Translations(TextStore.GetText(-1380630459))))
            hlpProvider.SetHelpKeyword(btn_addFromWeb, CStr(Translations(TextStore.GetText(-1380630459))))
            hlpProvider.SetHelpKeyword(btn_AddNew, CStr(Translations(TextStore.GetText(-1380630459))))
            hlpProvider.SetHelpKeyword(btn_AddOldHelp, CStr(Translations(TextStore.GetText(-1380630459))))
            hlpProvider.SetHelpKeyword(lbHHtitle, CStr(Translations(TextStore.GetText(-1380630446))))
            hlpProvider.SetHelpKeyword(Label9, CStr(Translations(TextStore.GetText(-1380630428))))
            hlpProvider.SetHelpKeyword(lblHeaderText, CStr(Translations(TextStore.GetText(-1380630514))))
            hlpProvider.SetHelpKeyword(pbHheader, CStr(Translations(TextStore.GetText(-1380630487))))
            hlpProvider.SetHelpKeyword(Picturerah, CStr(Translations(TextStore.GetText(-1380630487))))
            hlpProvider.SetHelpKeyword(lblFooterText, CStr(Translations(TextStore.GetText(-1380630069))))
            hlpProvider.SetHelpKeyword(lbl_sHeader, CStr(Translations(TextStore.GetText(-1380630063))))
            hlpProvider.SetHelpKeyword(lbl_pic_header, CStr(Translations(TextStore.GetText(-1380630046))))
            hlpProvider.SetHelpKeyword(lbl_pic_HeadAsImg, CStr(Translations(TextStore.GetText(-1380630136))))
            hlpProvider.SetHelpKeyword(lblDefaultTopic, CStr(Translations(TextStore.GetText(-1380630124))))
            hlpProvider.SetHelpKeyword(lblFileExtension, CStr(Translations(TextStore.GetText(-1380630085))))
            hlpProvider.SetHelpKeyword(LinkLabel1, CStr(Translations(TextStore.GetText(-1380630193))))
            ' KeywordIndex makes HelpProvider look the control's keyword up in the help file's
            ' index rather than treat it as a topic path; the keyword and navigator for a control
            ' can be set in either order because both are only read when help is requested.
            hlpProvider.SetHelpNavigator(lblExportFile, Windows.Forms.HelpNavigator.KeywordIndex)
            hlpProvider.SetHelpNavigator(lblFileDescription, Windows.Forms.HelpNavigator.KeywordIndex)
            hlpProvider.SetHelpNavigator(lblAddOldTopic, Windows.Forms.HelpNavigator.KeywordIndex)
            hlpProvider.SetHelpNavigator(lblProjectTitle, Windows.Forms.HelpNavigator.KeywordIndex)
            hlpProvider.SetHelpNavigator(lblTool, Windows.Forms.HelpNavigator.KeywordIndex)
            hlpProvider.SetHelpNavigator(Label2, Windows.Forms.HelpNavigator.KeywordIndex)
            hlpProvider.SetHelpNavigator(Label5, Windows.Forms.HelpNavigator.KeywordIndex)
            hlpProvider.SetHelpNavigator(Label3, Windows.Forms.HelpNavigator.KeywordIndex)
            hlpProvider.SetHelpNavigator(btn_Remove, Windows.Forms.HelpNavigator.KeywordIndex)
            hlpProvider.SetHelpNavigator(btn_RemoveAll, Windows.Forms.HelpNavigator.KeywordIndex)
            hlpProvider.SetHelpNavigator(btn_addFromWeb, Windows.Forms.HelpNavigator.KeywordIndex)
            hlpProvider.SetHelpNavigator(btn_AddNew, Windows.Forms.HelpNavigator.KeywordIndex)
            hlpProvider.SetHelpNavigator(btn_AddOldHelp, Windows.Forms.HelpNavigator.KeywordIndex)
            hlpProvider.SetHelpNavigator(lbHHtitle, Windows.Forms.HelpNavigator.KeywordIndex)
            hlpProvider.SetHelpNavigator(Label9, Windows.Forms.HelpNavigator.KeywordIndex)
            hlpProvider.SetHelpNavigator(lblHeaderText, Windows.Forms.HelpNavigator.KeywordIndex)
            hlpProvider.SetHelpNavigator(pbHheader, Windows.Forms.HelpNavigator.KeywordIndex)
            hlpProvider.SetHelpNavigator(Picturerah, Windows.Forms.HelpNavigator.KeywordIndex)
            hlpProvider.SetHelpNavigator(lblFooterText, Windows.Forms.HelpNavigator.KeywordIndex)
            hlpProvider.SetHelpNavigator(lbl_sHeader, Windows.Forms.HelpNavigator.KeywordIndex)
            hlpProvider.SetHelpNavigator(lbl_pic_header, Windows.Forms.HelpNavigator.KeywordIndex)
            hlpProvider.SetHelpNavigator(lbl_pic_HeadAsImg, Windows.Forms.HelpNavigator.KeywordIndex)
            hlpProvider.SetHelpNavigator(lblDefaultTopic, Windows.Forms.HelpNavigator.KeywordIndex)
            ' btn_refresh_topics gets its keyword and navigator side by side here rather than in
            ' the blocks above; the effect is the same as for the other controls.
            hlpProvider.SetHelpKeyword(btn_refresh_topics, CStr(Translations(TextStore.GetText(-1380630188))))
            hlpProvider.SetHelpNavigator(btn_refresh_topics, Windows.Forms.HelpNavigator.KeywordIndex)
            hlpProvider.SetHelpNavigator(lblFileExtension, Windows.Forms.HelpNavigator.KeywordIndex)
            hlpProvider.SetHelpNavigator(LinkLabel1, Windows.Forms.HelpNavigator.KeywordIndex)
            hlpProvider.SetHelpNavigator(Label4, Windows.Forms.HelpNavigator.KeywordIndex)
            hlpProvider.SetHelpKeyword(Label4, CStr(Translations(TextStore.GetText(-1380630148))))
            ' The labels follow the same pattern as the buttons: FlatStyle.System first, then the
            ' translated Text.
            lbl_sForm1.FlatStyle = Windows.Forms.FlatStyle.System
            lbl_sForm1.Text = CStr(Translations(TextStore.GetText(-1380617530)))
            lbl_sForm2.FlatStyle = Windows.Forms.FlatStyle.System
            lbl_sForm2.Text = CStr(Translations(TextStore.GetText(-1380617729)))
            lbl_sHelp.FlatStyle = Windows.Forms.FlatStyle.System
            lbl_sHelp.Text = CStr(Translations(TextStore.GetText(-1380618977)))
            lbl_sAddNew.FlatStyle = Windows.Forms.FlatStyle.System
            lbl_sAddNew.Text = CStr(Translations(TextStore.GetText(-1380617842)))
            lbl_sHeader.FlatStyle = Windows.Forms.FlatStyle.System
            lbl_sHeader.Text = CStr(Translations(TextStore.GetText(-1380618888)))
            lbl_sHeader1.FlatStyle = Windows.Forms.FlatStyle.System
            lbl_sHeader1.Text = CStr(Translations(TextStore.GetText(-1380617494)))
            lbl_sFooter.FlatStyle = Windows.Forms.FlatStyle.System
            lbl_sFooter.Text = CStr(Translations(TextStore.GetText(-1380617310)))
            lbl_pic_header.FlatStyle = Windows.Forms.FlatStyle.System
            lbl_pic_header.Text = CStr(Translations(TextStore.GetText(-1380618997)))
            lbl_pic_HeadAsImg.FlatStyle = Windows.Forms.FlatStyle.System
            lbl_pic_HeadAsImg.Text = CStr(Translations(TextStore.GetText(-1380617294)))
            lbl_gif_footer12.FlatStyle = Windows.Forms.FlatStyle.System
            lbl_gif_footer12.Text = CStr(Translations(TextStore.GetText(-1380617474)))
            lbl_Add_oldTopic.FlatStyle = Windows.Forms.FlatStyle.System
            lbl_Add_oldTopic.Text = CStr(Translations(TextStore.GetText(-1380618957)))
            ' All tooltips go through the single ToolTip1 component; a second SetToolTip call for
            ' the same control replaces the earlier text rather than adding to it.
            ToolTip1.SetToolTip(lblExportFile, CStr(Translations(TextStore.GetText(-1380630315))))
            ToolTip1.SetToolTip(lblFileDescription, CStr(Translations(TextStore.GetText(-1380630282))))
            ToolTip1.SetToolTip(lblAddOldTopic, CStr(Translations(TextStore.GetText(-1380617078))))
            ToolTip1.SetToolTip(lblProjectTitle, CStr(Translations(TextStore.GetText(-1380630379))))
            ToolTip1.SetToolTip(lblFiles, CStr(Translations(TextStore.GetText(-1380630272))))
            ToolTip1.SetToolTip(lblImportFileLocation, CStr(Translations(TextStore.GetText(-1380630232))))
            ToolTip1.SetToolTip(lblTool, CStr(Translations(TextStore.GetText(-1380630337))))
            ToolTip1.SetToolTip(Label2, CStr(Translations(TextStore.GetText(-1380630211))))
            ToolTip1.SetToolTip(Label5, CStr(Translations(TextStore.GetText(-1380630211))))
            ToolTip1.SetToolTip(Label3, CStr(Translations(TextStore.GetText(-1380630211))))
            ToolTip1.SetToolTip(lbl_EmptyChm, CStr(Translations(TextStore.GetText(-1380628793))))
            ToolTip1.SetToolTip(lbl_OpenTemplate, CStr(Translations(TextStore.GetText(-1380628793))))
            ToolTip1.SetToolTip(btn_Remove, CStr(Translations(TextStore.GetText(-1380630459))))
            ToolTip1.SetToolTip(btn_RemoveAll, CStr(Translations(TextStore.GetText(-1380630459))))
            ToolTip1.SetToolTip(btn_addFromWeb, CStr(Translations(TextStore.GetText(-1380630459))))
            ToolTip1.SetToolTip(btn_AddNew, CStr(Translations(TextStore.GetText(-1380630459))))
            ToolTip1.SetToolTip(btn_AddOldHelp, CStr(Translations(TextStore.GetText(-1380630459))))
            ToolTip1.SetToolTip(lbHHtitle, CStr(Translations(TextStore.GetText(-1380630446))))
            ToolTip1.SetToolTip(Label9, CStr(Translations(TextStore.GetText(-1380630428))))
            ToolTip1.SetToolTip(lblHeaderText, CStr(Translations(TextStore.GetText(-1380630514))))
            ToolTip1.SetToolTip(pbHheader, CStr(Translations(TextStore.GetText(-1380630487))))
            ToolTip1.SetToolTip(Picturerah, CStr(Translations(TextStore.GetText(-1380630487))))
            ToolTip1.SetToolTip(lblFooterText, CStr(Translations(TextStore.GetText(-1380630069))))
            ToolTip1.SetToolTip(btn_help, CStr(Translations(TextStore.GetText(-1380628756))))
            ToolTip1.SetToolTip(btn_Ok, CStr(Translations(TextStore.GetText(-1380628746))))
            ToolTip1.SetToolTip(lbl_img_footer, CStr(Translations(TextStore.GetText(-1380628838))))
            ToolTip1.SetToolTip(lbl_sForm1, CStr(Translations(TextStore.GetText(-1380628832))))
            ToolTip1.SetToolTip(lbl_sForm2, CStr(Translations(TextStore.GetText(-1380628810))))
            ToolTip1.SetToolTip(lbl_sHelp, CStr(Translations(TextStore.GetText(-1380628901))))
            ToolTip1.SetToolTip(lbl_sAddNew, CStr(Translations(TextStore.GetText(-1380628883))))
            ToolTip1.SetToolTip(lbl_sHeader, CStr(Translations(TextStore.GetText(-1380630063))))
            ToolTip1.SetToolTip(lbl_sHeader1, CStr(Translations(TextStore.GetText(-1380628873))))
            ToolTip1.SetToolTip(lbl_sFooter, CStr(Translations(TextStore.GetText(-1380628963))))
            ToolTip1.SetToolTip(lbl_pic_header, CStr(Translations(TextStore.GetText(-1380630046))))
            ToolTip1.SetToolTip(lbl_pic_HeadAsImg, CStr(Translations(TextStore.GetText(-1380630136))))
            ToolTip1.SetToolTip(lbl_gif_footer12, CStr(Translations(TextStore.GetText(-1380628945))))
            ToolTip1.SetToolTip(lbl_Add_oldTopic, CStr(Translations(TextStore.GetText(-1380628941))))
            ToolTip1.SetToolTip(lblDefaultTopic, CStr(Translations(TextStore.GetText(-1380630124))))
            ToolTip1.SetToolTip(btn_refresh_topics, CStr(Translations(TextStore.GetText(-1380630188))))
            ToolTip1.SetToolTip(lblFileExtension, CStr(Translations(TextStore.GetText(-1380630085))))
            ToolTip1.SetToolTip(LinkLabel1, CStr(Translations(TextStore.GetText(-1380630193))))
            ToolTip1.SetToolTip(Label4, CStr(Translations(TextStore.GetText(-1380630148))))
            ToolTip1.SetToolTip(PictureBox10, CStr(Translations(TextStore.GetText(-1380628520))))
            ' Button5 is given a tooltip here and again four lines down from a different id;
            ' ToolTip1 keeps only the later one.
            ToolTip1.SetToolTip(Button5, CStr(Translations(TextStore.GetText(-1380614735))))
            ToolTip1.SetToolTip(pic_plus, CStr(Translations(TextStore.GetText(-1380628498))))
            ToolTip1.SetToolTip(Button6, CStr(Translations(TextStore.GetText(-1380628496))))
            ToolTip1.SetToolTip(pic_del, CStr(Translations(TextStore.GetText(-1380628602))))
            ToolTip1.SetToolTip(Button5, CStr(Translations(TextStore.GetText(-1380614841))))
            ' Button5.Tip is likewise assigned twice, and the later assignment below wins, so
            ' Button5 ends with its Tip from one id and its ToolTip1 text from the other.
            Button5.Tip = CStr(Translations(TextStore.GetText(-1380614841)))
            lblDefaultTopic.Text = CStr(Translations(TextStore.GetText(-1380619100)))
            btn_refresh_topics.Text = CStr(Translations(TextStore.GetText(-1380618154)))
            lblFileExtension.Text = CStr(Translations(TextStore.GetText(-1380617466)))
            LinkLabel1.Text = CStr(Translations(TextStore.GetText(-1380617564)))
            Label4.Text = CStr(Translations(TextStore.GetText(-1380619238)))
            ' These controls carry a Tip property of their own, filled from the same ids as their
            ' ToolTip1 entries so both show the same text.
            PictureBox10.Tip = CStr(Translations(TextStore.GetText(-1380628520)))
            Button5.Tip = CStr(Translations(TextStore.GetText(-1380614735)))
            pic_plus.Tip = CStr(Translations(TextStore.GetText(-1380628498)))
            Button6.Tip = CStr(Translations(TextStore.GetText(-1380628496)))
            pic_del.Tip = CStr(Translations(TextStore.GetText(-1380628602)))
            ' btn_updateFromWeb gets only its Tip here; this method gives it no ToolTip1 entry and
            ' no help keyword.
            btn_updateFromWeb.Tip = CStr(Translations(TextStore.GetText(-1380628574)))

            ' btn_AdvW1 uses one id for both its tooltip and its help keyword, while btn_toolBar
            ' below only gets a tooltip.
            ToolTip1.SetToolTip(btn_AdvW1, CStr(Translations(TextStore.GetText(-1380628661))))
            hlpProvider.SetHelpKeyword(btn_AdvW1, CStr(Translations(TextStore.GetText(-1380628661))))

            hlpProvider.SetHelpNavigator(btn_AdvW1, Windows.Forms.HelpNavigator.KeywordIndex)

            ToolTip1.SetToolTip(btn_toolBar, CStr(Translations(TextStore.GetText(-1380628644))))

            ' Plain captions with no tooltip or help mapping, each label reading its own id.
            Label11.Text = CStr(Translations(TextStore.GetText(-1380619955)))
            Label7.Text = CStr(Translations(TextStore.GetText(-1380619926)))
            Label6.Text = CStr(Translations(TextStore.GetText(-1380619905)))
            Label8.Text = CStr(Translations(TextStore.GetText(-1380620029)))
            Label1.Text = CStr(Translations(TextStore.GetText(-1380619987)))
            lblSscript.Text = CStr(Translations(TextStore.GetText(-1380618539)))
            LinkLabel2.Text = CStr(Translations(TextStore.GetText(-1380619974)))
            lblScriptAddress.Text = CStr(Translations(TextStore.GetText(-1380619885)))
            lblScriptScriptell.Text = CStr(Translations(TextStore.GetText(-1380619893)))
            labelA1.Text = CStr(Translations(TextStore.GetText(-1380619820)))
            lbl_closeinfo.Text = CStr(Translations(TextStore.GetText(-1380619865)))
            Label12.Text = CStr(Translations(TextStore.GetText(-1380619806)))

            ' This replaces the tooltip lblAddOldTopic received earlier from a different id; its
            ' help keyword still uses the earlier id, so for this label the tooltip and the F1
            ' index entry come from different ids.
            ToolTip1.SetToolTip(lblAddOldTopic, CStr(Translations(TextStore.GetText(-1380619806))))
            labelA2.Text = CStr(Translations(TextStore.GetText(-1380618523)))

            lbl_info_updatefromweb.Text = CStr(Translations(TextStore.GetText(-1380618614)))
            lbl_infoAdd_oldtopic.Text = CStr(Translations(TextStore.GetText(-1380618576)))
            lblExport_file.Text = CStr(Translations(TextStore.GetText(-1380618650)))
            lblPict_foot.Text = CStr(Translations(TextStore.GetText(-1380618658)))
            lblPict_head.Text = CStr(Translations(TextStore.GetText(-1380618688)))
        Catch exp As Exception
            ' The caught exception is not kept as an inner exception; its details survive only as
            ' the text FixIt.ErrorDetails returns, appended after a Messages entry and a second
            ' TextStore string, so callers receive one combined message.
            Throw New Exception(CStr(Messages(TextStore.GetText(-1380628633)) & (TextStore.GetText(-1380628725) & FixIt.ErrorDetails(exp))))
        End Try
    End Sub

#End Region
End Class
