Imports System.Xml
Imports WordHtmlHelp

''' <summary>Project files and settings, through the main window as a user works with them.</summary>
Public Class ProjectFileTests

    ''' <summary>
    ''' Reads one setting straight from disk, loading the file again on each call so it shows what
    ''' the window has just written. The key is looked up only under /configuration/&lt;section&gt;.
    ''' When the section or key is absent the result is Nothing, which lets a test prove a value
    ''' went into one file and not the other, as the ChmCaption check against the app config does.
    ''' </summary>
    Friend Shared Function Value(ByVal file As String, ByVal section As String, ByVal key As String) As String
        Dim doc As New XmlDocument
        doc.Load(file)
        Dim add As XmlElement = doc.SelectSingleNode("/configuration/" & section & "/add[@key='" & key & "']")
        Return If(add Is Nothing, Nothing, add.GetAttribute("value"))
    End Function

    ''' <summary>A project made as the program makes a new one, with the given ProjectSettings values.</summary>
    Friend Shared Function NewProject(ByVal name As String, ByVal ParamArray settings As String()) As String
        ' Each project gets its own fresh folder, so tests never share or overwrite a project. The
        ' default-content call must leave a file at this path, because the Load just after reads
        ' it.
        Dim file As String = Path.Combine(Ui.NewFolder(), name)
        LanvaVel.HtmlHelp.Common.GetDefaultProjectFileFile(file)
        Dim doc As New XmlDocument
        doc.Load(file)
        ' Settings come as key, value pairs, so their count must be even. For example,
        ' ("ChmCaption", "First") sets ChmCaption to First on one pass, and the loop then steps
        ' past both.
        For i As Integer = 0 To settings.Length - 1 Step 2
            ' The // search finds the first add element with this key in any section. Keys that
            ' the default content keeps outside ProjectSettings, such as HxsCompilation or
            ' IsOpenWordFile, are therefore set where the window reads them.
            Dim add As XmlElement = doc.SelectSingleNode("//add[@key='" & settings(i) & "']")
            If add Is Nothing Then
                ' A key that the default content lacks is appended as a new add element under
                ' ProjectSettings. LastChild is then that new element, and it gets its key before
                ' the value step below.
                doc.DocumentElement.SelectSingleNode("ProjectSettings").AppendChild(doc.CreateElement("add"))
                add = doc.DocumentElement.SelectSingleNode("ProjectSettings").LastChild
                add.SetAttribute("key", settings(i))
            End If
            add.SetAttribute("value", settings(i + 1))
        Next
        doc.Save(file)
        Return file
    End Function

    ''' <summary>Sets keys (key, value, key, value…) of a section of a project.</summary>
    Friend Shared Sub SetValues(ByVal file As String, ByVal section As String, ByVal ParamArray pairs As String())
        ' Unlike NewProject, this lookup is bound to the given section and adds nothing. Each key
        ' must already exist, or the cast gives Nothing and setting its value throws.
        Dim doc As New XmlDocument
        doc.Load(file)
        For i As Integer = 0 To pairs.Length - 1 Step 2
            CType(doc.SelectSingleNode("/configuration/" & section & "/add[@key='" & pairs(i) & "']"), XmlElement).SetAttribute("value", pairs(i + 1))
        Next
        doc.Save(file)
    End Sub

    <Fact>
    Public Sub SaveAsWritesTheFormIntoANewProjectAndAddsItsExtension()
        Ui.Run(Sub()
                   Dim w = Ui.Window
                   ' Every test shares the one window, so it is cleared first to remove the fields
                   ' and the project an earlier test left.
                   w.mnuClearForms.PerformClick()
                   Dim dir As String = Ui.NewFolder()
                   w.txtChmCaption.Text = "Guide"
                   w.txtProjectPath.Text = dir
                   w.txtFilter.Text = ".html"
                   ' The test expects format index 3 to be stored as HTML. Elsewhere in this
                   ' class, index 1 is stored as HxS and index 4 as ASPX.
                   w.cmbHelpFormat.SelectedIndex = 3
                   ' The save dialog is answered with a name that has no extension. The assertions
                   ' expect the program to add .1ch, make the file the current project, show it in
                   ' the title and put it first in the recent list.
                   Ui.WithDialog(Ui.FileName(Path.Combine(dir, "guide")), Sub() w.btnSaveAs.PerformClick())
                   Dim file As String = Path.Combine(dir, "guide.1ch")
                   Assert.Equal(file, w.ProjectFile)
                   Assert.Equal("Guide", Value(file, "ProjectSettings", "ChmCaption"))
                   Assert.Equal(".html", Value(file, "ProjectSettings", "Filter"))
                   Assert.Equal("HTML", Value(file, "ProjectSettings", "TypeCompiledHelp"))
                   Assert.EndsWith(" - guide.1ch", w.Text)
                   Assert.Contains(file, w.mnuFileRecent.MenuItems(0).Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub DroppingAProjectOnTheWindowFillsEveryField()
        ' The keys come from several sections and are set to non-default values, so each field
        ' that fills proves its key was read. The stored words map to list positions: ASPX becomes
        ' format index 4, OneClickHelp becomes CSS index 1, ActiveTabPage 2 selects the third tab,
        ' and each "True" ticks a box.
        Dim file As String = NewProject("dropped.1ch", "FileFolder", "/docs/manual.rtf", "Filter", ".htm", "ProjectPath", "/docs/out",
                                        "ChmCaption", "Dropped", "FolderName", "/docs/names.txt", "NavigationImagesPath", "/docs/img",
                                        "TypeCompiledHelp", "ASPX", "OpenHelp", "True", "CssFile", "OneClickHelp", "ActiveTabPage", "2",
                                        "HxsCompilation", "True", "IsOpenWordFile", "True", "RegexFile", "/docs/re.txt")
        Ui.Run(Sub()
                   Dim w = Ui.Window
                   ' Drop runs the form's own drag-and-drop handling on the window thread, so the
                   ' project is loaded before the next line runs.
                   Ui.Drop(w, file)
                   Assert.Equal("/docs/manual.rtf", w.txtFileFolder.Text)
                   Assert.Equal(".htm", w.txtFilter.Text)
                   Assert.Equal("/docs/out", w.txtProjectPath.Text)
                   Assert.Equal("Dropped", w.txtChmCaption.Text)
                   Assert.Equal("/docs/names.txt", w.txtFolderName.Text)
                   Assert.Equal("/docs/img", w.txtNavigationImages.Text)
                   Assert.Equal("/docs/re.txt", w.txtRegexFile.Text)
                   Assert.Equal(4, w.cmbHelpFormat.SelectedIndex)
                   Assert.Equal(1, w.cmbCssFile.SelectedIndex)
                   Assert.Equal(2, w.tcProgramms.SelectedIndex)
                   Assert.True(w.chkOpenHelp.Checked AndAlso w.chkHxsCompilation.Checked AndAlso w.chkOpenWordFile.Checked)
                   Assert.EndsWith(" - dropped.1ch", w.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub ARecentProjectFromTheFileMenuLoads()
        Dim first As String = NewProject("first.1ch", "ChmCaption", "First")
        Dim second As String = NewProject("second.1ch", "ChmCaption", "Second")
        Ui.Run(Sub()
                   Dim w = Ui.Window
                   Ui.Drop(w, first)
                   Ui.Drop(w, second)
                   Assert.Contains(second, w.mnuFileRecent.MenuItems(0).Text)
                   ' After two drops the second project is on top and the first is below it.
                   ' Clicking the second entry loads First, moves it to the top and records it as
                   ' MruFile1 in the app config's appSettings.
                   w.mnuFileRecent.MenuItems(1).PerformClick()
                   Assert.Equal("First", w.txtChmCaption.Text)
                   Assert.Contains(first, w.mnuFileRecent.MenuItems(0).Text)
                   Assert.Equal(first, ProjectFileTests.Value(w.ConfigFile, "appSettings", "MruFile1"))
               End Sub)
    End Sub

    <Fact>
    Public Sub OptionsAreSavedIntoTheProjectAsTheyChange()
        Dim file As String = NewProject("options.1ch")
        Ui.Run(Sub()
                   Dim w = Ui.Window
                   Ui.Drop(w, file)
                   ' No save button is pressed. Each change is expected to reach the project file
                   ' at once, across three different sections.
                   w.chkOpenHelp.Checked = True
                   w.chkHxsCompilation.Checked = True
                   w.chkOpenWordFile.Checked = True
                   ' Format index 1 is stored as HxS, and CSS index 2 is stored as OneClickHelp &
                   ' Navigation.
                   w.cmbHelpFormat.SelectedIndex = 1
                   w.cmbCssFile.SelectedIndex = 2
                   Assert.Equal("True", Value(file, "ProjectSettings", "OpenHelp"))
                   Assert.Equal("True", Value(file, "DeCompilation", "HxsCompilation"))
                   Assert.Equal("True", Value(file, "Chm2Word", "IsOpenWordFile"))
                   Assert.Equal("HxS", Value(file, "ProjectSettings", "TypeCompiledHelp"))
                   Assert.Equal("OneClickHelp & Navigation", Value(file, "ProjectSettings", "CssFile"))
                   ' After these changes all three BackHomeNext switches are expected on. The
                   ' navigation links checked in the Word to Help tests rely on them.
                   Assert.Equal({"True", "True", "True"}, {Value(file, "BackHomeNext", "HeaderOn"), Value(file, "BackHomeNext", "FooterOn"), Value(file, "BackHomeNext", "Navigation")})
               End Sub)
    End Sub

    <Fact>
    Public Sub ClearEmptiesTheFormAndLeavesTheProjectFile()
        Dim file As String = NewProject("kept.1ch", "ChmCaption", "Kept", "FileFolder", "/docs/kept.rtf", "HxsCompilation", "True")
        Ui.Run(Sub()
                   Dim w = Ui.Window
                   Ui.Drop(w, file)
                   ' The project text is read before clearing, so the comparison proves that
                   ' clearing writes nothing into the file while the form and the current project
                   ' name empty.
                   Dim before As String = IO.File.ReadAllText(file)
                   w.mnuClearForms.PerformClick()
                   Assert.Equal("", w.txtChmCaption.Text)
                   Assert.Equal("", w.txtFileFolder.Text)
                   Assert.Equal("", w.ProjectFile)
                   Assert.Equal(before, IO.File.ReadAllText(file))
               End Sub)
    End Sub

    <Fact>
    Public Sub EditProjectWritesTheChangedSettingAndTheWindowReloadsIt()
        Dim file As String = NewProject("edited.1ch", "ChmCaption", "Before")
        Ui.Run(Sub()
                   Dim w = Ui.Window
                   Ui.Drop(w, file)
                   ' The edit button opens a property grid on the loaded project. The answer
                   ' checks that the grid shows the dropped caption, changes it and closes the
                   ' form. The change is then expected both in the file and back in the window.
                   Ui.WithDialog(Sub(f)
                                     Dim grid = CType(f, Global.OneClickHelp.Configuration.frmPropertyGrid)
                                     Assert.Equal("Before", grid.Project.ChmCaption)
                                     grid.Project.ChmCaption = "After"
                                     f.Close()
                                 End Sub, Sub() w.btnEditAppConfig.PerformClick())
                   Assert.Equal("After", Value(file, "ProjectSettings", "ChmCaption"))
                   Assert.Equal("After", w.txtChmCaption.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub EditConfigFileSavesTheChangedValueIntoTheAppConfigAndKeepsTheProject()
        Dim file As String = NewProject("open.1ch", "ChmCaption", "Guide X")
        Ui.Run(Sub()
                   Dim w = Ui.Window
                   Ui.Drop(w, file)
                   Ui.WithDialog(Sub(f)
                                     ' The config editor is handled as one grid of key and value
                                     ' columns. The row whose first cell is OneclickHelpTopMost
                                     ' gets True, and the form's Save button writes it.
                                     Dim grid = Ui.Descendants(f).OfType(Of DataGridView).Single
                                     grid.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells(0).Value) = "OneclickHelpTopMost").Cells(1).Value = "True"
                                     Ui.Descendants(f).OfType(Of Button).Single(Function(b) b.Text = "Save").PerformClick()
                                 End Sub, Sub() w.mnuEditConfigFile.PerformClick())
                   Assert.Equal("True", Value(w.ConfigFile, "appSettings", "OneclickHelpTopMost"))
                   Assert.Equal(file, w.ProjectFile)
                   Assert.EndsWith(" - open.1ch", w.Text)
                   w.txtChmCaption.Text = "Guide Y"
                   ' Saving parameters afterwards writes the caption into the project. Value
                   ' returning Nothing shows that none of it went into the app config.
                   w.btnSaveParameters.PerformClick()
                   Assert.Equal("Guide Y", Value(file, "ProjectSettings", "ChmCaption"))
                   Assert.Null(Value(w.ConfigFile, "ProjectSettings", "ChmCaption"))
               End Sub)
    End Sub

    <Fact>
    Public Sub SavingKeepsTheWindowsPlaceInTheAppConfigWithABackup()
        Dim file As String = NewProject("place.1ch")
        Ui.Run(Sub()
                   Dim w = Ui.Window
                   Ui.Drop(w, file)
                   ' Saving is expected to write the window's position and width to appSettings
                   ' and to keep the previous app config beside it with an .old suffix.
                   w.Left = 37
                   w.btnSaveParameters.PerformClick()
                   Assert.Equal("37", Value(w.ConfigFile, "appSettings", "OneclickHelpLeft"))
                   Assert.Equal(w.Width.ToString, Value(w.ConfigFile, "appSettings", "OneclickHelpWidth"))
                   Assert.True(IO.File.Exists(w.ConfigFile & ".old"))
                   ' Each click of the on-top button flips TopMost, so two clicks turn it off
                   ' again.
                   w.btnMeOnTop.PerformClick()
                   Assert.True(w.TopMost)
                   w.btnMeOnTop.PerformClick()
                   Assert.False(w.TopMost)
               End Sub)
    End Sub

    <Fact>
    Public Sub TheSamplesAreCopiedWithTheirDocumentsPathRewritten()
        Ui.Run(Sub()
                   Dim w = Ui.Window
                   ' By the time the window is open, the samples are expected in
                   ' PublicDocumentsPath, which Ui points into the tests' home. The sample
                   ' project's stored documents path must already be rewritten.
                   Dim sample As String = WordHtmlHelp.Common.PublicDocumentsPath & "\Sample.1ch"
                   Assert.True(IO.File.Exists(WordHtmlHelp.Common.PublicDocumentsPath & "\19114.txt"))
                   Assert.DoesNotContain("C:\Documents and Settings", IO.File.ReadAllText(sample))
               End Sub)
    End Sub

    <Fact>
    Public Sub AProjectWithAMissingKeyLoadsTheOthers()
        Dim file As String = NewProject("missing.1ch", "ChmCaption", "Partial")
        Dim doc As New XmlDocument
        doc.Load(file)
        ' Filter was not passed to NewProject, so this element comes from the default content.
        ' Removing it leaves a project with one key missing.
        Dim filter = doc.SelectSingleNode("//add[@key='Filter']")
        filter.ParentNode.RemoveChild(filter)
        doc.Save(file)
        Ui.Run(Sub()
                   Dim w = Ui.Window
                   Ui.Drop(w, file)
                   Assert.Equal("Partial", w.txtChmCaption.Text)
                   Assert.Equal(file, w.ProjectFile)
               End Sub)
    End Sub

    <Fact>
    Public Sub AProjectSavedAsXmlLoadsAndAFileThatIsNoProjectIsNot()
        ' Both files hold the same project content and differ only in name. The .xml file loads,
        ' while dropping the .txt file is ignored and leaves the caption and current project
        ' unchanged.
        Dim file As String = NewProject("saved.xml", "ChmCaption", "Xml")
        Dim notes As String = NewProject("notes.txt", "ChmCaption", "Text")
        Ui.Run(Sub()
                   Dim w = Ui.Window
                   Ui.Drop(w, file)
                   Assert.Equal("Xml", w.txtChmCaption.Text)
                   Assert.Equal(file, w.ProjectFile)
                   Ui.Drop(w, notes)
                   Assert.Equal("Xml", w.txtChmCaption.Text)
                   Assert.Equal(file, w.ProjectFile)
               End Sub)
    End Sub

End Class
