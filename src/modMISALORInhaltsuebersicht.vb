' Finds article IDs for fixed article numbers in dtArtikel and dtAppArtikel and stores them in
' shared strings, one pair per sub. Each sub first clears both of its strings, so a caller reads
' "" when a license ID is empty or no usable row is found. The license IDs only decide whether a
' table is searched; they do not enter the filters.
Imports System.Data

Module modMISALORInhaltsuebersicht

    ''' <summary>
    ''' Tries Artikelnr "2", then "2_Bau", then "2_Verkehr", moving on only when the previous Select
    ''' returns no rows at all.
    ''' </summary>
    Public Sub GetMISALORInhaltsuebersichtVorhanden(ByVal strIDLizenzen As String, ByVal strIDAppLizenzen As String)

        strSYSIDArtikelINHALT = ""
        strSYSIDAppArtikelINHALT = ""

        If strIDLizenzen <> "" Then
            Dim drArtikel As DataRow
            Dim arrdrArtikel() As DataRow

            ' In DataTable filter expressions only * and % are wildcards, so these Like filters
            ' match the exact numbers and the underscore is literal.
            arrdrArtikel = dtArtikel.Select("Artikelnr Like '2'")
            If arrdrArtikel.Length > 0 Then
                drArtikel = arrdrArtikel(0)
                ' If a row for "2" exists but its IDArtikel is NULL or empty, no fallback to the
                ' other numbers happens and the result stays "".
                If Not IsDBNull(drArtikel("IDArtikel")) Then
                    If drArtikel("IDArtikel") <> "" Then
                        strSYSIDArtikelINHALT = drArtikel("IDArtikel")
                    End If
                End If
            Else
                arrdrArtikel = dtArtikel.Select("Artikelnr Like '2_Bau'")
                If arrdrArtikel.Length > 0 Then
                    drArtikel = arrdrArtikel(0)
                    If Not IsDBNull(drArtikel("IDArtikel")) Then
                        If drArtikel("IDArtikel") <> "" Then
                            strSYSIDArtikelINHALT = drArtikel("IDArtikel")
                        End If
                    End If
                Else
                    arrdrArtikel = dtArtikel.Select("Artikelnr Like '2_Verkehr'")
                    If arrdrArtikel.Length > 0 Then
                        drArtikel = arrdrArtikel(0)
                        If Not IsDBNull(drArtikel("IDArtikel")) Then
                            If drArtikel("IDArtikel") <> "" Then
                                strSYSIDArtikelINHALT = drArtikel("IDArtikel")
                            End If
                        End If
                    End If
                End If
            End If
        End If

        ' Same search in dtAppArtikel, filling strSYSIDAppArtikelINHALT independently of the
        ' result above.
        If strIDAppLizenzen <> "" Then
            Dim drArtikel As DataRow
            Dim arrdrArtikel() As DataRow

            arrdrArtikel = dtAppArtikel.Select("Artikelnr Like '2'")
            If arrdrArtikel.Length > 0 Then
                drArtikel = arrdrArtikel(0)
                If Not IsDBNull(drArtikel("IDArtikel")) Then
                    If drArtikel("IDArtikel") <> "" Then
                        strSYSIDAppArtikelINHALT = drArtikel("IDArtikel")
                    End If
                End If
            Else
                arrdrArtikel = dtAppArtikel.Select("Artikelnr Like '2_Bau'")
                If arrdrArtikel.Length > 0 Then
                    drArtikel = arrdrArtikel(0)
                    If Not IsDBNull(drArtikel("IDArtikel")) Then
                        If drArtikel("IDArtikel") <> "" Then
                            strSYSIDAppArtikelINHALT = drArtikel("IDArtikel")
                        End If
                    End If
                Else
                    arrdrArtikel = dtAppArtikel.Select("Artikelnr Like '2_Verkehr'")
                    If arrdrArtikel.Length > 0 Then
                        drArtikel = arrdrArtikel(0)
                        If Not IsDBNull(drArtikel("IDArtikel")) Then
                            If drArtikel("IDArtikel") <> "" Then
                                strSYSIDAppArtikelINHALT = drArtikel("IDArtikel")
                            End If
                        End If
                    End If
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Looks up Artikelnr "1" in each table with no fallback numbers; a NULL or empty IDArtikel
    ''' leaves the cleared "" in place.
    ''' </summary>
    Public Sub GetMISALORAbkuerzungVorhanden(ByVal strIDLizenzen As String, ByVal strIDAppLizenzen As String)

        strSYSIDArtikelABKUERZ = ""
        strSYSIDAppArtikelABKUERZ = ""

        If strIDLizenzen <> "" Then
            Dim drArtikel As DataRow
            Dim arrdrArtikel() As DataRow

            arrdrArtikel = dtArtikel.Select("Artikelnr Like '1'")
            If arrdrArtikel.Length > 0 Then
                drArtikel = arrdrArtikel(0)
                If Not IsDBNull(drArtikel("IDArtikel")) Then
                    If drArtikel("IDArtikel") <> "" Then
                        strSYSIDArtikelABKUERZ = drArtikel("IDArtikel")
                    End If
                End If
            End If
        End If

        If strIDAppLizenzen <> "" Then
            Dim drArtikel As DataRow
            Dim arrdrArtikel() As DataRow

            arrdrArtikel = dtAppArtikel.Select("Artikelnr Like '1'")
            If arrdrArtikel.Length > 0 Then
                drArtikel = arrdrArtikel(0)
                If Not IsDBNull(drArtikel("IDArtikel")) Then
                    If drArtikel("IDArtikel") <> "" Then
                        strSYSIDAppArtikelABKUERZ = drArtikel("IDArtikel")
                    End If
                End If
            End If

        End If
    End Sub

End Module
