Imports System.IO
Imports System.Reflection
Imports GallaTor.Data
Imports Npgsql

''' <summary>The database of a test: made anew from src/Database before each test.</summary>
Public Module Db

    Public Sub Reset()
        Dim folder = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Database")
        Execute(File.ReadAllText(Path.Combine(folder, "schema.sql")) & File.ReadAllText(Path.Combine(folder, "reference.sql")))
    End Sub

    Public Sub Execute(sql As String, ParamArray values As Object())
        Using cn = DataWorker.OpenConnection(), cmd As New NpgsqlCommand(sql, cn)
            For i = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("p" & i, values(i))
            Next
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Public Function Scalar(sql As String, ParamArray values As Object()) As Object
        Using cn = DataWorker.OpenConnection(), cmd As New NpgsqlCommand(sql, cn)
            For i = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("p" & i, values(i))
            Next
            Return cmd.ExecuteScalar()
        End Using
    End Function

End Module

''' <summary>Opens a screen as the start does, and works it as a person would.</summary>
Public Module Ui

    Public Function Open(name As String) As Form
        ' No message box may wait for a person: questions are answered Yes unless a test says otherwise.
        GallaTor.UI.Core.UserMessage.AutoResponse = GallaTor.UI.Core.UserMessageResponse.Yes
        GallaTor.UI.Core.UserMessage.LastMessage = Nothing
        Dim f = Global.Lordaren.Facturation.Winforms.KryptonToolkit.Program.CreateScreen(name, Global.Lordaren.Facturation.Winforms.KryptonToolkit.Program.BuildServices())
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>A control of the screen, by name.</summary>
    Public Function Find(Of T As Control)(root As Control, name As String) As T
        Return DirectCast(root.Controls.Find(name, True).Single, T)
    End Function

    ''' <summary>A component of the screen that is no control (a BindingSource…), by field name.</summary>
    Public Function Part(Of T)(owner As Object, name As String) As T
        Dim ty = owner.GetType
        Do
            Dim fi = ty.GetField("_" & name, BindingFlags.Instance Or BindingFlags.NonPublic)
            If fi IsNot Nothing Then Return DirectCast(fi.GetValue(owner), T)
            ty = ty.BaseType
        Loop
    End Function

    ''' <summary>Types into the text box inside a labelled control, then leaves it.</summary>
    Public Sub Type(form As Form, control As Control, text As String)
        Dim box = If(TypeOf control Is TextBoxBase, control, control.Controls.OfType(Of TextBoxBase).Single)
        box.Text = text
        form.ValidateChildren()
    End Sub

    ''' <summary>Raises a protected On… event method of a control (DoubleClick…).</summary>
    Public Sub Raise(control As Control, method As String, e As EventArgs)
        control.GetType.GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(control, {e})
        Application.DoEvents()
    End Sub

    ''' <summary>Clicks the middle of a grid cell with the mouse.</summary>
    Public Sub ClickCell(grid As DataGridView, row As Integer, column As String)
        Dim r = grid.GetCellDisplayRectangle(grid.Columns(column).Index, row, False)
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, r.X + r.Width \ 2, r.Y + r.Height \ 2, 0)
        Raise(grid, "OnMouseDown", e)
        Raise(grid, "OnMouseClick", e)
        Raise(grid, "OnMouseUp", e)
    End Sub

    ''' <summary>Presses a key on a control: the key-down message reaches its window as the keyboard's would.</summary>
    Public Sub Press(control As Control, key As Keys)
        Dim m = Message.Create(control.Handle, &H100, New IntPtr(key), IntPtr.Zero)
        control.GetType.GetMethod("WndProc", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(control, {m})
        Application.DoEvents()
    End Sub

    ''' <summary>Works the next dialog of that type once it is shown (a modal dialog holds the test until it closes).</summary>
    Public Sub WhenDialogShows(Of T As Form)(work As Action(Of T))
        Dim timer As New Timer With {.Interval = 20}
        AddHandler timer.Tick,
            Sub()
                Dim dialog = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(f) f.Visible)
                If dialog Is Nothing Then Return
                timer.Dispose()
                work(dialog)
            End Sub
        timer.Start()
    End Sub

    ''' <summary>Accepts the next folder dialog as it is (on the folder it proposes).</summary>
    Public Sub AcceptFolderDialog()
        Dim timer As New Timer With {.Interval = 20}
        AddHandler timer.Tick,
            Sub()
                Dim dialog = Application.OpenForms.OfType(Of Form).FirstOrDefault(Function(f) f.Visible AndAlso Not f.GetType.Namespace.StartsWith("Lordaren", StringComparison.Ordinal))
                If dialog Is Nothing Then Return
                timer.Dispose()
                dialog.DialogResult = DialogResult.OK
            End Sub
        timer.Start()
    End Sub

    ''' <summary>The text of the status strip.</summary>
    Public Function Status(form As Form) As String
        Return String.Join(" ", form.Controls.OfType(Of StatusStrip).SelectMany(Function(s) s.Items.Cast(Of ToolStripItem)).Select(Function(i) i.Text))
    End Function

End Module
