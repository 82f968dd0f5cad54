Imports System.Reflection

''' <summary>
''' Answers the modal windows that the code under test opens, as a user would, and records what
''' they said: message boxes by the button with the given text, the error box with OK, and any
''' other modal form through OnForm.
''' </summary>
Public Class DialogWatcher
    Implements IDisposable

    Private WithEvents Tick As New Timer With {.Interval = 50}
    Public ReadOnly Messages As New List(Of String)
    Public ReadOnly Errors As New List(Of String)
    Public Answer As String = "OK"
    Public OnForm As Action(Of Form)

    Public Sub New()
        Tick.Start()
    End Sub

    Private Sub Tick_Tick(sender As Object, e As EventArgs) Handles Tick.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not f.Visible OrElse Not f.Modal Then Continue For
            Dim flags = BindingFlags.NonPublic Or BindingFlags.Instance
            Dim text = f.GetType().GetField("msgbox_text", flags)
            If text IsNot Nothing Then
                Messages.Add(CStr(text.GetValue(f)))
                Dim buttons = CType(f.GetType().GetField("buttons", flags).GetValue(f), Button())
                buttons.First(Function(b) b IsNot Nothing AndAlso b.Text.Replace("&", "") = Answer).PerformClick()
            ElseIf TypeOf f Is SoftKuB2.frmExceptionMessageBox Then
                Errors.Add(CType(f, SoftKuB2.frmExceptionMessageBox).lblMessageText.Text)
                f.Close()
            ElseIf OnForm IsNot Nothing Then
                OnForm(f)
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Tick.Stop()
        Tick.Dispose()
    End Sub
End Class

''' <summary>
''' A test that runs the program's main window as the program creates it, with a watcher for its
''' dialogs; on disposal it closes the window, answering No to any "save the document?" question.
''' </summary>
Public MustInherit Class ProgramTest
    Implements IDisposable

    Public Const TestDsn As String = "DSN=SoftKuB2Test"
    Protected ReadOnly Watcher As New DialogWatcher

    Public Shared Function StartMain() As SoftKuB2.MDIForm
        Dim main = SoftKuB2.My.MyProject.Forms.MDIForm
        main.Show()
        Application.DoEvents()
        Return main
    End Function

    ''' <summary>
    ''' Calls a method that the control keeps to itself, as the user's mouse or keyboard does
    ''' (OnMouseClick, OnLeave...), or the stand-in's own menu action.
    ''' </summary>
    Public Shared Function CallHidden(target As Object, method As String, ParamArray args As Object()) As Object
        Return target.GetType().GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(target, args)
    End Function

    ''' <summary> A new document from the ribbon. </summary>
    Public Shared Function NewDocument(main As SoftKuB2.MDIForm) As SoftKuB2.KuBForm
        main.btnNew.PerformClick()
        Return CType(main.ActiveMdiChild, SoftKuB2.KuBForm)
    End Function

    ''' <summary> A new document from the ribbon, connected to the test database. </summary>
    Public Shared Function ConnectedDocument(main As SoftKuB2.MDIForm, sql As String) As SoftKuB2.KuBForm
        Dim doc = NewDocument(main)
        doc.ConnectionString = TestDsn
        Assert.True(doc.ConnectionRefresh())
        doc.MySql.Text = sql
        Return doc
    End Function

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        Watcher.Answer = "No"
        SoftKuB2.My.MyProject.Forms.MDIForm.Close()
        SoftKuB2.My.MyProject.Forms.MDIForm = Nothing
        Application.DoEvents()
        Watcher.Dispose()
    End Sub
End Class
