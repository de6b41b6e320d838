' Test helper: drives the Visual Basic programs' windows as a user would. Modal dialogs (the
' programs' own, message boxes and file dialogs) are answered in the order they open, while the
' action that opened them waits.
Imports System.Collections.Generic
Imports System.Linq
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

' Windows Forms serves one window at a time here: the test classes run one after another.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module Ui
    Private Const Any As BindingFlags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance

    ''' <summary>Runs the action, handing each modal dialog it opens to the next answer; returns the message boxes' texts.</summary>
    Public Function Run(ByVal action As Action, ByVal ParamArray answers() As Action(Of Form)) As List(Of String)
        Dim seen As New HashSet(Of Form)
        Dim messages As New List(Of String)
        Dim nextAnswer As Integer = 0
        Dim failure As Exception = Nothing
        Dim timer As New Timer With {.Interval = 30}
        Dim deadline As DateTime = DateTime.Now.AddSeconds(30)
        AddHandler timer.Tick, Sub()
                                   If DateTime.Now > deadline Then
                                       ' A dialog that nothing answers would hang the run: close it and fail.
                                       If failure Is Nothing Then failure = New TimeoutException("A dialog was left open")
                                       For Each d As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal).ToArray()
                                           d.Close()
                                       Next
                                   End If
                                   For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                       If Not f.Modal OrElse Not f.Visible OrElse Not seen.Add(f) Then Continue For
                                       Dim text As String = Field(Of String)(f, "msgbox_text")
                                       If text IsNot Nothing Then messages.Add(text)
                                       Dim answer As Action(Of Form) = If(nextAnswer < answers.Length, answers(nextAnswer), Nothing)
                                       nextAnswer += 1
                                       Dim dialog As Form = f
                                       ' Answered from the message loop, so that a dialog the answer opens is seen too.
                                       dialog.BeginInvoke(New Action(Sub()
                                                                         Try
                                                                             If answer Is Nothing Then Throw New InvalidOperationException("Unexpected dialog: " & dialog.Text & " " & text)
                                                                             answer(dialog)
                                                                         Catch e As Exception
                                                                             If failure Is Nothing Then failure = e
                                                                             dialog.Close()
                                                                         End Try
                                                                     End Sub))
                                   Next
                               End Sub
        timer.Start()
        Try
            action()
            Application.DoEvents()
        Finally
            timer.Dispose()
        End Try
        If failure IsNot Nothing Then Throw New Exception("Answering a dialog failed", failure)
        Assert.True(nextAnswer = answers.Length, "Dialogs answered: " & nextAnswer & " of " & answers.Length & "; messages: " & String.Join(" | ", messages))
        Return messages
    End Function

    ''' <summary>Lets the windows work for a while, as a user's pause does.</summary>
    Public Sub Wait(ByVal milliseconds As Integer)
        Dim finish As DateTime = DateTime.Now.AddMilliseconds(milliseconds)
        While DateTime.Now < finish
            Application.DoEvents()
            System.Threading.Thread.Sleep(20)
        End While
    End Sub

    Public Function Press(ByVal button As String) As Action(Of Form)
        Return Sub(f) Click(f, button)
    End Function

    ''' <summary>Answers a file dialog: the file name, the file type by position (0 first), then its Open or Save button.</summary>
    Public Function File(ByVal path As String, Optional ByVal type As Integer = -1) As Action(Of Form)
        Return Sub(f)
                   Dim combos = All(f).OfType(Of ComboBox)().Where(Function(c) c.GetType() Is GetType(ComboBox)).ToArray()
                   If type >= 0 Then combos.First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDownList).SelectedIndex = type
                   combos.First(Function(c) c.DropDownStyle <> ComboBoxStyle.DropDownList).Text = path
                   Click(f, If(f.Text = "Open", "Open", "Save"))
               End Sub
    End Function

    Public Sub Click(ByVal f As Form, ByVal text As String)
        Dim b As Button = All(f).OfType(Of Button)().FirstOrDefault(Function(x) x.Text.Replace("&", "") = text)
        Assert.True(b IsNot Nothing, "No button " & text & " on " & f.Text)
        b.PerformClick()
    End Sub

    Public Iterator Function All(ByVal c As Control) As IEnumerable(Of Control)
        For Each k As Control In c.Controls
            Yield k
            For Each d As Control In All(k)
                Yield d
            Next
        Next
    End Function

    ''' <summary>A member's value: a property (a WithEvents control) or a field.</summary>
    Public Function Field(Of T)(ByVal o As Object, ByVal name As String) As T
        Dim type As Type = o.GetType()
        While type IsNot Nothing
            Dim p As PropertyInfo = type.GetProperty(name, Any Or BindingFlags.DeclaredOnly)
            If p IsNot Nothing Then Return CType(p.GetValue(o, Nothing), T)
            Dim fi As FieldInfo = type.GetField(name, Any Or BindingFlags.DeclaredOnly)
            If fi IsNot Nothing Then Return CType(fi.GetValue(o), T)
            type = type.BaseType
        End While
        Return Nothing
    End Function

    Public Sub Type(ByVal f As Form, ByVal name As String, ByVal text As String)
        Field(Of Control)(f, name).Text = text
    End Sub

    Public Sub Menu(ByVal f As Form, ByVal name As String)
        Field(Of MenuItem)(f, name).PerformClick()
    End Sub

    Public Sub Toolbar(ByVal f As Form, ByVal toolbarName As String, ByVal button As String)
        Dim bar As ToolBar = Field(Of ToolBar)(f, toolbarName)
        GetType(ToolBar).GetMethod("OnButtonClick", Any).Invoke(bar, New Object() {New ToolBarButtonClickEventArgs(Field(Of ToolBarButton)(f, button))})
    End Sub

    Public Function CallMethod(ByVal o As Object, ByVal method As String, ByVal ParamArray args() As Object) As Object
        Return o.GetType().GetMethod(method, Any).Invoke(o, args)
    End Function
End Module
