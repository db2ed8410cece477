' Stand-in for the EvlevikRetail.Common config editor: a grid of the appSettings keys and values.
Namespace EvlevikRetail.Common.Config

    Public Class ConfigEditor
        Inherits Form

        Public Event LoadNewConfig(ByVal configFile As String)

        Public ConfigFilename As String
        Friend WithEvents grid As New DataGridView With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False, .Name = "grid"}
        Friend WithEvents btnSave As New Button With {.Dock = DockStyle.Bottom, .Text = "Save", .Name = "btnSave"}

        Public Sub New()
            Text = "Config file"
            Size = New Size(600, 400)
            grid.Columns.Add("key", "Key")
            grid.Columns.Add("value", "Value")
            grid.Columns(0).ReadOnly = True
            grid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            Controls.Add(grid)
            Controls.Add(btnSave)
        End Sub

        Private Sub ConfigEditor_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
            Text = ConfigFilename
            Dim doc As New XmlDocument
            doc.Load(ConfigFilename)
            For Each add As XmlElement In doc.SelectNodes("/configuration/appSettings/add")
                grid.Rows.Add(add.GetAttribute("key"), add.GetAttribute("value"))
            Next
        End Sub

        ''' <summary>Writes the grid's values into the file and tells the program to read it again.</summary>
        Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
            For Each row As DataGridViewRow In grid.Rows
                Logger.Wrapper.SaveValue(ConfigFilename, row.Cells(0).Value, row.Cells(1).Value, "appSettings")
            Next
            RaiseEvent LoadNewConfig(ConfigFilename)
            Close()
        End Sub

    End Class

End Namespace
