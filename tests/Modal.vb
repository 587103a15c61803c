Imports System.Reflection

''' <summary>
''' Shared by the tests: each works in a folder of its own, as Form1.Pasta, and answers the modal
''' windows that a step opens, as a user would.
''' </summary>
<Assembly: Apartment(Threading.ApartmentState.STA)>
Friend Module Modal
    Friend ReadOnly Forms As PLinear.My.MyProject.MyForms = PLinear.My.MyProject.Forms

    ''' <summary>
    ''' A new empty folder, set as Form1.Pasta.
    ''' </summary>
    Friend Function NewFolder() As String
        Dim folder = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName()) + "/"
        Directory.CreateDirectory(folder)
        Forms.Form1.Pasta = folder
        Return folder
    End Function

    ''' <summary>
    ''' Runs a step and gives the text of each message box it shows, closing them; a file dialog
    ''' gets fileName, or is cancelled when there is none. A step that goes on after it returns is
    ''' waited for until it has shown awaited messages.
    ''' </summary>
    Friend Function Answer(stepTaken As Action, Optional fileName As String = Nothing, Optional awaited As Integer = 0) As List(Of String)
        Dim messages As New List(Of String)
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                For Each window In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal).ToList()
                    Dim message = window.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                    If message IsNot Nothing Then
                        messages.Add(message.GetValue(window))
                        window.Close()
                    ElseIf fileName Is Nothing Then
                        window.DialogResult = DialogResult.Cancel
                    Else
                        Dim controls = Inside(window).ToList()
                        controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = fileName
                        controls.OfType(Of Button)().First(Function(b) b.Text = "Save" Or b.Text = "Open").PerformClick()
                    End If
                Next
            End Sub
        timer.Start()
        Try
            stepTaken()
            Application.DoEvents()
            Dim waiting = Stopwatch.StartNew()
            Do While messages.Count < awaited And waiting.Elapsed.TotalSeconds < 120
                Threading.Thread.Sleep(50)
                Application.DoEvents()
            Loop
        Finally
            timer.Dispose()
        End Try
        Return messages
    End Function

    ''' <summary>
    ''' Clicks the button that solves, then gives the report that Form5 was opened with.
    ''' </summary>
    Friend Function Report(solve As Button) As String
        Answer(Sub() solve.PerformClick())
        Assert.That(Forms.Form5.Visible)
        Forms.Form5.Close()
        Return Forms.Form1.auxnet
    End Function

    Private Iterator Function Inside(parent As Control) As IEnumerable(Of Control)
        For Each child As Control In parent.Controls
            Yield child
            For Each grandchild In Inside(child)
                Yield grandchild
            Next
        Next
    End Function
End Module
