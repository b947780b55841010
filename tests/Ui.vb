Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs a test on its own STA thread against the program's default MainForm, the instance the
''' program's modules use, and answers every modal dialog the test opens.
''' </summary>
Module Ui
    Public ReadOnly Home As String = Directory.CreateDirectory(Environment.GetEnvironmentVariable("HOME")).FullName
    Public ReadOnly AppFolder As String = Path.Combine(Home, "FunctionPlotter")
    ''' <summary>Caption and message of each modal dialog answered, in order.</summary>
    Public Dialogs As New List(Of String)

    Function Main() As MainForm
        Return Global.FunctionPlotter.My.MyProject.Forms.MainForm
    End Function

    ''' <summary>
    ''' answer gets each modal dialog (a message box too) and closes it; by default it is cancelled.
    ''' keepFiles False starts from a first run: no ini file and no functions file.
    ''' </summary>
    Sub Run(ByVal body As Action(Of MainForm), Optional ByVal answer As Action(Of Form) = Nothing, Optional ByVal keepFiles As Boolean = False)
        If Not keepFiles AndAlso Directory.Exists(AppFolder) Then Directory.Delete(AppFolder, True)
        Dialogs.Clear()
        Dim failure As Exception = Nothing
        Dim worker As New Thread(
            Sub()
                Dim answered As New HashSet(Of Form)
                Dim done As Boolean = False
                ' A second thread watches for modal dialogs and has each answered on the UI thread,
                ' so that a dialog the answer opens in turn is answered too.
                Dim watcher As New Thread(
                    Sub()
                        While Not done
                            Try
                                answered.RemoveWhere(Function(f) Not f.Visible)
                                For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                    If f.Modal AndAlso f.Visible AndAlso f.IsHandleCreated AndAlso answered.Add(f) Then
                                        f.BeginInvoke(New MethodInvoker(
                                            Sub()
                                                ' Read on the UI thread, once the dialog's Load has set its caption.
                                                Dim message = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                                Dialogs.Add(f.Text & ": " & If(message Is Nothing, "", CStr(message.GetValue(f))))
                                                Try
                                                    If answer Is Nothing Then f.DialogResult = DialogResult.Cancel Else answer(f)
                                                Catch ex As Exception
                                                    failure = If(failure, ex)
                                                    f.Close()
                                                End Try
                                            End Sub))
                                    End If
                                Next
                            Catch ex As InvalidOperationException
                            End Try
                            Thread.Sleep(200)
                        End While
                    End Sub)
                watcher.Start()
                AddHandler Application.ThreadException, Sub(sender, e) failure = If(failure, e.Exception)
                Try
                    Dim form = Main()
                    form.Show()
                    Pump()
                    body(form)
                Catch ex As Exception
                    failure = ex
                Finally
                    SavedFunctions = True
                    Main().Close()
                    Pump()
                    done = True
                    Global.FunctionPlotter.My.MyProject.Forms.MainForm = Nothing
                End Try
            End Sub)
        worker.SetApartmentState(ApartmentState.STA)
        worker.Start()
        Assert.True(worker.Join(60000), "the test did not finish in time; dialogs: " & String.Join(" | ", Dialogs))
        If failure IsNot Nothing Then Throw New Exception(failure.Message & " Dialogs: " & String.Join(" | ", Dialogs), failure)
    End Sub

    ''' <summary>Answers a file dialog by typing the file name and pressing its Open or Save button.</summary>
    Function ChooseFile(ByVal fileName As String) As Action(Of Form)
        Return Sub(dialog)
                   Dim all = Descendants(dialog)
                   all.OfType(Of ComboBox)().First(Function(box) box.DropDownStyle = ComboBoxStyle.DropDown).Text = fileName
                   all.OfType(Of Button)().First(Function(button) button.Text = "Open" OrElse button.Text = "Save").PerformClick()
               End Sub
    End Function

    Function Descendants(ByVal parent As Control) As List(Of Control)
        Dim all As New List(Of Control)
        For Each child As Control In parent.Controls
            all.Add(child)
            all.AddRange(Descendants(child))
        Next
        Return all
    End Function

    ''' <summary>Lets the form handle its pending events and paints.</summary>
    Sub Pump()
        For i As Integer = 1 To 10
            Application.DoEvents()
            Thread.Sleep(20)
        Next
    End Sub

    ''' <summary>Pixels of the drawing surface (or of the picture given) in exactly this colour.</summary>
    Function CountPixels(ByVal colour As Color, Optional ByVal picture As Bitmap = Nothing) As Integer
        picture = If(picture, bmpDrawingSurface)
        Dim count As Integer = 0
        For x As Integer = 0 To picture.Width - 1
            For y As Integer = 0 To picture.Height - 1
                If picture.GetPixel(x, y).ToArgb() = colour.ToArgb() Then count += 1
            Next
        Next
        Return count
    End Function
End Module

Module Events
    ''' <summary>Clicks a toolbar item with the mouse, so that the toolbar raises ItemClicked.</summary>
    Sub Click(ByVal item As ToolStripItem)
        Dim centre As New MouseEventArgs(MouseButtons.Left, 1, item.Bounds.X + item.Bounds.Width \ 2, item.Bounds.Y + item.Bounds.Height \ 2, 0)
        Raise(item.Owner, "OnMouseMove", centre)
        Raise(item.Owner, "OnMouseDown", centre)
        Raise(item.Owner, "OnMouseUp", centre)
    End Sub

    ''' <summary>Raises a control's event as a user's mouse would, through its protected On... method.</summary>
    Sub Raise(ByVal target As Control, ByVal onMethod As String, ByVal e As EventArgs)
        target.GetType().GetMethod(onMethod, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, New Type() {e.GetType()}, Nothing).Invoke(target, New Object() {e})
    End Sub
End Module
