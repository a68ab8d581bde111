' Stand-in for the library Infragistics4.Win.UltraWinMaskedEdit.v19.1 (own code, not the vendor's). The program
' loads this library at start but uses none of its types, so it holds none.
