Imports System.Reflection
Imports Microsoft.Office.Interop
Imports NUnit.Framework

''' <summary>
''' Starts the real Form1 on drawings handed to the running stand-in Visio, finds its controls, and
''' answers the modal dialogs that it opens, as a user would.
''' </summary>
Public MustInherit Class Ui
    ''' <summary>A drawing of the stand-in: a group with a subshape, shapes on a visible and on a
    ''' hidden layer, one with no layer, one with no text, and a background page.</summary>
    Protected Const Plan As String =
        "<Document><Page Name='Page-1'><Layer Name='Walls' Visible='1'/><Layer Name='Notes' Visible='0'/>" &
        "<Shape Name='Group' Text='Kitchen' Layers='Walls'><Shape Name='Sub' Text='Kitchen door'/></Shape>" &
        "<Shape Name='Wall' Text='Kitchen wall' Layers='Walls'/><Shape Name='Note' Text='Kitchen note' Layers='Notes'/>" &
        "<Shape Name='Free' Text='Kitchen sink'/><Shape Name='Empty'/></Page>" &
        "<Page Name='Back' Background='1'><Shape Name='Title' Text='Kitchen plan'/></Page></Document>"
    Protected Form As Find_Replace.Form1
    Protected Folder As String

    <SetUp> Public Sub NewFolderAndNoSettings()
        If GetSetting("Find&Replace", "Settings", "Top") <> "" Then DeleteSetting("Find&Replace")
        Folder = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        IO.Directory.CreateDirectory(Folder)
    End Sub

    <TearDown> Public Sub CloseAll()
        For Each open In Application.OpenForms.Cast(Of Form).ToList()
            open.Close()
        Next
        IO.Directory.Delete(Folder, True)
    End Sub

    ''' <summary>Writes a file into the test's folder and returns its path.</summary>
    Protected Function Write(name As String, text As String) As String
        Dim path = IO.Path.Combine(Folder, name)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(path))
        IO.File.WriteAllText(path, text)
        Return path
    End Function

    ''' <summary>Shows Form1 with the stand-in Visio running on the given drawings, or with none running.</summary>
    Protected Function Start(ParamArray drawings() As String) As Visio.Application
        Environment.SetEnvironmentVariable("VISIO_DOCUMENTS", String.Join(IO.Path.PathSeparator, drawings))
        If drawings.Length > 0 Then CType(GetObject(, "Visio.Application"), Visio.Application).Quit()
        Form = New Find_Replace.Form1
        Form.Show()
        Return If(drawings.Length > 0, GetObject(, "Visio.Application"), Nothing)
    End Function

    Protected Function Ctl(Of T As Control)(name As String) As T
        Return CType(Form.Controls.Find(name, True).Single(), T)
    End Function

    Protected Sub Click(name As String)
        Ctl(Of Button)(name).PerformClick()
    End Sub

    ''' <summary>Fills "Найти:" and "Заменить:" and clicks "Заменить все".</summary>
    Protected Sub Replace(pattern As String, substitute As String)
        Ctl(Of ComboBox)("cmb_Pattern").Text = pattern
        Ctl(Of ComboBox)("cmb_Substitute").Text = substitute
        Click("btn_ReplaceAll")
    End Sub

    ''' <summary>Every shape's Name=Text of a document, subshapes after their group.</summary>
    Protected Shared Function Texts(doc As Visio.Document) As String
        Dim all As New List(Of String)
        Dim walk As Action(Of Visio.Shapes) = Sub(shapes)
                                                  For Each sh As Visio.Shape In shapes
                                                      all.Add(sh.Name & "=" & sh.Characters.Text)
                                                      walk(sh.Shapes)
                                                  Next
                                              End Sub
        For Each pg As Visio.Page In doc.Pages
            walk(pg.Shapes)
        Next
        Return String.Join(";", all)
    End Function

    Protected Shared Function Selected(app As Visio.Application) As String
        Return String.Join(";", app.ActiveWindow.Selection.Cast(Of Visio.Shape).Select(Function(sh) sh.Name))
    End Function

    ''' <summary>
    ''' Runs the action while a timer answers each modal dialog that it opens: a message box is
    ''' closed; any other dialog takes the next answer into its text box or file name and is
    ''' accepted, or is cancelled when the answer is Nothing or none is left. Returns what each said.
    ''' </summary>
    Protected Shared Function Answering(action As Action, ParamArray answers() As String) As List(Of String)
        Dim said As New List(Of String), left As New Queue(Of String)(answers), done As New HashSet(Of Form)
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                Dim dialog = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(o) o.Modal AndAlso o.Visible AndAlso Not done.Contains(o))
                If dialog Is Nothing Then Exit Sub
                done.Add(dialog)
                Dim field = dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                If field IsNot Nothing Then said.Add(CStr(field.GetValue(dialog))) : dialog.Close() : Exit Sub
                said.Add(dialog.Text)
                Dim answer = If(left.Count > 0, left.Dequeue(), Nothing)
                If answer Is Nothing Then CType(dialog.CancelButton, Button).PerformClick() : Exit Sub
                Dim input = dialog.Controls.Cast(Of Control).FirstOrDefault(
                    Function(c) TypeOf c Is TextBox OrElse TypeOf c Is ComboBox AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown)
                If input IsNot Nothing Then input.Text = answer
                CType(dialog.AcceptButton, Button).PerformClick()
            End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Stop()
        End Try
        Return said
    End Function
End Class
