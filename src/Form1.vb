Imports Microsoft.Office.Interop

''' <summary>
''' The form holds all of the tool's logic. Button handlers choose a scope (active page, active
''' document, all open documents or a folder) and walk every shape through one of three operations.
''' Shared fields carry the compiled regex, the loaded word pairs, the counters and the log text
''' between the scope walkers and the per-shape routines.
''' </summary>
Public Class Form1
    Const appName As String = "Find&Replace Addon"
    Const Arrow As String = " --> "
    ''' <summary>
    ''' The Visio instance being worked on. It is attached to a running Visio at load and again
    ''' before each non-folder run. In folder mode, when nothing is attached, it is an invisible
    ''' instance started by DocFromFolder.
    ''' </summary>
    Dim vsoApp As Visio.Application
    Dim Filenames As Collection
    ''' <summary>
    ''' Holds a System.Text.RegularExpressions.Regex built by SetRegExp. Because it is typed Object,
    ''' its Match and Replace calls are late-bound.
    ''' </summary>
    Dim myReg As Object
    Dim options As System.Text.RegularExpressions.RegexOptions
    ''' <summary>
    ''' Word pairs loaded from a text or Excel file: row 0 is the text to find and row 1 its
    ''' replacement, one column per pair, so UBound(arrTXT, 2) + 1 is the pair count.
    ''' </summary>
    Dim arrTXT(,) As String
    Dim PathFolderName As String
    Dim strLayer As String
    Dim LogFile As String
    ''' <summary>
    ''' Accumulates one line per replacement during a run. SelectionProcedures empties it first and
    ''' WriteLog appends it to LogFile at the end.
    ''' </summary>
    Dim Logtxt As String
    ''' <summary>
    ''' True when the run comes from the Replace All button (regex from the two combo boxes) and
    ''' False when it comes from the file-based Execute button; SelectCodeOperation reads it.
    ''' </summary>
    Dim ReplaceAllClick As Boolean
    ''' <summary>
    ''' Set when a per-pair regex fails to compile in ReplaceSubstitutionSH. The walk then skips the
    ''' remaining shapes, OpenVisioFile closes the current document unsaved, and DocFromFolder stops
    ''' opening further files. Both replace buttons clear it before a run.
    ''' </summary>
    Dim bStop As Boolean
    Dim DocCount, PageCount, ShapeCount, ReplaceCount, SelectCount As Integer
    ''' <summary>
    ''' Upper bound on how many Pattern_n and Substitute_n history entries SaveSettings reads from
    ''' and writes to the registry.
    ''' </summary>
    Dim MaxItemsCount As Byte = 20
    ''' <summary>
    ''' Holds 1, 2 or 3 from SelectCodeOperation and decides which replace routine
    ''' SelectOperationForSHAndSubSH calls for every shape of a run.
    ''' </summary>
    Dim OperationCode As Byte
    '__________ Основная форма___________________________________
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Index 4 is "Только видимые слои и без слоя" in the designer's list. It is set before the
        ' registry is read so that a saved LayersIndex can override it.
        cmb_Layers.SelectedIndex = 4
        SaveSettings(0)
        ' If GetObject finds no running Visio, the error jumps to ErChk, which switches the form
        ' to folder mode; that mode can start its own invisible instance.
        On Error GoTo ErChk    ' Проверяем наличие запущенного Visio
        vsoApp = GetObject(, "Visio.Application")
        opt_ActiveDocument.Checked = True
        Me.Text = appName & " For Microsoft Visio"
        Exit Sub
ErChk:
        opt_DocumentsFromFolder.Checked = True
    End Sub
    Private Sub btn_Close_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_Close.Click
        ' Settings are written only through this button, so closing the window any other way skips
        ' saving.
        SaveSettings(1)
        Me.Close()
    End Sub
    '__________ Кнопка 'Найти все' ________________________________
    Private Sub btn_FindAll_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles btn_FindAll.Click
        ProgressOnStart()
        ' The progress label is coloured before validation, so an empty pattern leaves it showing
        ' the waiting text.
        If String.IsNullOrEmpty(cmb_Pattern.Text) Then MSG(6) : Exit Sub
        If Not SetRegExp() Then Exit Sub
        Try    ' Проверяем наличие запущенного Visio
            vsoApp = GetObject(, "Visio.Application")
        Catch
            MSG(2) : Exit Sub
        End Try
        If vsoApp.ActiveDocument Is Nothing Then MSG(2) : Exit Sub
        ShapeCount = 0 : SelectCount = 0
        Dim atcShColl As Object
        If ckb_OnlySelect.Checked Then
            ' The collection is either the current selection or all top-level shapes of the active
            ' page. It is cleared by DeselectAll below, and matching shapes are then reselected
            ' one by one.
            atcShColl = vsoApp.ActiveWindow.Selection
        Else
            atcShColl = vsoApp.ActivePage.Shapes
        End If
        If atcShColl.Count = 0 Then MSG(7) : Exit Sub
        vsoApp.ActiveWindow.DeselectAll()
        ' The loop uses an index rather than For Each because the collection is indexed
        ' late-bound, starting at 1.
        For l As Short = 1 To atcShColl.Count
            SelectShapeFindAll(atcShColl(l))
        Next
        FinalInfo()
        lbl_Progress.Text = "Готово! Обработано фигур: " & ShapeCount & ". Выделено: " & SelectCount & "."
        AddPatternAndSubstitute(cmb_Pattern)
    End Sub
    ''' <summary>
    ''' Selects the shape in the active window when its text matches the pattern and it passes the
    ''' shape-type and layer filters, then recurses into subshapes if they are enabled. A shape with
    ''' empty text, such as a plain group, is not counted, but its subshapes are still searched.
    ''' </summary>
    Private Sub SelectShapeFindAll(ByVal sh As Object)
        If Len(sh.Characters.Text) = 0 Then GoTo subShapes
        ' From here on, COM or selection errors are swallowed. Err.Number is checked after Select
        ' so that only selections that succeeded are counted.
        On Error Resume Next
        ' Calls the static Regex.Match form with the current pattern text and options, so the
        ' result follows the combo box and option checkboxes at this moment.
        Dim find_d As System.Text.RegularExpressions.Match = myReg.Match(sh.characters.text, _
                           cmb_Pattern.Text, options)
        If find_d.Success And CheckTypeShape(sh) And CheckLayerShape(sh) Then
            ' Shapes whose parent has Type 2 are added with visSubSelect and all others with
            ' visSelect. The selection accumulates because DeselectAll ran once before the walk.
            If sh.Parent.Type = 2 Then
                vsoApp.ActiveWindow.Select(sh, Visio.VisSelectArgs.visSubSelect)
            Else
                vsoApp.ActiveWindow.Select(sh, Visio.VisSelectArgs.visSelect)
            End If
            If Err.Number = 0 Then SelectCount = SelectCount + 1
        End If
        ShapeCount = ShapeCount + 1
subShapes:
        If ckb_SubShapes.Checked Then
            For n As Short = 1 To sh.Shapes.Count
                SelectShapeFindAll(sh.Shapes(n))
            Next
        End If
    End Sub
    Private Sub btn_ReplaceAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ReplaceAll.Click
        If String.IsNullOrEmpty(cmb_Pattern.Text) Then MSG(6) : Exit Sub
        ReplaceAllClick = True
        bStop = False
        SelectionProcedures()
    End Sub
    Private Sub btn_ExecuteFromFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ExecuteFromFile.Click
        bStop = False
        ' The empty Then branch exists so that folder mode with no folder chosen falls through to
        ' MSG(1). Every other case runs the file-based operation and exits.
        If opt_DocumentsFromFolder.Checked And Len(PathFolderName) = 0 Then
        Else
            ' A path restored from the registry enables this button before any pairs are loaded.
            If arrTXT Is Nothing Then MSG(3) : Exit Sub
            ReplaceAllClick = False
            SelectionProcedures()
            Exit Sub
        End If
        MSG(1)
    End Sub
    ''' <summary>
    ''' Shared driver for both replace buttons. It validates the target, builds the regex only for
    ''' Replace All, resets counters and the log, dispatches to the scope walker chosen by the radio
    ''' buttons, then updates history, writes the log and shows totals.
    ''' </summary>
    Private Sub SelectionProcedures()
        If Not opt_DocumentsFromFolder.Checked Then
            On Error Resume Next    ' Проверяем наличие запущенного Visio
            ' Re-attaches on every run so that a Visio started or restarted after the form loaded
            ' is picked up. Failure, or a Visio with no document open, shows MSG(2) and aborts
            ' before any counters change.
            vsoApp = GetObject(, "Visio.Application")
            If Err.Number Then MSG(2) : Exit Sub
            If vsoApp.ActiveDocument Is Nothing Then MSG(2) : Exit Sub
        Else
            If Len(PathFolderName) = 0 Then MSG(1) : Exit Sub
        End If
        ' Only mode 1 compiles here. Mode 3 compiles once per word pair inside
        ' ReplaceSubstitutionSH, and mode 2 uses plain string comparison.
        If ReplaceAllClick Then If Not SetRegExp() Then Exit Sub
        ProgressOnStart()
        OperationCode = SelectCodeOperation()
        Logtxt = String.Empty : DocCount = 0 : PageCount = 0 : ShapeCount = 0 : ReplaceCount = 0
        If opt_ActiveDocument.Checked Then
            If opt_ActivePage.Checked Then
                Dim ObjCollection As Object
                ' IIf evaluates both arguments, so ActiveWindow.Selection and ActivePage.Shapes
                ' are both read even though only one is used.
                ObjCollection = IIf(ckb_OnlySelect.Checked, vsoApp.ActiveWindow.Selection, vsoApp.ActivePage.Shapes)
                SortOutActDocActPage(ObjCollection)
            Else
                SortOutActDocAllPages()
            End If
        Else
            If opt_AllOpenDocuments.Checked Then
                SortOutAllDocsAllPages()
            ElseIf opt_DocumentsFromFolder.Checked Then
                DocFromFolder()
            End If
        End If
        ' With per-pair substitution, the combo boxes end up holding the last file pair, so they
        ' are not added to the history.
        If Not ckb_PasteRegExp.Checked Then
            AddPatternAndSubstitute(cmb_Pattern)
            AddPatternAndSubstitute(cmb_Substitute)
        End If
        WriteLog() : FinalInfo()
    End Sub
    ''' <summary>
    ''' The active-page scope counts exactly one document and one page, whatever the collection
    ''' holds.
    ''' </summary>
    Private Sub SortOutActDocActPage(ByVal ObjCollection As Object)
        Dim sh As Object
        DocCount = DocCount + 1 : PageCount = PageCount + 1
        For Each sh In ObjCollection
            SelectOperationForSHAndSubSH(sh)
        Next
    End Sub
    Private Sub SortOutActDocAllPages()
        Dim pg, sh As Object
        DocCount = DocCount + 1
        For Each pg In vsoApp.ActiveDocument.Pages
            ' Background pages are skipped unless the checkbox includes them; PageCount counts
            ' only pages that were walked.
            If CheckBackgroundPage(pg) Then
                For Each sh In pg.Shapes
                    SelectOperationForSHAndSubSH(sh)
                Next
                PageCount = PageCount + 1
            End If
        Next
    End Sub
    Private Sub SortOutAllDocsAllPages()
        Dim doc, pg, sh As Object
        For Each doc In vsoApp.Documents
            ' Only documents whose Type is 1 are walked and counted.
            If doc.Type = 1 Then
                For Each pg In doc.Pages
                    If CheckBackgroundPage(pg) Then
                        For Each sh In pg.Shapes
                            SelectOperationForSHAndSubSH(sh)
                        Next
                        PageCount = PageCount + 1
                    End If
                Next
                DocCount = DocCount + 1
            End If
        Next
    End Sub
    ''' <summary>
    ''' Applies the operation chosen for this run to one shape, then recurses into its subshapes
    ''' when that option is on. Unlike the Find All walk, every visited shape is counted and
    ''' descended into, even when its text is empty, until bStop ends the run.
    ''' </summary>
    Private Sub SelectOperationForSHAndSubSH(ByVal sh As Object)
        If bStop Then Exit Sub
        Select Case OperationCode
            Case 1 : ReplaceRegExpSH(sh)
            Case 2 : ReplaceEasySH(sh)
            Case 3 : ReplaceSubstitutionSH(sh)
        End Select
        ShapeCount = ShapeCount + 1
        If ckb_SubShapes.Checked Then
            For n As Short = 1 To sh.Shapes.Count
                SelectOperationForSHAndSubSH(sh.Shapes(n))
            Next
        End If
    End Sub
    Private Sub ReplaceRegExpSH(ByVal sh As Object)
        If Len(sh.Characters.Text) = 0 Then Exit Sub
        If CheckTypeShape(sh) And CheckLayerShape(sh) Then _
        ReplaceMyReg(sh)
    End Sub
    ''' <summary>
    ''' Mode 2: a shape changes only when its whole text equals a find word. Text is re-read on
    ''' every pass, so pairs chain. For example, pairs (A, B) and (B, C) turn text "A" into "B" and
    ''' then "C", counting two replacements and logging two lines.
    ''' </summary>
    Private Sub ReplaceEasySH(ByVal sh As Object)
        On Error Resume Next
        If Len(sh.Characters.Text) = 0 Then Exit Sub
        For n As Short = 0 To UBound(arrTXT, 2)
            If sh.Characters.Text = arrTXT(0, n) And CheckTypeShape(sh) And CheckLayerShape(sh) Then
                Dim tmpstr As String = sh.Characters.Text
                sh.Characters.Text = Replace(sh.Characters.Text, arrTXT(0, n), arrTXT(1, n))
                ' In a single-line If, both the counter and the log call depend on the error
                ' check.
                If Err.Number = 0 Then ReplaceCount = ReplaceCount + 1 : EventToLog(sh, tmpstr)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Mode 3: each file pair is loaded into the pattern and substitute combo boxes and compiled,
    ''' then applied in order, so later patterns see the output of earlier ones. A pattern that
    ''' fails to compile sets bStop and abandons the remaining pairs.
    ''' </summary>
    Private Sub ReplaceSubstitutionSH(ByVal sh As Object)
        If Len(sh.Characters.Text) = 0 Then Exit Sub
        If CheckTypeShape(sh) And CheckLayerShape(sh) Then
            For n As Integer = 0 To UBound(arrTXT, 2)
                cmb_Pattern.Text = arrTXT(0, n)
                cmb_Substitute.Text = arrTXT(1, n)
                If Not SetRegExp() Then bStop = True : Exit Sub
                ReplaceMyReg(sh)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Replaces only when myReg finds a match. The old text is kept in tmpstr for the log line, and
    ''' the counter rises by one per changed shape, not per match.
    ''' </summary>
    Private Sub ReplaceMyReg(ByVal sh As Object)
        Dim tmpstr As String = sh.Characters.Text
        Dim find_d As System.Text.RegularExpressions.Match = myReg.Match(tmpstr)
        On Error Resume Next
        If find_d.Success Then
            If ckb_ReplaceAllFound.Checked Then
                ' Replace-all mode uses the static Regex.Replace with the pattern text and
                ' options, which gives the same result as myReg with every match replaced.
                sh.Characters.Text = myReg.Replace(tmpstr, cmb_Pattern.Text, cmb_Substitute.Text, options)
            Else
                ' Limited mode replaces at most num_ReplaceCount matches found from character
                ' index num_StartPosition. For example, "a-a-a" with pattern "a", substitute "b",
                ' count 2 and start 0 gives "b-b-a"; with start 2 it gives "a-b-b".
                sh.Characters.Text = myReg.Replace(tmpstr, cmb_Substitute.Text, Convert.ToInt16(num_ReplaceCount.Value), _
                                                    Convert.ToInt16(num_StartPosition.Value))
            End If
            If Err.Number = 0 Then ReplaceCount = ReplaceCount + 1 : EventToLog(sh, tmpstr)
        End If
    End Sub
    Private Sub DocFromFolder()
        If Not ReplaceAllClick Then
            If UBound(arrTXT, 2) < 0 Then MSG(3) : Exit Sub
        End If
        ' An invisible instance is created only when no Visio was attached. If it ends with no
        ' documents open, the last block quits it and clears vsoApp so the next run starts fresh.
        If vsoApp Is Nothing Then vsoApp = CreateObject("Visio.InvisibleApp")
        Filenames = New Collection
        Dim fso As Object = CreateObject("Scripting.FileSystemObject")
        Dim folder As Object = fso.GetFolder(PathFolderName)
        ReadFileNames(folder)
        ' Files are opened one at a time in the order ReadFileNames collected them; bStop ends the
        ' batch after the current file has been closed.
        For i As Short = 1 To Filenames.Count
            OpenVisioFile(Filenames.Item(i))
            If bStop Then Exit For
        Next i
        If vsoApp.Documents.Count = 0 Then
            vsoApp.Quit()
            vsoApp = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Collects full paths into Filenames, recursing into subfolders when that option is on. The
    ''' name is lowercased before the Like test, so "Plan.VSDX" and "a.vsd" both match "*.vsd*".
    ''' </summary>
    Private Sub ReadFileNames(ByVal folder As Object)
        Dim fil, sub_folder As Object
        For Each fil In folder.Files
            If LCase(fil.Name) Like "*.vsd*" Then
                Filenames.Add(fil.Path)
            End If
        Next fil
        If ckb_IncludingSubFolders.Checked Then
            For Each sub_folder In folder.SubFolders
                ReadFileNames(sub_folder)
            Next sub_folder
        End If
    End Sub
    Private Sub OpenVisioFile(ByVal PathName)
        Dim doc As Object
        ' The document is processed page by page with the same per-shape dispatcher as the
        ' open-document scopes.
        doc = vsoApp.Documents.OpenEx(PathName, 96)
        Dim pg, sh As Object
        DocCount = DocCount + 1
        For Each pg In doc.Pages
            If CheckBackgroundPage(pg) Then
                For Each sh In pg.Shapes
                    SelectOperationForSHAndSubSH(sh)
                    ' Jumping to closeDoc skips the save block, so a document whose pair list
                    ' failed partway is closed without keeping its changes.
                    If bStop Then GoTo closeDoc
                Next
                PageCount = PageCount + 1
            End If
        Next
        ' Unmodified documents are closed without saving.
        If Not doc.Saved Then
            If ckb_DocSaveAs.Checked Then
                ' The new name inserts _New before the extension, as in plan.vsdx becoming
                ' plan_New.vsdx, whatever the extension's case.
                doc.SaveAsEx(IO.Path.ChangeExtension(PathName, Nothing) & "_New" & IO.Path.GetExtension(PathName), 2)
            Else
                doc.Save()
            End If
        End If
closeDoc:
        doc.Close()
    End Sub
    '__________ Кнопка просмотра, папка с документами ____________
    Private Sub btn_BrouseVsd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_BrouseVsd.Click
        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then _
            PathFolderName = FolderBrowserDialog1.SelectedPath
    End Sub
    Private Sub btn_BrouseFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_BrouseFile.Click
        Dim dialog_fileexcel As New OpenFileDialog()
        dialog_fileexcel.Filter = "Txt files (*.txt)|*.txt|Excel files (*.xls*)|*.xls*"
        dialog_fileexcel.FilterIndex = 2   'txt,xls*
        If dialog_fileexcel.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txt_PathFile.Text = dialog_fileexcel.FileName
            ' Anything not ending in ".txt" is treated as an Excel workbook. The form is minimized
            ' while Excel shows its range prompts and restored afterwards.
            If Strings.Right(LCase$(dialog_fileexcel.FileName), 4) = ".txt" Then
                ReadTxtFile()
            Else
                WindowState = Windows.Forms.FormWindowState.Minimized
                OpenExcelFile()
                WindowState = Windows.Forms.FormWindowState.Normal
            End If
            ' The count is read from arrTXT's second bound, so a load that failed before the list
            ' was sized, such as a cancelled range prompt, reports no pairs.
            lbl_Info.Text = "Количество пар слов: " & UBound(arrTXT, 2) + 1
        End If
    End Sub
    ''' <summary>
    ''' Opens the workbook in a visible Excel and asks the user to select a find range and a replace
    ''' range. Their values are copied pairwise into arrTXT, sized from whichever range has fewer
    ''' cells. Any error, including a cancelled prompt, jumps to nextEx, which closes the workbook
    ''' unsaved and quits Excel.
    ''' </summary>
    Private Sub OpenExcelFile()
        ReDim arrTXT(1, -1)
        Dim excel, wb, MyRG1, MyRG2 As Object
        Dim j As Short
        Dim i, l, lim_i As Integer
        excel = CreateObject("Excel.Application")
        excel.Visible = True
        wb = excel.Workbooks.Open(txt_PathFile.Text)
        wb.Activate()
        On Error GoTo nextEx
selectRanges:
        excel.Goto(Reference:=wb.Worksheets(1).Range("A1"))
        excel.ActiveCell.Select()
        MyRG1 = excel.InputBox(Prompt:="Выделите диапазон: 'Что найти'", Title:="Выбор диапазона", Type:=64)
        excel.Goto(Reference:=wb.Worksheets(1).Range("A1"))
        excel.ActiveCell.Select()
        MyRG2 = excel.InputBox(Prompt:="Выделите диапазон: 'На что заменить'", Title:="Выбор диапазона", Type:=64)
        ' Ranges of different rank cannot be paired, so the user is asked to select both ranges
        ' again, with no limit on retries.
        If MyRG1.Rank <> MyRG2.Rank Then MSG(4) : GoTo selectRanges
        j = 0
        'Перебор двумерных массивов с разными размерностями по элементам.
        If MyRG1.Rank = 2 Then
            ' The product of the two bounds is the cell count. A 3x2 range against a 4x2 range
            ' gives 6 against 8, so arrTXT gets 6 columns taken from the first 6 cells of each
            ' range.
            If Not UBound(MyRG1, 1) * UBound(MyRG1, 2) > UBound(MyRG2, 1) * UBound(MyRG2, 2) Then
                ReDim arrTXT(1, UBound(MyRG1, 1) * UBound(MyRG1, 2) - 1)
                ' A single-column range maps row i to pair i-1. Wider ranges are flattened row by
                ' row through j: (1,1), (1,2), ..., (2,1).
                If UBound(MyRG1, 2) = 1 Then
                    For i = 1 To UBound(MyRG1, 1)
                        For l = 1 To UBound(MyRG1, 2)
                            arrTXT(0, i - 1) = MyRG1(i, l)
                            arrTXT(1, i - 1) = MyRG2(i, l)
                        Next l
                    Next i
                Else
                    For i = 1 To UBound(MyRG1, 1)
                        For l = 1 To UBound(MyRG1, 2)
                            arrTXT(0, j) = MyRG1(i, l)
                            arrTXT(1, j) = MyRG2(i, l)
                            j = j + 1
                        Next l
                    Next i
                End If
            Else
                ReDim arrTXT(1, UBound(MyRG2, 1) * UBound(MyRG2, 2) - 1)
                If UBound(MyRG2, 2) = 1 Then
                    For i = 1 To UBound(MyRG2, 1)
                        For l = 1 To UBound(MyRG2, 2)
                            arrTXT(0, i - 1) = MyRG1(i, l)
                            arrTXT(1, i - 1) = MyRG2(i, l)
                        Next l
                    Next i
                Else
                    For i = 1 To UBound(MyRG2, 1)
                        For l = 1 To UBound(MyRG2, 2)
                            arrTXT(0, j) = MyRG1(i, l)
                            arrTXT(1, j) = MyRG2(i, l)
                            j = j + 1
                        Next l
                    Next i
                End If
            End If
        Else
            ' One-dimensional values are paired by position up to the shorter length.
            If Not UBound(MyRG1, 1) > UBound(MyRG2, 1) Then
                ReDim arrTXT(1, UBound(MyRG1, 1) - 1)
                For lim_i = 1 To UBound(MyRG1, 1)
                    arrTXT(0, lim_i - 1) = MyRG1(lim_i)
                    arrTXT(1, lim_i - 1) = MyRG2(lim_i)
                Next lim_i
            Else
                ReDim arrTXT(1, UBound(MyRG2, 1) - 1)
                For lim_i = 1 To UBound(MyRG2, 1)
                    arrTXT(0, lim_i - 1) = MyRG1(lim_i)
                    arrTXT(1, lim_i - 1) = MyRG2(lim_i)
                Next lim_i
            End If
        End If
nextEx:
        wb.Close(SaveChanges:=False)
        excel.Application.Quit()
    End Sub
    ''' <summary>
    ''' Each line is split at its first tab: the text before it is the find word and the next field
    ''' is the replacement, so "cat&lt;TAB&gt;dog" gives the pair ("cat", "dog"). Further fields are
    ''' ignored, and a line without a tab, such as a blank one, is skipped.
    ''' </summary>
    Private Sub ReadTxtFile()
        ReDim arrTXT(1, -1)
        On Error GoTo nexTXT
        Dim allLines() As String = System.IO.File.ReadAllLines(txt_PathFile.Text)
        ' Sized from the line count, so an empty file yields UBound -1 and the loop does not run.
        ReDim arrTXT(1, UBound(allLines))
        Dim n, p As Integer
        Dim fields() As String
        For n = 0 To UBound(allLines)
            fields = Split(allLines(n), vbTab)   'vbTab - символ табуляции
            If UBound(fields) = 0 Then Continue For
            arrTXT(0, p) = fields(0)
            arrTXT(1, p) = fields(1)
            p = p + 1
        Next n
        ReDim Preserve arrTXT(1, p - 1)
nexTXT:
    End Sub
    '_____ Запись в лог ________________________________________
    Private Sub EventToLog(ByVal sh As Object, ByVal input As Object)
        ' Each entry reads document --> page --> shape --> old text --> new text. It is read after
        ' the replacement, so the last field is the shape's current text.
        If ckb_EventToLog.Checked Then Logtxt = Logtxt & sh.Document.Name & Arrow & _
        sh.ContainingPage.Name & Arrow & sh.Name & Arrow & input & Arrow & _
        sh.Characters.Text & vbCrLf
    End Sub
    Private Sub WriteLog()
        If ckb_EventToLog.Checked Then
            If Not String.IsNullOrEmpty(Logtxt) Then
                ' Each run's block starts with a timestamp header and a divider, then is written
                ' to LogFile through FileSystemObject. Nothing is written when no replacement
                ' happened.
                Logtxt = "Сохранено: " & Now & vbCrLf & ">-----------------------------" & _
                vbCrLf & Logtxt & vbCrLf
                Dim filesys, ts As Object
                filesys = CreateObject("Scripting.FileSystemObject")
                ts = filesys.OpenTextFile(LogFile, 8, True)
                ts.Write(Logtxt)
                ts.Close()
            End If
        End If
    End Sub
    Private Sub ProgressOnStart()
        lbl_Progress.Text = "Немного подождем..."
        lbl_Progress.BackColor = System.Drawing.Color.SandyBrown
    End Sub
    Private Sub FinalInfo()
        lbl_Progress.BackColor = System.Drawing.Color.LightGreen
        lbl_Progress.Text = "Готово! Обработано документов: " & DocCount & _
        ". Страниц: " & PageCount & ". Фигур: " & ShapeCount & ". Замена текста: " _
        & ReplaceCount & "."
    End Sub
    '_____ Включение/выключение элементов ______________________
    Private Sub On_CtlFromFile()
        ckb_PasteRegExp.Enabled = True
        btn_ExecuteFromFile.Enabled = True
    End Sub
    Private Sub Off_CtlFromFile()
        ckb_PasteRegExp.Enabled = False : ckb_PasteRegExp.Checked = False
        btn_ExecuteFromFile.Enabled = False
    End Sub
    ''' <summary>
    ''' Enables the controls that apply to the chosen scope. Folder mode forces All Pages, because
    ''' files opened from disk have no active page or selection, and it disables Find All for the
    ''' same reason.
    ''' </summary>
    Private Sub SwitchControls()
        If opt_ActiveDocument.Checked And opt_ActivePage.Checked Then
            btn_BrouseVsd.Enabled = False : ckb_OnlySelect.Enabled = True : _
            btn_FindAll.Enabled = True : ckb_DocSaveAs.Enabled = False : _
            ckb_IncludingSubFolders.Enabled = False
        ElseIf opt_ActiveDocument.Checked And opt_AllPages.Checked Then
            ckb_DocSaveAs.Enabled = False
        ElseIf opt_AllOpenDocuments.Checked Then
            btn_BrouseVsd.Enabled = False : ckb_OnlySelect.Enabled = False : _
            btn_FindAll.Enabled = False : ckb_DocSaveAs.Enabled = False : _
            ckb_IncludingSubFolders.Enabled = False
        ElseIf opt_DocumentsFromFolder.Checked Then
            btn_BrouseVsd.Enabled = True : ckb_OnlySelect.Enabled = False : _
            btn_FindAll.Enabled = False : ckb_DocSaveAs.Enabled = True : _
            ckb_IncludingSubFolders.Enabled = True : opt_AllPages.Checked = True
        End If
    End Sub
    '____ Запросы ______________________________________________
    Private Sub GetLayer(ByVal arg As Object)
        Dim msgText As String = String.Empty
        Select Case arg
            Case 1
                msgText = "Задать подстроку для поиска в имени слоя." & vbCrLf & _
                "Используйте подстановочные знаки функции Like:" & vbCrLf & _
                "(*, ?, #, [charlist], [!charlist])."
            Case 2
                msgText = "Задать имя слоя для поиска."
        End Select
        strLayer = InputBox(msgText, appName)
        ' Cancelling, or giving no name, goes back to the choice that needs none.
        If String.IsNullOrEmpty(strLayer) Then cmb_Layers.SelectedIndex = 4
    End Sub
    Private Sub MSG(ByVal arg As Object)
        Dim msgText As String = String.Empty
        Select Case arg
            Case 1
                msgText = "Не выбрана папка с документами!"
            Case 2
                msgText = "Отсутствуют открытые документы Visio!"
            Case 3
                msgText = "Нет списка для поиска!"
            Case 4
                msgText = "Размерности массивов не совпадают!"
            Case 6
                msgText = "Поле 'Найти' пусто." & vbCrLf & _
                "Задайте значения для этого поля."
            Case 7
                msgText = "Нет объектов для обработки." & vbCrLf & _
                "Возможно отмечен чекбокс 'Только среди выделенных объектов'."
        End Select
        MsgBox(msgText, vbInformation + vbOKOnly, appName)
    End Sub
    ''' <summary>
    ''' Moves the current text to the top of the drop-down history without duplicates. For example,
    ''' items {"a", "b"} with text "b" become {"b", "a"}, and new text is simply inserted first.
    ''' Empty text leaves the list unchanged.
    ''' </summary>
    Private Sub AddPatternAndSubstitute(ByVal obj As Object)
        If String.IsNullOrEmpty(obj.Text) Then Exit Sub
        Dim tx As String = obj.Text
        Dim f As Short = obj.FindStringExact(obj.Text)
        If f <> -1 Then obj.Items.RemoveAt(f)
        obj.Items.Insert(0, tx)
        obj.SelectedIndex = 0
    End Sub
    '________ Работа с реестром___________________________________
    Private Sub SaveSettings(ByVal arg As Object)
        Dim Pattern, Substitute As String
        Select Case arg
            Case 0
                ' Everything is restored only when a Top value exists, which happens after the
                ' first save. Until then the designer defaults stay.
                If GetSetting("Find&Replace", "Settings", "Top", "") <> "" Then
                    Me.Top = GetSetting("Find&Replace", "Settings", "Top", "")
                    Me.Left = GetSetting("Find&Replace", "Settings", "Left", "")
                    ckb_IncludingSubFolders.Checked = GetSetting("Find&Replace", "Settings", "IncludingSubFolders", "")
                    ckb_IncludingBackPages.Checked = GetSetting("Find&Replace", "Settings", "IncludingBackPages", "")
                    cmb_Layers.SelectedIndex = GetSetting("Find&Replace", "Settings", "LayersIndex", "")
                    ckb_SubShapes.Checked = GetSetting("Find&Replace", "Settings", "SubShapes", "")
                    MaxItemsCount = GetSetting("Find&Replace", "Settings", "MaxItemsCount", "")
                    ckb_ReplaceAllFound.Checked = GetSetting("Find&Replace", "Settings", "ReplaceAllFound", "")
                    num_ReplaceCount.Value = GetSetting("Find&Replace", "Settings", "ReplaceCount", "")
                    num_StartPosition.Value = GetSetting("Find&Replace", "Settings", "StartPosition", "")
                    txt_PathFile.Text = GetSetting("Find&Replace", "Settings", "PathFile", "")
                    ckb_PasteRegExp.Checked = GetSetting("Find&Replace", "Settings", "PasteRegExp", "")
                    ckb_TopMost.Checked = GetSetting("Find&Replace", "Settings", "TopMost", "")
                    ckb_DocSaveAs.Checked = GetSetting("Find&Replace", "Settings", "DocSaveAs", "")
                    ckb_None.Checked = GetSetting("Find&Replace", "Settings", "Option_None", "")
                    If Not ckb_None.Checked Then
                        ckb_IgnoreCase.Checked = GetSetting("Find&Replace", "Settings", "Option_IgnoreCase", "")
                        ckb_Multiline.Checked = GetSetting("Find&Replace", "Settings", "Option_Multiline", "")
                        ckb_Singleline.Checked = GetSetting("Find&Replace", "Settings", "Option_Singleline", "")
                        ckb_ExplicitCapture.Checked = GetSetting("Find&Replace", "Settings", "Option_ExplicitCapture", "")
                        ckb_Compiled.Checked = GetSetting("Find&Replace", "Settings", "Option_Compiled", "")
                        ckb_RightToLeft.Checked = GetSetting("Find&Replace", "Settings", "Option_RightToLeft", "")
                        ckb_IgnorePatternWhitespace.Checked = GetSetting("Find&Replace", "Settings", "Option_IgnorePatternWhitespace", "")
                        ckb_ECMAScript.Checked = GetSetting("Find&Replace", "Settings", "Option_ECMAScript", "")
                        ckb_CultureInvariant.Checked = GetSetting("Find&Replace", "Settings", "Option_CultureInvariant", "")
                    End If
                    If MaxItemsCount < 0 Or MaxItemsCount > 255 Then MaxItemsCount = 20
                    ' History is read from Pattern_1 upward and stops at the first empty entry, so
                    ' a gap hides every later entry.
                    For i As Integer = 1 To MaxItemsCount
                        Pattern = GetSetting("Find&Replace", "Settings", "Pattern_" & i.ToString, "")
                        If Not String.IsNullOrEmpty(Pattern) Then _
                        cmb_Pattern.Items.Add(Pattern) Else Exit For
                    Next
                    If cmb_Pattern.Items.Count > 0 Then cmb_Pattern.SelectedIndex = 0
                    For k As Integer = 1 To MaxItemsCount
                        Substitute = GetSetting("Find&Replace", "Settings", "Substitute_" & k.ToString, "")
                        If Not String.IsNullOrEmpty(Substitute) Then _
                        cmb_Substitute.Items.Add(Substitute) Else Exit For
                    Next
                    If cmb_Substitute.Items.Count > 0 Then cmb_Substitute.SelectedIndex = 0
                End If
            Case 1
                SaveSetting("Find&Replace", "Settings", "Top", Me.Top)
                SaveSetting("Find&Replace", "Settings", "Left", Me.Left)
                SaveSetting("Find&Replace", "Settings", "IncludingSubFolders", _
                            ckb_IncludingSubFolders.Checked)
                SaveSetting("Find&Replace", "Settings", "IncludingBackPages", _
                            ckb_IncludingBackPages.Checked)
                SaveSetting("Find&Replace", "Settings", "SubShapes", ckb_SubShapes.Checked)
                ' Indices 5 and 6 are the two choices that prompt for a layer name. Storing 4 in
                ' their place keeps the SelectedIndexChanged handler from opening an InputBox
                ' while the form loads.
                If cmb_Layers.SelectedIndex > 4 Then
                    SaveSetting("Find&Replace", "Settings", "LayersIndex", 4)
                Else
                    SaveSetting("Find&Replace", "Settings", "LayersIndex", _
                            cmb_Layers.SelectedIndex)
                End If
                SaveSetting("Find&Replace", "Settings", "MaxItemsCount", MaxItemsCount)
                SaveSetting("Find&Replace", "Settings", "ReplaceAllFound", _
                            ckb_ReplaceAllFound.Checked)
                SaveSetting("Find&Replace", "Settings", "ReplaceCount", _
                            num_ReplaceCount.Value)
                SaveSetting("Find&Replace", "Settings", "StartPosition", _
                            num_StartPosition.Value)
                SaveSetting("Find&Replace", "Settings", "PathFile", _
                            txt_PathFile.Text)
                SaveSetting("Find&Replace", "Settings", "PasteRegExp", _
                            ckb_PasteRegExp.Checked)
                SaveSetting("Find&Replace", "Settings", "TopMost", _
                            ckb_TopMost.Checked)
                SaveSetting("Find&Replace", "Settings", "DocSaveAs", _
                            ckb_DocSaveAs.Checked)
                SaveSetting("Find&Replace", "Settings", "Option_None", _
                            ckb_None.Checked)
                If Not ckb_None.Checked Then
                    SaveSetting("Find&Replace", "Settings", "Option_IgnoreCase", _
                                ckb_IgnoreCase.Checked)
                    SaveSetting("Find&Replace", "Settings", "Option_Multiline", _
                                ckb_Multiline.Checked)
                    SaveSetting("Find&Replace", "Settings", "Option_Singleline", _
                                ckb_Singleline.Checked)
                    SaveSetting("Find&Replace", "Settings", "Option_ExplicitCapture", _
                                ckb_ExplicitCapture.Checked)
                    SaveSetting("Find&Replace", "Settings", "Option_Compiled", _
                                ckb_Compiled.Checked)
                    SaveSetting("Find&Replace", "Settings", "Option_RightToLeft", _
                                ckb_RightToLeft.Checked)
                    SaveSetting("Find&Replace", "Settings", "Option_IgnorePatternWhitespace", _
                                ckb_IgnorePatternWhitespace.Checked)
                    SaveSetting("Find&Replace", "Settings", "Option_ECMAScript", _
                                ckb_ECMAScript.Checked)
                    SaveSetting("Find&Replace", "Settings", "Option_CultureInvariant", _
                                ckb_CultureInvariant.Checked)
                End If
                Dim j, k As Integer
                ' Only the first MaxItemsCount entries are saved. Exit Sub on the substitute limit
                ' is safe only because that loop is the last step.
                For j = 0 To cmb_Pattern.Items.Count - 1
                    If j = MaxItemsCount Then Exit For
                    SaveSetting("Find&Replace", "Settings", "Pattern_" & CStr(j + 1), _
                                            cmb_Pattern.Items(j))
                Next j
                For k = 0 To cmb_Substitute.Items.Count - 1
                    If k = MaxItemsCount Then Exit Sub
                    SaveSetting("Find&Replace", "Settings", "Substitute_" & CStr(k + 1), _
                                            cmb_Substitute.Items(k))
                Next k
        End Select
    End Sub
    '_____ Регулярные выражения _______________________________
    Private Function SelectCodeOperation() As Object
        If ReplaceAllClick Then
            Return 1
        ElseIf ckb_PasteRegExp.Checked Then
            Return 3
        Else
            Return 2
        End If
    End Function
    ''' <summary>
    ''' Combines the checked options and compiles cmb_Pattern into myReg. Returns False after
    ''' showing the message when the pattern or the option mix is rejected, for example ECMAScript
    ''' combined with Singleline.
    ''' </summary>
    Private Function SetRegExp() As Boolean
        options = System.Text.RegularExpressions.RegexOptions.None
        Try
            If ckb_None.Checked Then
                options = System.Text.RegularExpressions.RegexOptions.None
            Else
                ' IgnoreCase is assigned rather than added because it comes first. The flags are
                ' distinct bits, so addition acts as Or: IgnoreCase plus Multiline gives 1 + 2 =
                ' 3.
                If ckb_IgnoreCase.Checked Then options = System.Text.RegularExpressions.RegexOptions.IgnoreCase
                If ckb_Multiline.Checked Then options = options + System.Text.RegularExpressions.RegexOptions.Multiline
                If ckb_Singleline.Checked Then options = options + System.Text.RegularExpressions.RegexOptions.Singleline
                If ckb_ExplicitCapture.Checked Then options = options + System.Text.RegularExpressions.RegexOptions.ExplicitCapture
                If ckb_Compiled.Checked Then options = options + System.Text.RegularExpressions.RegexOptions.Compiled
                If ckb_IgnorePatternWhitespace.Checked Then options = options + System.Text.RegularExpressions.RegexOptions.IgnorePatternWhitespace
                If ckb_RightToLeft.Checked Then options = options + System.Text.RegularExpressions.RegexOptions.RightToLeft
                If ckb_ECMAScript.Checked Then options = options + System.Text.RegularExpressions.RegexOptions.ECMAScript
                If ckb_CultureInvariant.Checked Then options = options + System.Text.RegularExpressions.RegexOptions.CultureInvariant
            End If
            myReg = New System.Text.RegularExpressions.Regex(cmb_Pattern.Text, options)
            Return True
        Catch ex As Exception
            MsgBox("Проблема:" & vbCrLf & ex.Message)
            Return False
        End Try
    End Function
    Private Function CheckBackgroundPage(ByVal pg As Object) As Boolean
        If ckb_IncludingBackPages.Checked Then
            Return True
        Else
            If pg.Background Then
                Return False
            Else
                Return True
            End If
        End If
    End Function
    Private Function CheckTypeShape(ByVal sh As Object) As Boolean
        CheckTypeShape = True
        ' With subshapes off, a shape whose parent has Type 2 is excluded. It can still be reached
        ' when a selection or collection contains it directly.
        If Not ckb_SubShapes.Checked And sh.Parent.Type = 2 Then
            CheckTypeShape = False
        End If
    End Function
    ''' <summary>
    ''' Returns whether the shape passes the layer choice in cmb_Layers by comparing against the
    ''' item text. The visible-layer choices accept a shape when any of its layers has CellsC(4)
    ''' with a result of 1, and the two naming choices compare against strLayer from GetLayer.
    ''' </summary>
    Private Function CheckLayerShape(ByVal sh As Object) As Boolean
        CheckLayerShape = False
        Dim i, j, k, l As Byte
        Select Case cmb_Layers.SelectedItem
            Case "Все слои и без слоя"
                CheckLayerShape = True
            Case "Без слоя"
                If sh.LayerCount = 0 Then CheckLayerShape = True
            Case "Все слои"
                If sh.LayerCount > 0 Then CheckLayerShape = True
            Case "Только видимые слои"
                For i = 1 To sh.LayerCount
                    If sh.Layer(i).CellsC(4).Result("") = 1 Then CheckLayerShape = True
                Next
            Case "Только видимые слои и без слоя"
                If sh.LayerCount = 0 Then
                    CheckLayerShape = True
                Else
                    For j = 1 To sh.LayerCount
                        If sh.Layer(j).CellsC(4).Result("") = 1 Then CheckLayerShape = True
                    Next
                End If
            Case "В имени слоя есть подстрока..."
                For k = 1 To sh.LayerCount
                    ' Like matches the whole name, so a substring needs wildcards around it:
                    ' "*wall*" matches "Outer wall" but "wall" alone does not.
                    If sh.Layer(k).Name Like strLayer Then CheckLayerShape = True
                Next
            Case "Задать слой..."
                For l = 1 To sh.LayerCount
                    If sh.Layer(l).Name = strLayer Then CheckLayerShape = True
                Next
        End Select
    End Function
    '_______ events ______________________________________________
    Private Sub ckb_EventToLog_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ckb_EventToLog.CheckedChanged
        If sender.Checked Then
            Dim dialog_log As New OpenFileDialog()
            dialog_log.Filter = "Txt files (*.txt)|*.txt"
            dialog_log.FilterIndex = 1
            ' Logging can stay on only with a chosen file; cancelling the dialog unchecks the box
            ' again.
            If dialog_log.ShowDialog() = Windows.Forms.DialogResult.OK Then LogFile = _
            dialog_log.FileName Else sender.Checked = False
        End If
    End Sub
    Private Sub ckb_ReplaceAllFound_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ckb_ReplaceAllFound.CheckedChanged
        Dim enb As Boolean = Not ckb_ReplaceAllFound.Checked
        lbl_ReplaceCount.Enabled = enb
        lbl_StartPosition.Enabled = enb
        num_ReplaceCount.Enabled = enb
        num_StartPosition.Enabled = enb
    End Sub
    Private Sub txt_PathFile_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_PathFile.TextChanged
        If System.IO.File.Exists(txt_PathFile.Text) Then On_CtlFromFile() Else Off_CtlFromFile()
    End Sub
    Private Sub cmb_Layers_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_Layers.SelectedIndexChanged
        ' TopMost is switched off while GetLayer's InputBox is shown so that the form cannot cover
        ' the prompt, then restored.
        Dim topmostvalue As Boolean = TopMost : TopMost = False
        Select Case cmb_Layers.SelectedItem
            Case "В имени слоя есть подстрока..." : GetLayer(1)
            Case "Задать слой..." : GetLayer(2)
            ' Any choice that needs no name clears strLayer, so an earlier name is never reused.
            Case Else : strLayer = ""
        End Select : TopMost = topmostvalue
    End Sub
    '_______ Управление радибаттонами____________________________
    Private Sub opt_DocumentsFromFolder_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt_DocumentsFromFolder.CheckedChanged
        SwitchControls()
    End Sub
    Private Sub opt_ActiveDocument_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt_ActiveDocument.CheckedChanged
        SwitchControls()
    End Sub
    Private Sub opt_AllOpenDocuments_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt_AllOpenDocuments.CheckedChanged
        SwitchControls()
    End Sub
    Private Sub opt_ActivePage_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt_ActivePage.CheckedChanged
        If opt_ActiveDocument.Checked Then
            ' The background-pages option applies only to All Pages, while Find All and Only
            ' Selected apply only to the active page.
            ckb_IncludingBackPages.Enabled = Not sender.Checked
            btn_FindAll.Enabled = sender.Checked
            ckb_OnlySelect.Enabled = sender.Checked
        End If
    End Sub
    Private Sub ckb_TopMost_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckb_TopMost.CheckedChanged
        TopMost = sender.Checked
    End Sub
    Private Sub ckb_None_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckb_None.CheckedChanged
        ' Checking the default-options box clears every specific regex option.
        If sender.Checked Then
            With Me
                .ckb_IgnoreCase.Checked = False : .ckb_Multiline.Checked = False : .ckb_Singleline.Checked = False
                .ckb_ExplicitCapture.Checked = False : .ckb_Compiled.Checked = False : .ckb_IgnorePatternWhitespace.Checked = False
                .ckb_RightToLeft.Checked = False : .ckb_ECMAScript.Checked = False : .ckb_CultureInvariant.Checked = False
            End With
        End If
    End Sub
    Private Sub Off_ckb_None_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckb_IgnoreCase.CheckedChanged,
    ckb_Multiline.CheckedChanged, ckb_Singleline.CheckedChanged, ckb_ExplicitCapture.CheckedChanged, ckb_Compiled.CheckedChanged,
    ckb_IgnorePatternWhitespace.CheckedChanged, ckb_RightToLeft.CheckedChanged, ckb_ECMAScript.CheckedChanged,
    ckb_CultureInvariant.CheckedChanged
        ' Any change to a specific option, whether checked or unchecked, clears the
        ' default-options box.
        ckb_None.Checked = False
    End Sub
End Class
