Imports System.ComponentModel
Imports System.Reflection
Imports EvlevikRetail.Common.Logger

Namespace Global.OneClickHelp.Configuration

    ''' <summary>
    ''' The settings of one project file (*.1ch). Each property is the key of the same name in the
    ''' section its Category names.
    ''' </summary>
    Public Class PropertyGrid

        ''' <summary>
        ''' Values are converted from text with the invariant culture, so a file stored as key
        ''' "ActiveTabPage" value "2" gives the Integer 2. A Boolean must read "True" or "False", in
        ''' any letter case, or the constructor throws.
        ''' </summary>
        <Category("ProjectSettings")> Public Property FileFolder As String
        <Category("ProjectSettings")> Public Property Filter As String
        <Category("ProjectSettings")> Public Property ProjectPath As String
        <Category("ProjectSettings")> Public Property ChmCaption As String
        <Category("ProjectSettings")> Public Property FolderName As String
        <Category("ProjectSettings")> Public Property NavigationImagesPath As String
        <Category("ProjectSettings")> Public Property TypeCompiledHelp As String
        <Category("ProjectSettings")> Public Property OpenHelp As Boolean
        <Category("ProjectSettings")> Public Property CssFile As String
        <Category("ProjectSettings")> Public Property ActiveTabPage As Integer
        <Category("ProjectSettings")> Public Property LangId As String
        <Category("DeCompilation")> Public Property HxsCompilation As Boolean
        <Category("Chm2Word")> Public Property IsOpenWordFile As Boolean
        <Category("Chm2Word")> Public Property RegexFile As String
        <Category("BackHomeNext")> Public Property HeaderOn As Boolean
        <Category("BackHomeNext")> Public Property FooterOn As Boolean
        <Category("BackHomeNext")> Public Property Navigation As Boolean

        ''' <summary>Reads every property from the project file; a missing key keeps its default.</summary>
        Public Sub New(ByVal projectFile As String)
            ' XmlDocument.Load throws if the project file is missing or is not well-formed XML.
            ' Nothing catches that here, so no object is built.
            Dim doc As New Xml.XmlDocument
            doc.Load(projectFile)
            For Each p As PropertyInfo In Me.GetType.GetProperties
                ' For LangId, the query is "/configuration/ProjectSettings/add[@key='LangId']".
                ' Only the first matching add element is used.
                Dim add As Xml.XmlElement = doc.SelectSingleNode("/configuration/" & Section(p) & "/add[@key='" & p.Name & "']")
                If add IsNot Nothing Then p.SetValue(Me, TypeDescriptor.GetConverter(p.PropertyType).ConvertFromInvariantString(add.GetAttribute("value")))
            Next
        End Sub

        ''' <summary>
        ''' GetProperties returns every public property. Any property added to this class without a
        ''' Category attribute makes GetCustomAttribute return Nothing, and both loading and saving
        ''' then fail on .Category.
        ''' </summary>
        Friend Shared Function Section(ByVal p As PropertyInfo) As String
            Return p.GetCustomAttribute(Of CategoryAttribute)().Category
        End Function

        ''' <summary>Writes one property back into its section of the project file.</summary>
        Friend Sub Save(ByVal projectFile As String, ByVal name As String)
            ' An unknown name leaves p as Nothing, and GetValue then fails. Every value is passed
            ' with the type "String", including the Boolean and Integer ones.
            Dim p As PropertyInfo = Me.GetType.GetProperty(name)
            ' Wrapper.ProjectFile is shared state. It points at the target file only for this one
            ' write, and Finally restores it even when the write throws.
            Dim current As String = Wrapper.ProjectFile
            Wrapper.ProjectFile = projectFile
            Try
                Wrapper.SaveValueToAppConfig(name, p.GetValue(Me), Section(p), "String", "")
            Finally
                Wrapper.ProjectFile = current
            End Try
        End Sub

    End Class

    ''' <summary>
    ''' Shows a project's settings in a property grid; they are written into the project file as the
    ''' window closes.
    ''' </summary>
    Public Class frmPropertyGrid
        Inherits Form

        Public Project As PropertyGrid
        Private _projectFile As String
        Friend ReadOnly grid As New System.Windows.Forms.PropertyGrid With {.Dock = DockStyle.Fill, .Name = "grid"}

        ''' <summary>
        ''' Project stays Nothing until LoadConfiguration runs. FormClosed reads Project, so this
        ''' form must be loaded before it closes.
        ''' </summary>
        Public Sub New()
            Size = New Size(520, 560)
            StartPosition = FormStartPosition.CenterParent
            Controls.Add(grid)
        End Sub

        Public Sub New(ByVal projectFile As String)
            Me.New()
            LoadConfiguration(projectFile)
        End Sub

        ''' <summary>
        ''' Only the exact value "Ru" gives the Russian title. The title uses _projectFile, so set
        ''' this after LoadConfiguration, which replaces Text with the bare file name.
        ''' </summary>
        Public WriteOnly Property Language As String
            Set(ByVal value As String)
                Text = If(value = "Ru", "Параметры проекта - ", "Project settings - ") & IO.Path.GetFileName(_projectFile)
            End Set
        End Property

        Public Sub LoadConfiguration(ByVal projectFile As String)
            _projectFile = projectFile
            Project = New PropertyGrid(projectFile)
            grid.SelectedObject = Project
            Text = IO.Path.GetFileName(projectFile)
        End Sub

        ''' <summary>Writes what the user changed back into the project file.</summary>
        Private Sub frmPropertyGrid_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
            ' Every public property is written back, changed or not. A String that was never in
            ' the file is written as Nothing, and each write swaps Wrapper.ProjectFile once.
            For Each p As PropertyInfo In Project.GetType.GetProperties
                Project.Save(_projectFile, p.Name)
            Next
        End Sub

    End Class

End Namespace
