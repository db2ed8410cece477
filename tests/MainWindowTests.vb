''' <summary>
''' Checks, on the shared window thread, that the main window opens with its five tab captions in
''' this order and an English File menu.
''' </summary>
Public Class MainWindowTests

    <Fact>
    Public Sub TheWindowOpensWithItsFiveTabsInEnglish()
        Ui.Run(Sub()
                   Dim w = Ui.Window
                   Assert.Equal({"Word to Help", "CHM to Word", "Folders to Help", "Collection", "Decompilation"},
                                w.tcProgramms.TabPages.Cast(Of TabPage).Select(Function(t) t.Text).ToArray)
                   Assert.Equal("&File", w.mnuFile.Text)
               End Sub)
    End Sub

End Class
