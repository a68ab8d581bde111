' Opens and hides MDI child forms of a parent form, identifying each child by its Name: OpenForm
' creates a form by reflection only when FormIsLoaded finds no child with that name, and FormHide
' hides the first matching child.
Imports System.Windows.Forms

Module modForm

    Public Sub OpenForm(ByVal strFormName As String, ByVal frmAktuell As Form)

        If FormIsLoaded(strFormName, frmAktuell) = False Then
            ' The class is looked up as "SeltaTia." plus the given name; without an assembly
            ' qualifier, Type.GetType searches only the calling assembly and mscorlib.
            Dim childForm As Form = CType(Activator.CreateInstance(Type.GetType("SeltaTia." & strFormName)), Form)
            childForm.Name = strFormName
            childForm.MdiParent = frmAktuell
            childForm.ControlBox = False
            childForm.StartPosition = FormStartPosition.CenterParent
            childForm.WindowState = FormWindowState.Maximized
            childForm.Show()
        End If

    End Sub

    Public Function FormIsLoaded(ByVal strFormName As String, ByVal frmAktuell As Form) As Boolean

        FormIsLoaded = False

        Dim frmChildren As Form
        For Each frmChildren In frmAktuell.MdiChildren
            If frmChildren.Name = strFormName Then
                FormIsLoaded = True
                Exit For
            End If
        Next

    End Function

    Public Sub FormHide(ByVal strFormName As String, ByVal frmAktuell As Form)
        Dim frmChildren As Form

        For Each frmChildren In frmAktuell.MdiChildren
            If frmChildren.Name = strFormName Then
                frmChildren.Hide()
                Exit For
            End If
        Next

    End Sub

    Public Sub FormHideShow(ByVal strFormName As String)

    End Sub

End Module
