''' <summary>
''' Routes search actions to the frmInhalt windows. Clearing resets the search on each open
''' frmInhalt and then on the main window aktfrmHaupt. Starting a search reuses the first open
''' frmInhalt in "Suche" mode, or creates one as an MDI child of aktfrmHaupt. A search runs only
''' when non-empty text is passed, and the Boolean result is never set, so it is always False.
''' </summary>
Module modSuchenAllgemein

    Public Sub MakeSuchenAllClear()

        Dim ofrm As Form
        Dim ofrmInhalt As frmInhalt

        For Each ofrm In Application.OpenForms
            If ofrm.Name = "frmInhalt" Then
                ofrmInhalt = ofrm
                ofrmInhalt.MakeSucheClear()
            End If
        Next

        aktfrmHaupt.MakeSuchenClear()

    End Sub

    Public Function MakeSuchenAll(Optional strSearch As String = "") As Boolean

        Dim frmNewInhalt As frmInhalt

        aktfrmHaupt.Cursor = Cursors.WaitCursor
        aktfrmHaupt.SuspendLayout()

        Dim ofrm As Form
        Dim ofrmInhalt As frmInhalt

        For Each ofrm In Application.OpenForms
            If ofrm.Name = "frmInhalt" Then
                ofrmInhalt = ofrm
                ofrmInhalt.strArt = "Suche"
                ofrmInhalt.MakeAufbauSelection()
                If strSearch <> "" Then
                    ofrmInhalt.strAktSuchenText = strSearch
                    ofrmInhalt.MakeSearch()
                End If
                ofrmInhalt.Select()
                ofrmInhalt.BringToFront()
                aktfrmHaupt.ResumeLayout()
                aktfrmHaupt.Refresh()
                aktfrmHaupt.Cursor = Cursors.Default
                Exit Function
            End If
        Next

        frmNewInhalt = New frmInhalt
        frmNewInhalt.strArt = "Suche"
        frmNewInhalt.MakeAufbauSelection()
        frmNewInhalt.MdiParent = aktfrmHaupt
        frmNewInhalt.Show()
        frmNewInhalt.BringToFront()
        aktfrmHaupt.ResumeLayout()
        aktfrmHaupt.Refresh()
        frmNewInhalt.Refresh()
        ' DoEvents lets the new window lay out and paint before MakeSearch runs on the same
        ' thread.
        Application.DoEvents()


        If strSearch <> "" Then
            frmNewInhalt.strAktSuchenText = strSearch
            frmNewInhalt.MakeSearch()
        End If
        aktfrmHaupt.Cursor = Cursors.Default

    End Function

End Module
