' Saves and restores the main window's placement as one registry string of six pipe-separated
' fields: start position, window state, top, left, width and height. SetFormStart captures the
' current form and writes that string, and GetFormStart reads it back and applies it to
' aktfrmHaupt. GetFormStart sets StartPosition to Manual, and a form's StartPosition only takes
' effect when the form is first shown.
Option Strict Off
Option Explicit On

Imports Microsoft.Win32
Imports System.Windows.Forms

Module modFormStart
	
	Public Function GetFormStart() as Boolean
		Dim intTop As Long
		Dim intLeft As Long
		Dim intWidth As Long
		Dim intHeight As Long
		
        Dim strAuslese As String
		Dim intLoop As short
		Dim intStartPosition As Short
		Dim varAnzahl() As String
		Dim strItems As String
		
		Dim strStart As String
		Dim strTop As String
		Dim strLeft As String
		Dim strWidth As String
		Dim strHeight As String
		
		Dim intStart As Short
		
		intStart = 0
		
        'Lesen der Registry
        strAuslese = modGetSetRegistry.RegDatenlesenStart
		
		' An empty registry value, or any field count other than six, leaves the form untouched. A
		' non-numeric geometry field makes CLng throw, and nothing here catches it.
		If strAuslese <> "" Then
			
			intLoop = 0
            varAnzahl = Split(strAuslese, "|")
			
			If varAnzahl.Length = 6 Then
				
				For Each strItems In varAnzahl
					
					' Fields are taken by position, so this order must match what SetFormStart
					' writes. Field 1 maps "0" to a normal window and both "1" and "2" to a
					' maximized one.
					Select Case intLoop
						Case 0
							strStart = strItems
							Select Case strStart
								Case "0"
									intStartPosition = 0
								Case "1"
									intStartPosition = 1
								Case "2"
									intStartPosition = 2
								Case "3"
									intStartPosition = 3
								Case "4"
									intStartPosition = 4
							End Select
						Case 1
							strTop = strItems
							Select Case strTop
								Case "0"
									intStart = 0
								Case "1"
									intStart = 2
								Case "2"
									intStart = 2
							End Select
						Case 2
							intTop = CLng(strItems)
						Case 3
							intLeft = CLng(strItems)
						Case 4
							intWidth = CLng(strItems)
						Case 5
							intHeight = CLng(strItems)
					End Select
					
					intLoop = intLoop + 1
					
				Next 
				
				'Form setzen
				Select Case intStart
					Case 0, 1
						aktfrmHaupt.StartPosition = Windows.Forms.FormStartPosition.Manual
						aktfrmHaupt.WindowState = Windows.Forms.FormWindowState.Normal
						
						' Negative or zero offsets are clamped to 0. For example,
						' "0|0|-5|30|800|600" places the window at top 0 and left 30, with a size
						' of 800 by 600.
						If intTop > 0 Then
							aktfrmHaupt.Top = intTop
						Else
							aktfrmHaupt.Top = 0
						End If
						
						If intLeft > 0 Then
							aktfrmHaupt.Left = intLeft
						Else
							aktfrmHaupt.Left = 0
						End If
						
						aktfrmHaupt.Width = intWidth
						aktfrmHaupt.Height = intHeight
						
					Case 2
						aktfrmHaupt.StartPosition = Windows.Forms.FormStartPosition.Manual
						aktfrmHaupt.WindowState = Windows.Forms.FormWindowState.Maximized
				End Select
			End If
		End If
	End Function
	
	Public Function SetFormStart() as Boolean
		Dim intTop As Long
		Dim intLeft As Long
		Dim intWidth As Long
		Dim intHeight As Long
		
		Dim intItemData As Short
		Dim strAuslese As String
		Dim intLoop As short
		Dim varAnzahl() As String
		Dim strItems As String
		Dim intStart As Short
		Dim strStart As String
		
        Dim Value As Integer
        intItemData = 0
		
		'Auslesen der Defaults
        intTop = aktfrmHaupt.Top
		intLeft = aktfrmHaupt.Left
		intWidth = aktfrmHaupt.Width
		intHeight = aktfrmHaupt.Height
		
		'Curenter Start StartPosition
        intStart = aktfrmHaupt.StartPosition
        'Curenter Start WindowState
        intItemData = aktfrmHaupt.WindowState
		' FormWindowState is Normal 0, Minimized 1 and Maximized 2. A minimized window is saved as
		' state 2 with fixed bounds 0, 0, 600 by 400, so it comes back maximized. A normal window
		' saves state 0 with its live bounds.
		Select Case intItemData
			Case FormWindowState.Minimized
				intItemData = 2
				intTop = 0
				intLeft = 0
				intWidth = 600
				intHeight = 400
			' Maximized bounds would cover the screen, so the previously stored top, left, width
			' and height are carried over instead. If the registry value is empty or does not have
			' six fields, the current maximized bounds are saved.
			Case FormWindowState.Maximized
				
				'Lesen der Registry
                strAuslese = modGetSetRegistry.RegDatenlesenStart
				
				If strAuslese <> "" Then
					
					intLoop = 0
                    varAnzahl = Split(strAuslese, "|")
					
					If varAnzahl.Length = 6 Then
						
						For Each strItems In varAnzahl
							Select Case intLoop
								Case 2
									intTop = CLng(strItems)
								Case 3
									intLeft = CLng(strItems)
								Case 4
									intWidth = CLng(strItems)
								Case 5
									intHeight = CLng(strItems)
							End Select
							
							intLoop = intLoop + 1
						Next 
					End If
				End If
			Case FormWindowState.Normal
				'Nothing
		End Select
		
		' Builds "StartPosition|state|top|left|width|height". A normal Manual window at top 100
		' and left 50, sized 800 by 600, yields "0|0|100|50|800|600".
		strStart = ""
		'Start Position [0 = Manual; 1 = CenterScreen; 2 = WindowsDefaultLocation; 3 = WindowsDefaultBounds; 4 = CenterParent]
		Value = aktfrmHaupt.StartPosition
		strStart = Value.ToString
		strStart = strStart & "|" & CStr(intItemData) 'Fensterstatus
        strStart = strStart & "|" & CStr(intTop) 'Fenster Top (0 - )
        strStart = strStart & "|" & CStr(intLeft) 'Fenster Links (0 - )
        strStart = strStart & "|" & CStr(intWidth) 'Fenster breite (0 - )
        strStart = strStart & "|" & CStr(intHeight) 'Fenster höhe (0 - )
		
		'Schreiben in die Registry
		modGetSetRegistry.RegDatenschreibenStart((strStart))
	End Function
End Module
