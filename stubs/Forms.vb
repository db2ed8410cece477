' Stand-in for the EvlevikRetail.Forms library: the recent files menu, a status bar child and the About box.
Imports System.Reflection
Imports EvlevikRetail.Common.Logger

Namespace EvlevikRetail.Forms

    ''' <summary>
    ''' The recent files under a menu item, newest first, kept as MruFile1.. keys in the
    ''' appSettings of the config file.
    ''' </summary>
    Public Class MruList

        Private Const MaxFiles As Integer = 8
        Private ReadOnly _menu As MenuItem
        Private ReadOnly _configFile As String
        Private ReadOnly _files As New List(Of String)

        Public Event mru_click(ByVal mruPath As String)

        Public Sub New(ByVal menu As MenuItem, ByVal configFile As String)
            _menu = menu
            _configFile = configFile
        End Sub

        Public Sub LoadMru()
            _files.Clear()
            For i As Integer = 1 To MaxFiles
                Dim f As String = Wrapper.ReadValue(_configFile, "MruFile" & i, "appSettings")
                If f <> "" Then _files.Add(f)
            Next
            ShowMenu()
        End Sub

        Public Sub AddNewFile(ByVal fileName As String)
            _files.RemoveAll(Function(f) String.Equals(f, fileName, StringComparison.OrdinalIgnoreCase))
            _files.Insert(0, fileName)
            If _files.Count > MaxFiles Then _files.RemoveRange(MaxFiles, _files.Count - MaxFiles)
            ShowMenu()
            SaveMru(_configFile)
        End Sub

        Public Sub SaveMru(ByVal configFile As String)
            For i As Integer = 1 To MaxFiles
                Wrapper.SaveValue(configFile, "MruFile" & i, If(i <= _files.Count, _files(i - 1), ""), "appSettings")
            Next
        End Sub

        Private Sub ShowMenu()
            _menu.MenuItems.Clear()
            For i As Integer = 0 To _files.Count - 1
                Dim fileName As String = _files(i)
                _menu.MenuItems.Add("&" & (i + 1) & " " & fileName, Sub(s, e) RaiseEvent mru_click(fileName))
            Next
            _menu.Enabled = _files.Count > 0
        End Sub

    End Class

    ''' <summary>Keeps a control laid over one panel of a status bar.</summary>
    Public Class StatusBarChild

        Private ReadOnly _child As Control
        Private ReadOnly _bar As StatusBar
        Private ReadOnly _panel As Integer
        Private ReadOnly _margin As Integer

        Public Sub New(ByVal child As Control, ByVal bar As StatusBar, ByVal panel As Integer, ByVal margin As Integer)
            _child = child
            _bar = bar
            _panel = panel
            _margin = margin
            bar.Controls.Add(child)
            Resize()
        End Sub

        Public Sub Resize()
            Dim x As Integer = 0
            For i As Integer = 0 To _panel - 1
                x += _bar.Panels(i).Width
            Next
            Dim w As Integer = If(_panel = _bar.Panels.Count - 1, _bar.Width - x, _bar.Panels(_panel).Width)
            _child.Bounds = New Rectangle(x + _margin, _margin, Math.Max(1, w - 2 * _margin), Math.Max(1, _bar.Height - 2 * _margin))
        End Sub

    End Class

    ''' <summary>
    ''' The About box. In AppMoreInfo, %product%, %copyright% and %trademark% are replaced by the
    ''' owner's assembly attributes.
    ''' </summary>
    Public Class AboutBox
        Inherits Form

        Public AppImage As Image
        Public AppTitle, AppDescription, AppVersion, AppCopyright, AppMoreInfo As String
        Friend ReadOnly txtMoreInfo As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Vertical, .Name = "txtMoreInfo"}
        Friend ReadOnly lblInfo As New Label With {.Name = "lblInfo"}

        Public Sub New()
            Size = New Size(520, 360)
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            StartPosition = FormStartPosition.CenterParent
        End Sub

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            Dim asm As Assembly = If(Owner IsNot Nothing, Owner.GetType.Assembly, Assembly.GetEntryAssembly)
            Text = "About " & AppTitle
            Dim pic As New PictureBox With {.Image = AppImage, .Bounds = New Rectangle(10, 10, 100, 100), .SizeMode = PictureBoxSizeMode.Zoom}
            lblInfo.Bounds = New Rectangle(120, 10, 380, 100)
            lblInfo.Text = AppTitle & Environment.NewLine & AppDescription & Environment.NewLine & "Version " & AppVersion & Environment.NewLine & AppCopyright
            txtMoreInfo.Bounds = New Rectangle(10, 120, 490, 160)
            txtMoreInfo.Text = (If(AppMoreInfo, "")).Replace("%product%", Attribute(Of AssemblyProductAttribute)(asm, Function(a) a.Product)) _
                .Replace("%copyright%", Attribute(Of AssemblyCopyrightAttribute)(asm, Function(a) a.Copyright)) _
                .Replace("%trademark%", Attribute(Of AssemblyTrademarkAttribute)(asm, Function(a) a.Trademark))
            Dim ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Bounds = New Rectangle(420, 290, 80, 25)}
            Controls.AddRange({pic, lblInfo, txtMoreInfo, ok})
            AcceptButton = ok
            ActiveControl = ok
            MyBase.OnLoad(e)
        End Sub

        Private Shared Function Attribute(Of T As System.Attribute)(ByVal asm As Assembly, ByVal value As Func(Of T, String)) As String
            Dim a As T = If(asm Is Nothing, Nothing, CType(System.Attribute.GetCustomAttribute(asm, GetType(T)), T))
            Return If(a Is Nothing, "", value(a))
        End Function

    End Class

End Namespace
