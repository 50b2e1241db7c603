Imports System.Reflection
Imports Resco.Controls

''' <summary>
''' Starts the program as Sub Main does (without the message loop) and drives its controls and
''' dialogs the way a user would.
''' </summary>
Friend Module Harness
    Private Const AnyMember As BindingFlags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static

    ''' <summary>Opens the main window; Fresh starts on a new database, as on the first start.</summary>
    Function StartProgram(Optional ByVal Fresh As Boolean = True) As frm_Main
        If frmMain IsNot Nothing Then
            swDBEventEnabled = False
            frmMain.Dispose()
            DBaseHandling.conDatabase.Close()
        End If
        If Fresh Then IO.File.Delete(IO.Path.Combine(AppPath(), "dbShop2Go.sdf"))
        swFirstRun = False
        frmMain = New frm_Main()
        frmMain.Show()
        Application.DoEvents()
        Return frmMain
    End Function

    ''' <summary>
    ''' Runs Action on each of the next Count forms that open and match (inside their ShowDialog),
    ''' with the form's place in that order.
    ''' </summary>
    Private Sub OnOpen(ByVal Match As Func(Of Form, Boolean), ByVal Count As Integer, ByVal Action As Action(Of Form, Integer))
        Dim Handled As New List(Of Form)
        Dim tmrWait As New Timer()
        tmrWait.Interval = 20
        AddHandler tmrWait.Tick, Sub()
                                     For Each frm As Form In Application.OpenForms
                                         If frm.Visible AndAlso Match(frm) AndAlso Not Handled.Contains(frm) Then
                                             Handled.Add(frm)
                                             If Handled.Count = Count Then tmrWait.Dispose()
                                             Action(frm, Handled.Count - 1)
                                             Exit For
                                         End If
                                     Next
                                 End Sub
        tmrWait.Start()
    End Sub

    ''' <summary>Runs Action on the next form of type T that opens (inside its ShowDialog).</summary>
    Sub WhenShown(Of T As Form)(ByVal Action As Action(Of T))
        OnOpen(Function(frm) TypeOf frm Is T AndAlso frm IsNot frmMain, 1, Sub(frm, i) Action(DirectCast(frm, T)))
    End Sub

    ''' <summary>Answers the next message boxes in turn (message boxes are forms in Mono) and records their texts.</summary>
    Sub AnswerMessages(ByVal Seen As List(Of String), ByVal ParamArray Answers() As DialogResult)
        OnOpen(Function(frm) frm.GetType.Name = "MessageBoxForm", Answers.Length,
               Sub(frm, i)
                   Seen.Add(CStr(GetField(frm, "msgbox_text")))
                   frm.DialogResult = Answers(i)
               End Sub)
    End Sub

    Sub AnswerMessage(ByVal Answer As DialogResult, Optional ByVal Seen As List(Of String) = Nothing)
        AnswerMessages(If(Seen, New List(Of String)), Answer)
    End Sub

    ''' <summary>Enters the file name into the next save dialog and clicks its Save button.</summary>
    Sub SaveAs(ByVal FileName As String)
        OnOpen(Function(frm) frm.GetType.Name = "DialogForm", 1,
               Sub(frm, i)
                   Dim dlg As Object = GetField(frm, "owner")
                   Dim Flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
                   CType(GetType(FileDialog).GetField("fileNameComboBox", Flags).GetValue(dlg), ComboBox).Text = FileName
                   CType(GetType(FileDialog).GetField("openSaveButton", Flags).GetValue(dlg), Button).PerformClick()
               End Sub)
    End Sub

    ''' <summary>Calls a (private) method such as an event handler.</summary>
    Function CallMember(ByVal Target As Object, ByVal Name As String, ByVal ParamArray Args() As Object) As Object
        Return Target.GetType.GetMethod(Name, AnyMember).Invoke(Target, Args)
    End Function

    Function GetField(ByVal Target As Object, ByVal Name As String) As Object
        Return Target.GetType.GetField(Name, AnyMember).GetValue(Target)
    End Function

    Sub SetField(ByVal Target As Object, ByVal Name As String, ByVal Value As Object)
        Target.GetType.GetField(Name, AnyMember).SetValue(Target, Value)
    End Sub

    ''' <summary>The text of one cell of each row.</summary>
    Function RowTexts(ByVal List As AdvancedList, ByVal Cell As Integer) As String()
        Dim Texts As New List(Of String)
        For Each Row As Row In List.DataRows
            Texts.Add(CStr(Row(Cell)))
        Next
        Return Texts.ToArray()
    End Function

    ''' <summary>Clicks a toolbar button: every ButtonClick handler of the toolbar runs.</summary>
    Sub ClickToolbar(ByVal Bar As ToolBar, ByVal Index As Integer)
        GetType(ToolBar).GetMethod("OnButtonClick", AnyMember).Invoke(Bar, New Object() {New ToolBarButtonClickEventArgs(Bar.Buttons(Index))})
        Application.DoEvents()
    End Sub

    ''' <summary>Clicks with the mouse into a cell of a row of an AdvancedList (RowIndex -1: header).</summary>
    Sub ClickCell(ByVal List As AdvancedList, ByVal RowIndex As Integer, ByVal CellIndex As Integer)
        If RowIndex >= 0 Then List.EnsureVisible(RowIndex)
        For y As Integer = 0 To List.ClientSize.Height - 1
            For x As Integer = 0 To List.ClientSize.Width - 1 Step 2
                Dim Hit As CellEventArgs = List.GetCellAtPoint(New Point(x, y))
                If Hit IsNot Nothing AndAlso Hit.RowIndex = RowIndex AndAlso Hit.CellIndex = CellIndex Then
                    Dim Args As New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)
                    GetType(Control).GetMethod("OnMouseDown", AnyMember).Invoke(List, New Object() {Args})
                    GetType(Control).GetMethod("OnMouseUp", AnyMember).Invoke(List, New Object() {Args})
                    Application.DoEvents()
                    Return
                End If
            Next
        Next
        Throw New ArgumentException("No cell " & CellIndex & " in row " & RowIndex)
    End Sub

    Function Scalar(ByVal Sql As String) As Object
        Return New SqlCeCommand(Sql, intConDatabase).ExecuteScalar()
    End Function
End Module
