Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' Answers the program's message boxes during a test the way a user would click them: while it
''' lives, a timer on the test thread closes every open message box with the given answer and
''' keeps its text in Meldungen. The program's own notice frmMSGBoxNoLizenz, and the dialogs of the
''' types given, are closed the same way and noted by their names.
''' </summary>
Public Class MsgBoxAntwort
    Implements IDisposable

    Public ReadOnly Meldungen As New List(Of String)
    Private ReadOnly timAntwort As New Timer With {.Interval = 100}
    ''' <summary>Runs for each message box before it is answered, to look at the windows around it.</summary>
    Public Beim As Action(Of Form)

    Public Sub New(Optional ByVal antwort As DialogResult = DialogResult.OK, Optional ByVal dialoge As Type() = Nothing)
        Dim typen As New List(Of Type) From {GetType(SeltaTia.frmMSGBoxNoLizenz)}
        If dialoge IsNot Nothing Then typen.AddRange(dialoge)
        AddHandler timAntwort.Tick,
            Sub()
                For Each frm As Form In Application.OpenForms.Cast(Of Form).ToList()
                    If frm.GetType().Name = "MessageBoxForm" Then
                        Meldungen.Add(CStr(frm.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm)))
                        Beim?.Invoke(frm)
                        frm.DialogResult = antwort
                        frm.Close()
                    ElseIf typen.Contains(frm.GetType()) AndAlso frm.Visible Then
                        Meldungen.Add(frm.Name)
                        frm.Close()
                    End If
                Next
            End Sub
        timAntwort.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        timAntwort.Dispose()
    End Sub
End Class
