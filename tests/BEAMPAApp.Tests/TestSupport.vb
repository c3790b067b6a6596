Imports System.Reflection
Imports System.Windows.Forms

' The form tests share one display and one thread at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Helpers of the tests: the data files, the decimal comma that frmBEAMPA_Load sets, private
''' members of the form, and the program's own message boxes and dialogs answered as a user would.
''' </summary>
Friend Module TestSupport

    Friend Function DataFile(ByVal name As String) As String
        Return IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", name)
    End Function

    ''' <summary>A path in a new empty folder (a file dialog on a folder of images may hang Mono).</summary>
    Friend Function NewFile(ByVal name As String) As String
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        IO.Directory.CreateDirectory(folder)
        Return IO.Path.Combine(folder, name)
    End Function

    ''' <summary>The separators that frmBEAMPA_Load gives the thread.</summary>
    Friend Sub UseDecimalComma()
        Dim culture As New Globalization.CultureInfo(Globalization.CultureInfo.CurrentCulture.Name, False)
        culture.NumberFormat.NumberDecimalSeparator = ","
        culture.NumberFormat.NumberGroupSeparator = "."
        Threading.Thread.CurrentThread.CurrentCulture = culture
    End Sub

    ''' <summary>Reads a key=value input file as the program's loader splits it.</summary>
    Friend Function ReadKeys(ByVal file As String) As Dictionary(Of String, String)
        Dim keys As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        For Each line As String In IO.File.ReadAllLines(file)
            Dim position As Integer = line.IndexOf("="c)
            If position >= 0 Then keys.Add(line.Substring(0, position), line.Substring(position + 1))
        Next
        Return keys
    End Function

    ''' <summary>A private field, or the property that stands for a WithEvents field.</summary>
    Friend Function GetMember(ByVal target As Object, ByVal name As String) As Object
        Dim field As FieldInfo = target.GetType().GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic)
        If field Is Nothing Then Return target.GetType().GetProperty(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(target)
        Return field.GetValue(target)
    End Function

    ''' <summary>Opens the main window as the program does: its Load handler runs fNew.</summary>
    Friend Function OpenMainForm() As frmBEAMPA
        Dim form As New frmBEAMPA
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    ''' <summary>
    ''' Runs action; each modal window it opens is answered with answer, and the text of each
    ''' message box kept, so that no test waits on a dialog. A file dialog answered OK takes the
    ''' file name set on it before, as its accept button does.
    ''' </summary>
    Friend Function Answering(ByVal answer As DialogResult, ByVal action As Action) As List(Of String)
        Dim texts As New List(Of String)
        Using timer As New Timer With {.Interval = 100}
            AddHandler timer.Tick, Sub()
                                       For Each open As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                           If Not open.Modal Then Continue For
                                           Dim field As FieldInfo = open.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                                           If field IsNot Nothing Then texts.Add(CStr(field.GetValue(open)))
                                           If field Is Nothing AndAlso answer = DialogResult.OK AndAlso open.AcceptButton IsNot Nothing Then
                                               open.AcceptButton.PerformClick()
                                           Else
                                               open.DialogResult = answer
                                           End If
                                       Next
                                   End Sub
            timer.Start()
            action()
        End Using
        Return texts
    End Function

    ''' <summary>
    ''' Types tab-separated rows into a grid from its first cell, as a user edits the cells one by
    ''' one; an empty field leaves its cell alone.
    ''' </summary>
    Friend Sub TypeRows(ByVal grid As DataGridView, ParamArray rows() As String)
        For row As Integer = 0 To rows.Length - 1
            Dim fields() As String = rows(row).Split(ControlChars.Tab)
            For column As Integer = 0 To fields.Length - 1
                If fields(column) = "" Then Continue For
                grid.CurrentCell = grid(column, row)
                grid.BeginEdit(True)
                grid.EditingControl.Text = fields(column)
                grid.EndEdit()
            Next
        Next
    End Sub

End Module
