Option Strict Off
Option Explicit On
Imports System.Math
Module Global_Renamed

	'The next three Structures record 9 motors' configurations. 
	'In their definitions, Member2() Member9() are used to correspond to 8 motors
	'with motor number 2 to 9. Member1() is not used.
	
	
	'ECT Table Entry Table, used when the feedback is from PMAC hardware
	Class EntryTable
		''' <summary>
		''' One entry of the encoder conversion table. Number is 1-based. EndAddress = StartAddress
		''' + Lines - 1, and EndI8xxx follows the same rule.
		''' </summary>
		Structure Member
			Dim Number As Integer
			Dim Type As Integer
			Dim	Lines As Integer
			Dim Channel As Integer
			Dim StartI8xxx As Integer
			Dim StartAddress As Integer
			Dim EndI8xxx As Integer
			Dim EndAddress As Integer
			Dim Contents As Integer
		End Structure
		Public Rows() as Member
		Public TotalLinesNumber as Integer
		Public TotalEntryNumber as Integer
		
		Public Sub Initialize()
			' Indices 0 to 64, 65 rows.
			Redim Rows(64)
		End Sub
		
	End Class

	'Entry numbers for Varioud Motors
	Class MotorFbEntryTable
		''' <summary>
		''' Indexed by motor number minus 1. The feedback entry fields hold 1-based row numbers into
		''' EntryTable.Rows; 0 means no entry.
		''' </summary>
		Structure Member
			Dim MotorNumber as Integer
			Dim PositionFeedbackEntry as Integer
			Dim VelocityFeedbackEntry as integer
			Dim	CommutationFeedbackAdress as Integer
			Dim CommutationChannel as Integer
		End Structure
		Public Rows() as Member
		
		Public Sub Initialize()
			' Indices 0 to 8; motors 1 to 8 use 0 to 7.
			Redim Rows(8)
		End Sub
		
	End Class

	''' <summary>
	''' Keeps a copy of the drive's conversion table in EEntryTable and each motor's links in
	''' EMotorFbEntryTable. UpdateTables changes the copy and UpdateECT writes it to the drive.
	''' </summary>
	Class ECTBuilder
		Public EEntryTable As New EntryTable
		Public EMotorFbEntryTable As New MotorFbEntryTable
		
		Sub UpdateECT(ByVal PmacCopy As PCOMMSERVERLib.PmacDevice)
		Dim LineNumber, Channel As Integer
		Dim Contents As Integer
		Dim Option1, Option2 As Integer '15-I5000(bit 3) 14-I5000(bit 0) In transactions only! not real in Pmac
		Dim FormulaChoice As Integer '13-12 Formula j = Sum(K[i], 0<i< j)
								 '11-8 channel number if needed
								 '7-4 Number of lines (L) (1 less than actual number)
								 '3-0 Line item number
		Dim EntryTypes As Integer
		
		Dim I As Integer
		' Nine slots; only 0 to 7 are used.
		Dim Address(8) As Integer
		
		' Each motor's Ixx00 is saved and then set to 0 before the table is rewritten. The loop at
		' the end writes the saved values back, so each read must come before its zeroing. In
		' four-axis mode only motors 1 to 4 are touched.
		For I = 0 to 7
			If AmplifierType = AmplifierClass.EIGHTAXES or I < 4 Then
				PmacCopy.GetIVariableLong(Pmac, 100 + I*100, 0, Address(I))
				PmacCopy.SetIVariableLong(Pmac, 100 + I*100, 0)
			End If
		Next I
		
 		For I = 0 to 192
 			PmacCopy.SetIVariableLong(Pmac, 8000 + I, 0)
 		Next I
		
		For I = 0 to EEntryTable.TotalEntryNumber-1
			
			Contents = EEntryTable.Rows(I).Contents
			LineNumber = (contents and &Hf) '   >> 0x0'
			Option2 = (contents and &Hf0) / (2^4)     ' >> 0x4  = 1-option + 3 bits(not used)
			Channel = (contents and &Hf00) / (2^8)    '  >> 0x8'     ' Channel number
			Option1 = (contents and &Hf000) / (2^12)  '  >> 0xc'     ' Enable line number increase
			FormulaChoice = (contents and &Hf0000) / (2^16)' >> 0x10'     ' Formula choice
			EntryTypes = (contents and &Hf00000) / (2^20) ' >> 0x14'     ' Entry type
			
			' Only the type 0 and type 6 branches send anything to the drive.
			Select Case EntryTypes
				Case 0 '//for directly copy to other channel
					
					PmacCopy.SetIVariableLong(Pmac, EEntryTable.Rows(I).StartI8xxx, Contents)
					Exit Select
				Case 1 '/*standard processing, for hardware capture normally*/
					
					Exit Select
				Case 2 '/*standard processing, used for servo clock running read function*/
					
					Exit Select
				Case 3 '/*standard processing, for parallel font fixed decode*/
					
					Exit Select
				Case 4 '/*standard processing, for UMAC demand mode*/
					
					Exit Select
				Case 5 '/*standard processing, for UMAC Macro software capture*/
					
					Exit Select
				Case 6 ' /*standard processing, for Turbo and ACC-53E, ACC-51E*/
					
					' Channel is 1-based, so channel 1 addresses I103, I104, I183, I181 and I196,
					' and channel 3 addresses I303 and the rest. All four addresses are set to
					' this entry's last line.
					PmacCopy.SetIVariableLong(Pmac, 103 + (EEntryTable.Rows(I).Channel - 1) * 100, EEntryTable.Rows(I).EndAddress)
					PmacCopy.SetIVariableLong(Pmac, 104 + (EEntryTable.Rows(I).Channel - 1) * 100, EEntryTable.Rows(I).EndAddress)
					PmacCopy.SetIVariableLong(Pmac, 183 + (EEntryTable.Rows(I).Channel - 1) * 100, EEntryTable.Rows(I).EndAddress)
					PmacCopy.SetIVariableLong(Pmac, 181 + (EEntryTable.Rows(I).Channel - 1) * 100, EEntryTable.Rows(I).EndAddress)
					PmacCopy.SetIVariableLong(Pmac, 196 + (EEntryTable.Rows(I).Channel - 1) * 100, 0)
					' Type 6 fills three consecutive lines from StartI8xxx. The third line adds
					' the second line's offset within the table: for StartI8xxx 8003 it is
					' 15466496 + 4.
					PmacCopy.SetIVariableLong(Pmac, EEntryTable.Rows(I).StartI8xxx, Contents)
					PmacCopy.SetIVariableLong(Pmac, EEntryTable.Rows(I).StartI8xxx + 1, 65568)
 					PmacCopy.SetIVariableLong(Pmac, EEntryTable.Rows(I).StartI8xxx + 2, 15466496 + EEntryTable.Rows(I).StartI8xxx + 1 - 8000)
 					Exit Select
				
				Case 7 '/*standard processing, for Hyperowire feedback interruptless*/
					
					Exit Select
				Case 8 '/*standard processing, for Turbo 32bits debug*/
					
					Exit Select
				Case 9 '/*standard processing, accumulate 32 bit data , read 4*/
					
					Exit Select
				Case 10 '/*standard processing, accumulate 32 bit data , read 2*/
					
					Exit Select
				Case 11 '/*standard processing, accumulate 32 bit data, read six*/
					
					Exit Select
				Case 12 '/*alternative processing, for nd clock timer software capture,for Turbo future*/
					
					Exit Select
				Case 13 '  /*standard processing, 12bits accumulator 8 lines*/
					 
					Exit Select
				Case 14 '/*alternative double processing, used for UTM input filter*/
					
					Exit Select
			End Select
			
		Next i
		
 		' Entry links are 1-based, hence the -1. Both links must already be set for every handled
 		' motor; a link of 0 would index Rows(-1) and throw.
 		For I = 0 To 7
 			If(AmplifierType = AmplifierClass.EIGHTAXES or I < 4) Then
 				PmacCopy.SetIVariableLong(Pmac, 103 + I*100, EEntryTable.Rows(EMotorFbEntryTable.Rows(I).PositionFeedbackEntry-1).EndAddress)
 				PmacCopy.SetIVariableLong(Pmac, 104 + I*100, EEntryTable.Rows(EMotorFbEntryTable.Rows(I).VelocityFeedbackEntry-1).EndAddress)
 			End If
 		Next i
		
		' Everything after the last used line is zeroed again. InitializeTable stops at the first
		' line that reads 0, so this zero marks the end of the table.
		For I = EEntryTable.TotalLinesNumber To 192
 			PmacCopy.SetIVariableLong(Pmac, 8000 + I, 0)
 		Next i
		
		' Restores the Ixx00 values saved at the start.
		For I = 0 to 7
 			If(AmplifierType = AmplifierClass.EIGHTAXES or I < 4) Then
 				PmacCopy.SetIVariableLong(Pmac, 100 + I*100, Address(I))
 			End If
 		Next i
		
	End Sub

	'update both ECT table and the motor and feedback table
	Sub UpdateTables(ByVal PmacCopy As PCOMMSERVERLib.PmacDevice,ByVal MotorCopy As Motor,ByVal MotorNum As Integer)
	'EntryLine Shows the number of lines each entry needs.
	Dim EntryLine, I As Integer
	Dim CommutationFeedbackAdress As Integer
	Dim PositionFeedbackEntry As Integer
	Dim VelocityFeedbackEntry As Integer
	Dim EntryContents As Integer
	EntryLine = 0
	CommutationFeedbackAdress = 0
	PositionFeedbackEntry = 0
	VelocityFeedbackEntry = 0
	dim ConstContents as integer
		
	' VB Case branches do not fall through. Motor types 1, 2 and 3 have empty branches, so nothing
	' changes for them, and other values match no branch.
	Select Case MotorCopy.MotorType
	
	'Please reference Section 2.2 to the UMAC
	'Real-Time Interrupt Control Register Technical Reference manual '602957
	
		'Brick LV
		Case 0
			EntryLine = 1
			' ConstContents is the value EntryContents would have for the commutation channel,
			' plus 1. Within a group of four channels each step adds 8, and each group adds 256:
			' channel 6 gives 491520 + 1*8 + 1*256 = 491784.
			ConstContents = 491521 + ((MotorCopy.ComEncChan-1) mod 4) * 8 + ((MotorCopy.ComEncChan-1) \ 4) * 256
			EntryContents = 491520 + ((MotorCopy.PosEncChan-1) mod 4) * 8 + ((MotorCopy.PosEncChan-1) \ 4) * 256
			
			PositionFeedbackEntry = EntryContents
			VelocityFeedbackEntry = 491520 + ((MotorCopy.VelEncChan-1) mod 4) * 8 + ((MotorCopy.VelEncChan-1) \ 4) * 256
			
			' These are written before UpdateECT runs. UpdateECT only restores Ixx00, so they stay
			' unless it writes a type 6 entry whose channel equals this motor number.
			PmacCopy.SetIVariableLong(Pmac, 183 + (MotorNum-1)*100, ConstContents)
			PmacCopy.SetIVariableLong(Pmac, 181 + (MotorNum-1)*100, 0)
			
			'Brick LV, another encoder interpolation is not implemented.
			
			If EMotorFbEntryTable.Rows(MotorNum-1).PositionFeedbackEntry = 0 Then
				AddPosEntry(MotorCopy,MotorNum,EntryLine,PositionFeedbackEntry)
			Else
				ShiftPosEntry(MotorCopy,MotorNum,EntryLine,PositionFeedbackEntry)
			End If
						
			If EMotorFbEntryTable.Rows(MotorNum-1).VelocityFeedbackEntry = 0 Then
				AddVelEntry(MotorCopy,MotorNum,EntryLine,VelocityFeedbackEntry)
			Else
				ShiftVelEntry(MotorCopy,MotorNum,EntryLine,VelocityFeedbackEntry)
			End If

			EMotorFbEntryTable.Rows(MotorNum-1).CommutationFeedbackAdress = ConstContents
			EMotorFbEntryTable.Rows(MotorNum-1).CommutationChannel = MotorCopy.ComEncChan
			
			UpdateECT(PmacCopy)

		'Brick Stepper
		Case 1
		'Brick MACRO Nodes 
		Case 2
		'Brick LVIA
		Case 3
		'Brick IPASJ
		Case 4 
			EntryLine = 1
			
			' This case uses the position channel for commutation too, so Ixx83 and
			' CommutationChannel come from PosEncChan.
			PositionFeedbackEntry = 491520 + ((MotorCopy.PosEncChan-1) mod 4) * 8 + ((MotorCopy.PosEncChan-1) \ 4) * 256
			VelocityFeedbackEntry = 491520 + ((MotorCopy.VelEncChan-1) mod 4) * 8 + ((MotorCopy.VelEncChan-1) \ 4) * 256
			
			ConstContents = PositionFeedbackEntry
			
			PmacCopy.SetIVariableLong(Pmac, 183 + (MotorNum-1)*100, ConstContents)
 			PmacCopy.SetIVariableLong(Pmac, 181 + (MotorNum-1)*100, 0)
			
			If EMotorFbEntryTable.Rows(MotorNum-1).PositionFeedbackEntry = 0 Then
				AddPosEntry(MotorCopy,MotorNum,EntryLine,PositionFeedbackEntry)
			Else
				ShiftPosEntry(MotorCopy,MotorNum,EntryLine,PositionFeedbackEntry)
			End If

 			If EMotorFbEntryTable.Rows(MotorNum-1).VelocityFeedbackEntry = 0 Then
				AddVelEntry(MotorCopy,MotorNum,EntryLine,VelocityFeedbackEntry)
			Else
				ShiftVelEntry(MotorCopy,MotorNum,EntryLine,VelocityFeedbackEntry)
			End If

			EMotorFbEntryTable.Rows(MotorNum-1).CommutationFeedbackAdress = ConstContents
			EMotorFbEntryTable.Rows(MotorNum-1).CommutationChannel = MotorCopy.PosEncChan
			
			UpdateECT(PmacCopy)

		'Extended Servo Board
		Case 5 
			EntryLine = 3
			
			' Channels are 128 apart: channel 3 gives 6815935 + 256 = 6816191. These entries take
			' 3 lines.
			PositionFeedbackEntry = 6815935 + (MotorCopy.PosEncChan-1) * 128
			VelocityFeedbackEntry = 6815935 + (MotorCopy.VelEncChan-1) * 128
			
			If EMotorFbEntryTable.Rows(MotorNum-1).PositionFeedbackEntry = 0 Then
				AddPosEntry(MotorCopy,MotorNum,EntryLine,PositionFeedbackEntry)
			Else
				ShiftPosEntry(MotorCopy,MotorNum,EntryLine,PositionFeedbackEntry)
			End If

 			If EMotorFbEntryTable.Rows(MotorNum-1).VelocityFeedbackEntry = 0 Then
				AddVelEntry(MotorCopy,MotorNum,EntryLine,VelocityFeedbackEntry)
			Else
				ShiftVelEntry(MotorCopy,MotorNum,EntryLine,VelocityFeedbackEntry)
			End If

			' UpdateECT runs first here, and Ixx83 and Ixx81 are written after it, so this motor's
			' values are the last ones sent. The address is the velocity entry's EndAddress, which
			' AddVelEntry or ShiftVelEntry has just set.
			UpdateECT(PmacCopy)
		
			'address of the last line of the Extended Servo Board entry.
			CommutationFeedbackAdress = EEntryTable.Rows(EMotorFbEntryTable.Rows(MotorNum-1).VelocityFeedbackEntry - 1).EndAddress
			EMotorFbEntryTable.Rows(MotorNum-1).CommutationFeedbackAdress = CommutationFeedbackAdress
			PmacCopy.SetIVariableLong(Pmac, 183 + (MotorNum-1)*100, CommutationFeedbackAdress)
			PmacCopy.SetIVariableLong(Pmac, 181 + (MotorNum-1)*100, CommutationFeedbackAdress)
			EMotorFbEntryTable.Rows(MotorNum-1).CommutationChannel = MotorCopy.ComEncChan

		End Select

 	End Sub
	
	
	
	''' <summary>
	''' Appends a row at index TotalEntryNumber and links the motor to it as number TotalEntryNumber
	''' + 1, because links are 1-based and 0 means none. Its lines follow the table's last line,
	''' TotalLinesNumber. Rows holds 65 entries, indices 0 to 64; an append past that goes out of range.
	''' </summary>
	Sub AddPosEntry(ByVal MCopy As Motor,ByVal MNum As Integer, ByVal ELines As Integer, ByVal PContents As Integer)
		
		EMotorFbEntryTable.Rows(MNum-1).PositionFeedbackEntry = EEntryTable.TotalEntryNumber + 1
		EEntryTable.Rows(EEntryTable.TotalEntryNumber).Lines = ELines
		EEntryTable.Rows(EEntryTable.TotalEntryNumber).Contents = PContents
		EEntryTable.Rows(EEntryTable.TotalEntryNumber).Channel = MCopy.PosEncChan
		EEntryTable.Rows(EEntryTable.TotalEntryNumber).Number = EEntryTable.TotalEntryNumber + 1
		EEntryTable.Rows(EEntryTable.TotalEntryNumber).StartI8xxx = 8000 + EEntryTable.TotalLinesNumber
		EEntryTable.Rows(EEntryTable.TotalEntryNumber).EndI8xxx = 8000 + EEntryTable.TotalLinesNumber + ELines - 1
		' Example: the first row, index 0, with 3 lines gets StartAddress 13569 and EndAddress
		' 13571.
		EEntryTable.Rows(EEntryTable.TotalEntryNumber).StartAddress = 13569 + EEntryTable.TotalLinesNumber
		EEntryTable.Rows(EEntryTable.TotalEntryNumber).EndAddress = 13569 + EEntryTable.TotalLinesNumber + ELines - 1
		EEntryTable.Rows(EEntryTable.TotalEntryNumber).Type = (PContents and &Hf00000) / (2^20)' >> 0x14     Entry type'
		EEntryTable.TotalLinesNumber = EEntryTable.TotalLinesNumber + ELines
		EEntryTable.TotalEntryNumber = EEntryTable.TotalEntryNumber + 1
		
	End Sub
	
	''' <summary>
	''' Same as AddPosEntry for the velocity link. UpdateTables calls it after the position append,
	''' so a new motor gets two consecutive rows.
	''' </summary>
	Sub AddVelEntry(ByVal MCopy As Motor, ByVal MNum As Integer, ByVal ELines As Integer, ByVal VContents As Integer)
	
		EMotorFbEntryTable.Rows(MNum-1).VelocityFeedbackEntry = EEntryTable.TotalEntryNumber + 1
		EEntryTable.Rows(EEntryTable.TotalEntryNumber).Lines = ELines
		EEntryTable.Rows(EEntryTable.TotalEntryNumber).Contents = VContents
		EEntryTable.Rows(EEntryTable.TotalEntryNumber).Channel = MCopy.VelEncChan
		EEntryTable.Rows(EEntryTable.TotalEntryNumber).Number = EEntryTable.TotalEntryNumber + 1
		EEntryTable.Rows(EEntryTable.TotalEntryNumber).StartI8xxx = 8000 + EEntryTable.TotalLinesNumber
		EEntryTable.Rows(EEntryTable.TotalEntryNumber).EndI8xxx = 8000 + EEntryTable.TotalLinesNumber + ELines - 1
		EEntryTable.Rows(EEntryTable.TotalEntryNumber).StartAddress = 13569 + EEntryTable.TotalLinesNumber
		EEntryTable.Rows(EEntryTable.TotalEntryNumber).EndAddress = 13569 + EEntryTable.TotalLinesNumber + ELines - 1
		EEntryTable.Rows(EEntryTable.TotalEntryNumber).Type = (VContents and &Hf00000) / (2^20)' >> 0x14     Entry type'
		EEntryTable.TotalLinesNumber = EEntryTable.TotalLinesNumber + ELines
		EEntryTable.TotalEntryNumber = EEntryTable.TotalEntryNumber + 1
		
	End Sub
	
	''' <summary>
	''' Resizes an existing entry in place. The change ELines - PreviousLine moves this entry's end,
	''' and the start and end of every later row; growing from 1 to 3 lines shifts them by 2. The
	''' loop starts at the 1-based link, which is the 0-based index of the next row. An entry shared
	''' with the position link is left to it when the channels differ, and a new one is appended.
	''' </summary>
	Sub ShiftVelEntry(ByVal MCopy As Motor,ByVal MNum As Integer,ByVal ELines As Integer,ByVal VContents As Integer)
		
		If EMotorFbEntryTable.Rows(MNum-1).VelocityFeedbackEntry = EMotorFbEntryTable.Rows(MNum-1).PositionFeedbackEntry And MCopy.VelEncChan <> MCopy.PosEncChan Then
			AddVelEntry(MCopy,MNum,ELines,VContents)
			Exit Sub
		End If
		Dim PreviousLine As Integer  'Previous number of lines
		Dim I As Integer
		PreviousLine = EEntryTable.Rows(EMotorFbEntryTable.Rows(MNum-1).VelocityFeedbackEntry - 1).Lines
		EEntryTable.Rows(EMotorFbEntryTable.Rows(MNum-1).VelocityFeedbackEntry - 1).Lines = ELines
		EEntryTable.Rows(EMotorFbEntryTable.Rows(MNum-1).VelocityFeedbackEntry - 1).Contents = VContents
		EEntryTable.Rows(EMotorFbEntryTable.Rows(MNum-1).VelocityFeedbackEntry - 1).Channel = MCopy.VelEncChan
		EEntryTable.Rows(EMotorFbEntryTable.Rows(MNum-1).VelocityFeedbackEntry - 1).Type = (VContents and &Hf00000) / (2^20)'     Entry type'
		EEntryTable.Rows(EMotorFbEntryTable.Rows(MNum-1).VelocityFeedbackEntry - 1).EndAddress = EEntryTable.Rows(EMotorFbEntryTable.Rows(MNum-1).VelocityFeedbackEntry - 1).EndAddress - PreviousLine+ELines
		EEntryTable.Rows(EMotorFbEntryTable.Rows(MNum-1).VelocityFeedbackEntry - 1).EndI8xxx = EEntryTable.Rows(EMotorFbEntryTable.Rows(MNum-1).VelocityFeedbackEntry - 1).EndI8xxx - PreviousLine+ELines
		' When the entry is the last row there is nothing after it to move.
		If EMotorFbEntryTable.Rows(MNum-1).VelocityFeedbackEntry < EEntryTable.TotalEntryNumber Then
			For I = EMotorFbEntryTable.Rows(MNum-1).VelocityFeedbackEntry To EEntryTable.TotalEntryNumber-1
				EEntryTable.Rows(I).StartI8xxx = EEntryTable.Rows(I).StartI8xxx - PreviousLine+ELines
				EEntryTable.Rows(I).StartAddress = EEntryTable.Rows(I).StartAddress - PreviousLine+ELines
				EEntryTable.Rows(I).EndAddress = EEntryTable.Rows(I).EndAddress - PreviousLine+ELines
				EEntryTable.Rows(I).EndI8xxx = EEntryTable.Rows(I).EndI8xxx - PreviousLine+ELines
			Next I
		End if
		EEntryTable.TotalLinesNumber = EEntryTable.TotalLinesNumber - PreviousLine+ELines
	End Sub
	
	''' <summary>
	''' Same as ShiftVelEntry, for the position link.
	''' </summary>
	Sub ShiftPosEntry(ByVal MCopy As Motor,ByVal MNum As Integer,ByVal ELines As Integer,ByVal PContents As Integer)
	
		Dim PreviousLine As Integer  'Previous number of lines
		Dim I As Integer
		PreviousLine = EEntryTable.Rows(EMotorFbEntryTable.Rows(MNum-1).PositionFeedbackEntry - 1).Lines
		EEntryTable.Rows(EMotorFbEntryTable.Rows(MNum-1).PositionFeedbackEntry - 1).Lines = ELines
		EEntryTable.Rows(EMotorFbEntryTable.Rows(MNum-1).PositionFeedbackEntry - 1).Contents = PContents
		EEntryTable.Rows(EMotorFbEntryTable.Rows(MNum-1).PositionFeedbackEntry - 1).Channel = MCopy.PosEncChan
		EEntryTable.Rows(EMotorFbEntryTable.Rows(MNum-1).PositionFeedbackEntry - 1).Type = (PContents and &Hf00000) / (2^20)'     Entry type'
		EEntryTable.Rows(EMotorFbEntryTable.Rows(MNum-1).PositionFeedbackEntry - 1).EndAddress = EEntryTable.Rows(EMotorFbEntryTable.Rows(MNum-1).PositionFeedbackEntry - 1).EndAddress - PreviousLine+ELines
		EEntryTable.Rows(EMotorFbEntryTable.Rows(MNum-1).PositionFeedbackEntry - 1).EndI8xxx = EEntryTable.Rows(EMotorFbEntryTable.Rows(MNum-1).PositionFeedbackEntry - 1).EndI8xxx - PreviousLine+ELines
		If EMotorFbEntryTable.Rows(MNum-1).PositionFeedbackEntry < EEntryTable.TotalEntryNumber Then
			For I = EMotorFbEntryTable.Rows(MNum-1).PositionFeedbackEntry To EEntryTable.TotalEntryNumber-1
				EEntryTable.Rows(I).StartI8xxx = EEntryTable.Rows(I).StartI8xxx - PreviousLine+ELines
				EEntryTable.Rows(I).StartAddress = EEntryTable.Rows(I).StartAddress - PreviousLine+ELines
				EEntryTable.Rows(I).EndAddress = EEntryTable.Rows(I).EndAddress - PreviousLine+ELines
				EEntryTable.Rows(I).EndI8xxx = EEntryTable.Rows(I).EndI8xxx - PreviousLine+ELines
			Next I
		End if
		EEntryTable.TotalLinesNumber = EEntryTable.TotalLinesNumber - PreviousLine+ELines
	End Sub
	
	
	'/*Initialize the ECT table from the ECT table in Pmac*/
	Sub InitializeTable(ByVal PmacCopy As PCOMMSERVERLib.PmacDevice)
		' TotalLinesNumber is reset here but TotalEntryNumber is not. Rows are written from
		' TotalEntryNumber on, so the table must be empty before this runs.
		EEntryTable.TotalLinesNumber = 0 
		Dim LineNumber, Channel, Channel2 As Integer
		Dim Option1, Option2 As Integer '15-I5000(bit 3) 14-I5000(bit 0) In transactions only! not real in Pmac
		Dim FormulaChoice As Integer '13-12 Formula j = Sum(K[i], 0<i< j)
								 '11-8 channel number if needed
								 '7-4 Number of lines (L) (1 less than actual number)
								 '3-0 Line item number
		Dim EntryTypes As Integer
		dim ValidEntry As Boolean
		ValidEntry = True
		Dim I, J, ETL As Integer
		Dim TempLongVar As Integer
		Dim Contents As Integer
		I = 0 
		' Reads lines from I8000 and steps by each entry's line count, ETL, until a line reads 0.
		Do    
			
			Channel = 0
			ETL = 0 
			PmacCopy.GetIVariableLong(Pmac, 8000+I, 0, TempLongVar)
			Contents = TempLongVar
			LineNumber = (contents and &Hf) '   >> 0x0'
			Option2 = (contents and &Hf0) / (2^4)     ' >> 0x4  = 1-option + 3 bits(not used)
			Channel2 = (contents and &Hf00) / (2^8)    '  >> 0x8'     ' Channel number
			Option1 = (contents and &Hf000) / (2^12)  '  >> 0xc'     ' Enable line number increase
			FormulaChoice = (contents and &Hf0000) / (2^16)' >> 0x10'     ' Formula choice
			EntryTypes = (contents and &Hf00000) / (2^20) ' >> 0x14'     ' Entry type
			
			' A zero line is the end marker.
			If(EntryTypes = 0 And contents = 0) Then
				ValidEntry = False
			Else
				Select Case EntryTypes
					Case 0  '//for directly copy to other channel
						ETL = 1
						' "/" gives a Double, and storing it in an Integer rounds to nearest with
						' halves to even. Example: LineNumber 8, Option2 0, Channel2 1 gives 1 + 0
						' + 4 + 1 = 6.
						Channel = (LineNumber / 8 + Option2*2 + Channel2*4 + 1)
						Exit Select 
					Case 1
						'/*standard processing, for hardware capture normally*/
						ETL = 1
						Exit Select
					Case 2
						'/*standard processing, used for servo clock running read function*/
						ETL = 2
						Exit Select
					Case 3
						'/*standard processing, for parallel font fixed decode*/
						ETL = 3 
						Exit Select
					Case 4  'D61
						ETL = 2
						Exit Select
					Case 5
						'/*standard processing, for UMAC Macro software capture*/
						ETL = 2
						Exit Select
					Case 6
						'/*standard processing, for Turbo and ACC-53E, ACC-51E*/
						ETL = 3 ' Channel2 (Option2 + 1) in turbo
						' Example: Option2 3 and Channel2 2 give 0 + 4 = 4.
						Channel = ((Option2 - 3) / 8 + Channel2*2)
						Exit Select    
					Case 7
						ETL = 3         '/*standard processing, for Hyperowire feedback interruptless*/
						'/*standard processing, for Turbo 32bits debug*/
						Exit Select
					
					Case 8  '/*standard processing, accumulate 32 bit data , read 4*/
						ETL = 1
						Channel = (LineNumber / 8 + Option2*2 + Channel2*4 + 1)
						'/*alternative processing, for intilization intermediate entry, for Turbo future*/
						Exit Select
					
					Case 9  '/*standard processing, accumulate 32 bit data , read 2*/
						ETL = 2
						Exit Select
					
					Case 10  '/*standard processing, accumulate 32 bit data, read six*/
						ETL = 2
						Exit Select
					
					Case 11  '/*alternative processing, for nd clock timer software capture,for Turbo future*/
						ETL = 2
						Exit Select
					
					Case 12  '  /*standard processing, 12bits accumulator 8 lines*/
						ETL = 1
						Channel = (LineNumber / 8 + Option2*2 + Channel2*4 + 1)
						Exit Select  
					
					Case 13
						ETL = 3 
						Exit Select   
					
					Case 14
						ETL = 1
						Exit Select
					
					Case Else
						Dim TempLongVar2 As Integer
						PmacCopy.GetIVariableLong(Pmac, 8000+I, 0, TempLongVar2)
						J = (TempLongVar2 and &Hf00000) / (2^20)   ' >> 0x14     ' Entry type'
						Select Case  J
							
							Case 0
								'/*alternative processing, for intilization intermediate entry, for Turbo future*/
								ETL = 3 
								Exit Select
							
							Case 2
								'/*standard processing, for parallel font data*/
								ETL = 2
								Exit Select
							
							Case 3
								'/*alternative processing, for intilization intermediate entry, for Turbo future*/
								ETL = 3 
								Exit Select
							
							Case Else
								'/*alternative processing, for intilization intermediate entry, for Turbo future*/
								ETL = 3 
						End Select
				End Select
				
			EEntryTable.Rows(EEntryTable.TotalEntryNumber).StartI8xxx = 8000+I
			EEntryTable.Rows(EEntryTable.TotalEntryNumber).StartAddress = 13569+I
			EEntryTable.Rows(EEntryTable.TotalEntryNumber).EndI8xxx = 8000+I+ETL-1
			EEntryTable.Rows(EEntryTable.TotalEntryNumber).EndAddress = 13569+I+ETL-1
			EEntryTable.Rows(EEntryTable.TotalEntryNumber).Number = EEntryTable.TotalEntryNumber + 1
			EEntryTable.Rows(EEntryTable.TotalEntryNumber).Type = EntryTypes
			EEntryTable.Rows(EEntryTable.TotalEntryNumber).Lines = ETL
			EEntryTable.Rows(EEntryTable.TotalEntryNumber).Channel = Channel
			EEntryTable.Rows(EEntryTable.TotalEntryNumber).Contents = contents
			I = I + ETL
			EEntryTable.TotalLinesNumber = I
			EEntryTable.TotalEntryNumber = EEntryTable.TotalEntryNumber + 1
			End If
		Loop Until Not ValidEntry
		Dim M As Integer
		M = 0 
		' Relinks each motor by matching its Ixx03 and Ixx04 against entry end addresses. The last
		' matching row wins; with no match the link stays 0.
		For M = 0 To 7
			If(AmplifierType = AmplifierClass.EIGHTAXES or M < 4) Then
	 			EMotorFbEntryTable.Rows(M).MotorNumber = M + 1
				EMotorFbEntryTable.Rows(M).PositionFeedbackEntry = 0
				EMotorFbEntryTable.Rows(M).VelocityFeedbackEntry = 0
				EMotorFbEntryTable.Rows(M).CommutationFeedbackAdress = 0
				Dim Type1 As Integer
				Dim K As Integer = 0
				PmacCopy.GetIVariableLong(Pmac, 103 + (M)*100, 0, TempLongVar)
				Dim Temp As Integer = TempLongVar
				for K = 0 To EEntryTable.TotalEntryNumber-1
					If(EEntryTable.Rows(K).EndAddress = Temp) Then
						EMotorFbEntryTable.Rows(M).PositionFeedbackEntry = EEntryTable.Rows(K).Number
					End If
				Next K
				PmacCopy.GetIVariableLong(Pmac, 104 + (M)*100, 0, TempLongVar)
				Temp = TempLongVar
				for K = 0 To EEntryTable.TotalEntryNumber-1
					If(EEntryTable.Rows(K).EndAddress = Temp) Then
						EMotorFbEntryTable.Rows(M).VelocityFeedbackEntry = EEntryTable.Rows(K).Number
					End If
				Next K
				Dim CAddress As Integer
				PmacCopy.GetIVariableLong(Pmac, 183 + (M)*100, 0, TempLongVar)
				CAddress = TempLongVar
				EMotorFbEntryTable.Rows(M).CommutationFeedbackAdress = CAddress
				LineNumber = CAddress And &Hf
				Option2 = (CAddress and &Hf0) / ((2^4))
				Channel2 = (CAddress and &Hf00) / ((2^8))
				Option1 = (CAddress and &Hf000) / ((2^12))
				FormulaChoice = (CAddress and &Hf0000) / ((2^16))
				EntryTypes = (CAddress and &Hf00000) / ((2^20))
				Dim EntryTemp As Integer
				' The type comes from the velocity entry. This needs the velocity link found
				' above; a link of 0 indexes Rows(-1).
				EntryTemp = EEntryTable.Rows( EMotorFbEntryTable.Rows(M).VelocityFeedbackEntry - 1).Contents
				Type1 = (EntryTemp and &Hf00000) / (2^20)
				' For type 0 the channel is taken from the Ixx83 value, and for type 6 from the
				' velocity entry's contents. Other types give 0.
				Select Case Type1
					Case 0  '//for directly copy to other channel
						If CAddress = 0 Then
							EMotorFbEntryTable.Rows(M).CommutationChannel = 0
						Else
							EMotorFbEntryTable.Rows(M).CommutationChannel = CInt((LineNumber - 1) / 8 + Option2*2 + Channel2*4 + 1)
						End If
			        Case 6
			            Option2 = CInt((EntryTemp and &Hf0) / (2 ^ 4))
			            Channel2 = CInt((EntryTemp and &Hf00) / (2 ^ 8))    ' Channel number
			            EMotorFbEntryTable.Rows(M).CommutationChannel = CInt((Option2 - 3) / 8 + Channel2 * 2)
			        Case Else
			            EMotorFbEntryTable.Rows(M).CommutationChannel = 0
				End Select
			End If
		Next M
			
	End Sub
	End Class


	'Which type of amplifier you are using. 4 amplifiers/board or 8 amplifiers/board
	Public Enum AmplifierClass
		EIGHTAXES = 1
		FOURAXES = 2
	End Enum

	'Motor types, as MotorInfoForm's type list numbers them (Motor.MotorType). ACINDUCTION is the
	'type whose amplifier words SaveCommand writes as "cd", and Clear Fault writes them back so.
	Public Enum MotorClass
		ACINDUCTION = 5
	End Enum


	Structure Motor
		Dim MotorType As Short

		Dim RatedCurrent As Double
		Dim PeakCurrent As Double
		Dim TimeForPeak As Double

		Dim Voltage As Double
		Dim InorMM As Short

		Dim DistPerPP As Double
		Dim NumPoles As Short
		Dim Resistance As Double
		Dim Inductance As Double
		Dim RotorTC As Double
	
	'indicate if the step1 - 6 are finished
		dim Step1Finish, Step2Finish, Step3Finish, Step4Finish, Step5Finish, Step6Finish as boolean
		Dim ComEncChan, VelEncChan, PosEncChan, FBLinorRot, FBInorMM As Short

		Dim CountsPerUnit As Integer
		Dim CountsPerRev As Integer
		Dim PWMAAddress As Integer
		Dim ADCBAddress As Integer
		Dim PosAddress As Integer
		Dim AmpEnaAddress As Integer
		<VBFixedString(10),System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=10)> Dim Ix72var() As Char
		<VBFixedString(10),System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=10)> Dim Ix29var() As Char
		<VBFixedString(10),System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=10)> Dim Ix79var() As Char
		<VBFixedString(10),System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=10)> Dim Ix70var() As Char
		<VBFixedString(10),System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=10)> Dim Ix71var() As Char
		<VBFixedString(10),System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=10)> Dim Ix61var() As Char
		<VBFixedString(10),System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=10)> Dim Ix62var() As Char
		<VBFixedString(10),System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=10)> Dim Ix76var() As Char
		'Revised variable for Ixx
		'These dim variables have a direct corrlation to the Ixxx variable of
		'the motor.
		Dim Ix02 As Integer
		Dim Ix03 As Integer
		Dim Ix04 As Integer
		Dim Ix08 As Integer
		Dim Ix09 As Integer
		Dim Ix10 As Integer
		Dim Ix25 As Integer
		Dim Ix29 As Integer
		Dim Ix61 As Double
		Dim Ix62 As Double
		Dim Ix66 As Integer
		Dim Ix70 As Integer
		Dim Ix71 As Integer
		Dim Ix72 As Integer
		Dim Ix76 As Double
		Dim Ix79 As Integer
		Dim Ix81 As Integer
		Dim Ix82 As Integer
		Dim Ix83 As Integer
		Dim Ix84 As Integer
		Dim I70n0 As Integer
		Dim I70n6 As Integer
		Dim I70n7 As Integer
		Dim I70n2 As Integer
		Dim I70n3 As Integer
		Dim Ix23 As Integer
		Dim Ix69 As Integer
		Dim Ix57 As Integer
		Dim Ix58 As Integer
		Dim Ix77 As Integer
		Dim Ix78 As Double
		Dim Ix80 As Integer

	'Setup Step 3 Phase and Servo
		Dim PowerOnPhasing As Integer
		'Check In Position
		Dim Limits As Boolean
	End Structure


	Public fMainForm As frmMain ' the main form that launchs the smart setuper
	Public fMIF As MotorInfoForm
	Public mousex, mousey As Short
	''' <summary>
	''' Card number passed to every PmacDevice call in ECTBuilder.
	''' </summary>
	Public Pmac As Integer   ' Which Pmac card
	Public Pmac1 As Integer
	Public PmacType As Integer
	Public Result As Integer ' Return message after issuing g ang d commands
	Public PmacSelectSuccess, PmacOpenSuccess As Boolean ' to see if the selection and refrence to pmac is successful
	Public Status As Integer  ' current entry status. As  pmac class has its own status call function it is not used here
	Public Resp As String
	Public DryRun As Boolean ' Whether run the Smart Setuper in dry run mode

	Public ExceptionWindowsCounter As Short = 0

	
	Structure Controller
		Dim ModelNumber As String
		Dim MaxPWMFreq As Double
		Dim PWMFreq As Double
		Dim PhaseFreq As Double
		Dim ServoFreq As Double

	'Variable Names
		<VBFixedString(10),System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=10)> Dim I7000var() As Char
		<VBFixedString(10),System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=10)> Dim I7001var() As Char
		<VBFixedString(10),System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=10)> Dim I7002var() As Char
		<VBFixedString(10),System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=10)> Dim I7004var() As Char

		<VBFixedString(10),System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=10)> Dim I5var() As Char
		<VBFixedString(10),System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=10)> Dim I10var() As Char
		<VBFixedString(10),System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=10)> Dim I5111var() As Char
		<VBFixedString(10),System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=10)> Dim I5000var() As Char
		<VBFixedString(10),System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=10)> Dim I5001var() As Char
		<VBFixedString(10),System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=10)> Dim I5049var() As Char
		<VBFixedString(10),System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=10)> Dim I5050var() As Char
		<VBFixedString(10),System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=10)> Dim I5051var() As Char
		'Define casual and special variables
		<VBFixedString(20),System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=20)> Dim GatherOnBit() As Char

		Dim PosCFBval, NegCFBval As Integer
		Dim I5, I10, I7000, I7001, I7002, I7004, I7006 As Integer
		Dim BusVoltage As Double
		Dim RatedCurrent() As Double
		Dim PeakCurrent() As Double
		Dim FRC() As Double
		Dim FRCPRMS As Short
		Dim FaultCode As Integer
		Dim BaseMvar As Integer
		Dim BasePvar As Integer
		Dim PLCNo1 As Integer
		Dim PLCNo2 As Integer
		Dim MotionProgNo As Integer
		Dim TimerIvar as Integer
		Dim ExpertMode as Boolean
	Dim EnaDisPLC As Boolean
	Dim SavedI10 as Integer
	Dim AmpCode() as Integer
		Dim AmpFaultDisplay As Short
		Dim OldPWMIndex As Short
		Dim OldPhaseIndex As Short
		Dim OldServoIndex As Short

		Public Sub Initialize()
			ReDim RatedCurrent(9)
			ReDim PeakCurrent(9)
			ReDim FRC(9)
			ReDim AmpCode(9)
		End Sub
	End Structure

	''' <summary>
	''' Indexed by motor number 1 to 8; Main does not fill index 0.
	''' </summary>
	Public MotorSpec(8) As Motor
	Public BrickDrive As Controller ' Setup information of the Pmac  
	Public TempLongVar1 As Integer
	Public Counter1, Counter2, Counter3 As Integer

	Public ECT As New ECTBuilder ' assign a var to ECTbuilder class to record ECT info
	Public LoadFinished As Short = 0

	'hardware backlash

	Public PmacDoc As New PCOMMSERVERLib.PmacDevice
	Public HBMode As Integer
	'for current read
	Public temp1 As Integer
	Public RestoreI10 As Boolean
	Public Initialize As Boolean
	Public CurrentMotor As Short
	''' <summary>
	''' In FOURAXES mode the ECTBuilder loops handle only motors 1 to 4.
	''' </summary>
	Public AmplifierType As AmplifierClass = AmplifierClass.EIGHTAXES    'Added for 4 Axes Support
	Public AmpErrorMsgBoxCounter As Short = 0
	Public AmpErrorMsgBoxResult As MsgBoxResult
	Sub Main()
		Dim AMR As MsgBoxResult
		' Indices 0 to 9; Main fills 1 to 8.
		Redim BrickDrive.RatedCurrent(9)
		Redim BrickDrive.PeakCurrent(9)
		Redim BrickDrive.FRC(9)
		Redim BrickDrive.AmpCode(9)

		BrickDrive.BaseMvar = 6000
		BrickDrive.BasePvar = 6000
		BrickDrive.PLCNo1 = 29
		BrickDrive.PLCNo2 = 30
		BrickDrive.MotionProgNo = 50
		BrickDrive.ExpertMode = False
		BrickDrive.EnaDisPLC = False

		BrickDrive.I7000var = "I7000"
		BrickDrive.I7001var = "I7001"
		BrickDrive.I7002var = "I7002"
		BrickDrive.I7004var = "I7004"

		BrickDrive.I5var = "I5"
		BrickDrive.I10var = "I10"
		BrickDrive.I5111var = "I5111"

		BrickDrive.I5000var = "I5000"
		BrickDrive.I5001var = "I5001"
		BrickDrive.I5049var = "I5049"
		BrickDrive.I5050var = "I5050"
		BrickDrive.I5051var = "I5051"

		BrickDrive.GatherOnBit = "X:$6,19"

		' The Integer fields get 1365 and 683.
		BrickDrive.PosCFBval = 5460 / 4
		BrickDrive.NegCFBval = 2732 / 4
		For Counter1 = 1 To 8
			BrickDrive.PeakCurrent(Counter1) = 10 'Default with a 5/10A Brick
			BrickDrive.RatedCurrent(Counter1) = 5
			BrickDrive.FRC(Counter1) = 16.8
		Next Counter1
		BrickDrive.TimerIvar = 5111

		For Counter1 = 1 To 8
			MotorSpec(Counter1).Step1Finish = False
			MotorSpec(Counter1).Step2Finish = False
			MotorSpec(Counter1).Step3Finish = False
			MotorSpec(Counter1).Step4Finish = False
			MotorSpec(Counter1).Step5Finish = False
			MotorSpec(Counter1).Step6Finish = False

			' By default each motor uses the encoder channel of its own number for commutation,
			' velocity and position.
			MotorSpec(Counter1).ComEncChan = Counter1
			MotorSpec(Counter1).VelEncChan = Counter1
			MotorSpec(Counter1).PosEncChan = Counter1
			MotorSpec(Counter1).PowerOnPhasing = 1
			MotorSpec(Counter1).Limits = False
		Next Counter1

		' Cancel ends the program at once through End, before any form opens.
		AMR = MsgBox("Please backup the system configuration before using this program. It is for setting up motors on the Geo Brick LV Drive. It will not work with other products and may be dangerous if used with products other than the Geo Brick LV Drive. Please select Cancel if you do not have a Geo Brick LV drive and do not intend on running the program in Dry Run mode. Also, this program will disable all your motors before the setup process. If you have any motors that should not be disabled during the setup process you may not use this program. In this case please select cancel to exit this program. If you are sure that you wish to use this program please click OK", MsgBoxStyle.OKCancel, "Important! Please Read")

		If AMR = MsgBoxResult.Ok Then
			fMainForm = New frmMain
			System.Windows.Forms.Application.Run(fMainForm)
		Else
			End
		End If
	End Sub

End Module
