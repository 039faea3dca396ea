' Turns the choices on the message-editing dialog into the raw bytes of one stored message and
' keeps the dialog's controls in step while the user edits. OkAndExit reads which main tab and
' sub-tab are selected, encodes the matching controls into the shared frmMessages_MessageEditData
' array, and sets frmMessages_MessageEditSize and frmMessages_MessageLastUsedTab. On success it
' raises frmMessages_MessageDirty and closes the form; each early exit shows a warning and leaves
' the dirty flag alone and the dialog open. The event handlers enable spinners, style buttons on
' hover, show note names, and run the shared picker to choose a pedal.
Partial Public Class frmMessages
	Inherits System.Windows.Forms.Form

#Region "Private Enums"

	''' <summary>
	''' Indexes for two different tab levels share this enum, so values repeat. MainMIDI and MainMFC
	''' (0 and 1) are compared with tabMsg. MidiCC..MidiOther restart at 0 for tabMsgMIDI, and
	''' MfcBankPatch..MfcAxeFx restart at 0 for tabMsgMFC. Compare a member only against the tab
	''' control it was written for.
	''' </summary>
	Private Enum TabPages
		MainMIDI
		MainMFC
		MidiCC = 0
		MidiPC
		MidiRPN
		MidiSysEx
		MidiOther
		MfcBankPatch = 0
		MfcEffectStepper
		MfcPedal
		MfcPageRelays
		MfcAxeFx
	End Enum

	''' <summary>
	''' Status codes compared against SysExError. None must stay 0, because saving a SysEx message
	''' is allowed only when the error equals None.
	''' </summary>
	Private Enum SysExErrorType
		None = 0
		InvalidChar
		InvalidFormat
		TooLong
	End Enum

#End Region

#Region "Private Methods"

	''' <summary>
	''' Saves the message built from the current tab and then closes. Every MIDI status byte ORs the
	''' 1-based channel minus one into its low nibble. For example, channel 10 on the CC tab gives
	''' 176 Or 9 = 185, followed by the CC number and value, for a size of 3.
	''' </summary>
	Private Sub OkAndExit()
		Dim x As Integer

		' Space is checked first, so an oversized message never reaches the edit array.
		If bSpaceOk = False Then
			MsgBoxWarning("There is not enough space available for this message.", "", Nothing)

			Exit Sub
		End If

		'Save message to edit array

		If tabMsg.SelectedIndex = TabPages.MainMIDI Then  'Main panel MIDI tab selected

			Select Case tabMsgMIDI.SelectedIndex    'MIDI tab subpanel selected

				Case TabPages.MidiCC

					frmMessages_MessageLastUsedTab = frmMessages_MsgLastTabEnum.MsgMidiCC
					frmMessages_MessageEditSize = 3
					frmMessages_MessageEditData(0) = 176 Or CByte(spnCcChannel.Value - 1)
					frmMessages_MessageEditData(1) = CByte(spnCcNumber.Value)
					frmMessages_MessageEditData(2) = CByte(spnCcValue.Value)

				Case TabPages.MidiPC

					frmMessages_MessageLastUsedTab = frmMessages_MsgLastTabEnum.MsgMidiPC

					'Set message edit array size

					frmMessages_MessageEditSize = 0
					' The message is built as up to three messages placed back to back: an
					' optional bank MSB (CC 0), an optional bank LSB (CC 32), and the two-byte
					' program change. Its size is therefore 2, 5 or 8. The running size is used as
					' the write offset, which keeps the parts in order.
					If chkPcMSB.Checked = True Then
						'Build bank MSB message ?
						frmMessages_MessageEditData(frmMessages_MessageEditSize) = 176 Or CByte(spnPcChannel.Value - 1)
						frmMessages_MessageEditData(frmMessages_MessageEditSize + 1) = 0
						frmMessages_MessageEditData(frmMessages_MessageEditSize + 2) = CByte(spnPcMSB.Value)
						frmMessages_MessageEditSize += 3
					End If
					If chkPcLSB.Checked = True Then
						'Build bank LSB message size ?
						frmMessages_MessageEditData(frmMessages_MessageEditSize) = 176 Or CByte(spnPcChannel.Value - 1)
						frmMessages_MessageEditData(frmMessages_MessageEditSize + 1) = 32
						frmMessages_MessageEditData(frmMessages_MessageEditSize + 2) = CByte(spnPcLSB.Value)
						frmMessages_MessageEditSize += 3
					End If
					'Build program change message
					frmMessages_MessageEditData(frmMessages_MessageEditSize) = 192 Or CByte(spnPcChannel.Value - 1)
					frmMessages_MessageEditData(frmMessages_MessageEditSize + 1) = CByte(spnPcNumber.Value)
					frmMessages_MessageEditSize += 2

				Case TabPages.MidiRPN

					frmMessages_MessageLastUsedTab = frmMessages_MsgLastTabEnum.MsgMidiRPN
					frmMessages_MessageEditSize = 0
					' NRPN selects with CC 99/98 and RPN with CC 101/100, each as two three-byte
					' controller messages. If neither option is checked, no parameter number is
					' written. The status byte is written, the size is moved on by one, and then
					' the remaining two bytes follow, so each part still ends up three bytes long.
					If optNRPN.Checked = True Then
						'Build NRPN msb and lsb message
						frmMessages_MessageEditData(frmMessages_MessageEditSize) = 176 Or CByte(spnRpnChannel.Value - 1)
						frmMessages_MessageEditData(frmMessages_MessageEditSize + 1) = 99
						frmMessages_MessageEditData(frmMessages_MessageEditSize + 2) = CByte(spnRpnMsb.Value)
						frmMessages_MessageEditSize += 3
						frmMessages_MessageEditData(frmMessages_MessageEditSize) = 176 Or CByte(spnRpnChannel.Value - 1)
						frmMessages_MessageEditSize += 1
						frmMessages_MessageEditData(frmMessages_MessageEditSize) = 98
						frmMessages_MessageEditData(frmMessages_MessageEditSize + 1) = CByte(spnRpnLsb.Value)
						frmMessages_MessageEditSize += 2
					ElseIf optRPN.Checked = True Then
						'Build RPN msb and lsb message
						frmMessages_MessageEditData(frmMessages_MessageEditSize) = 176 Or CByte(spnRpnChannel.Value - 1)
						frmMessages_MessageEditData(frmMessages_MessageEditSize + 1) = 101
						frmMessages_MessageEditData(frmMessages_MessageEditSize + 2) = CByte(spnRpnMsb.Value)
						frmMessages_MessageEditSize += 3
						frmMessages_MessageEditData(frmMessages_MessageEditSize) = 176 Or CByte(spnRpnChannel.Value - 1)
						frmMessages_MessageEditSize += 1
						frmMessages_MessageEditData(frmMessages_MessageEditSize) = 100
						frmMessages_MessageEditData(frmMessages_MessageEditSize + 1) = CByte(spnRpnLsb.Value)
						frmMessages_MessageEditSize += 2
					End If

					' Data entry is skipped when the null option is chosen: CC 6 carries the MSB
					' and the optional CC 38 the LSB. For example, RPN plus data MSB without null
					' gives 3+3+3 = 9 bytes, and with everything enabled the size reaches 18.
					If optNull.Checked = False Then
						'Build data MSB message
						frmMessages_MessageEditData(frmMessages_MessageEditSize) = 176 Or CByte(spnRpnChannel.Value - 1)
						frmMessages_MessageEditSize += 1
						frmMessages_MessageEditData(frmMessages_MessageEditSize) = 6
						frmMessages_MessageEditData(frmMessages_MessageEditSize + 1) = CByte(spnRpnMsbData.Value)
						frmMessages_MessageEditSize += 2
						'Build data LSB message?
						If chkRpnLsbData.Checked = True Then
							frmMessages_MessageEditData(frmMessages_MessageEditSize) = 176 Or CByte(spnRpnChannel.Value - 1)
							frmMessages_MessageEditSize += 1
							frmMessages_MessageEditData(frmMessages_MessageEditSize) = 38
							frmMessages_MessageEditData(frmMessages_MessageEditSize + 1) = CByte(spnRpnLsbData.Value)
							frmMessages_MessageEditSize += 2
						End If
					End If

					' The null message sets both parameter-number controllers (101 and 100) to
					' 127. It is sent either as the whole message or appended after the data when
					' chkNullRPN is ticked.
					If optNull.Checked = True Or chkNullRPN.Checked = True Then
						'Build NULL message
						frmMessages_MessageEditData(frmMessages_MessageEditSize) = 176 Or CByte(spnRpnChannel.Value - 1)
						frmMessages_MessageEditSize += 1
						frmMessages_MessageEditData(frmMessages_MessageEditSize) = 101
						frmMessages_MessageEditData(frmMessages_MessageEditSize + 1) = 127
						frmMessages_MessageEditSize += 2
						frmMessages_MessageEditData(frmMessages_MessageEditSize) = 176 Or CByte(spnRpnChannel.Value - 1)
						frmMessages_MessageEditSize += 1
						frmMessages_MessageEditData(frmMessages_MessageEditSize) = 100
						frmMessages_MessageEditData(frmMessages_MessageEditSize + 1) = 127
						frmMessages_MessageEditSize += 2
					End If

				Case TabPages.MidiSysEx

					frmMessages_MessageLastUsedTab = frmMessages_MsgLastTabEnum.MsgMidiSysEx

					' The message is refused while the SysEx text has any error or is under 3
					' bytes. The copy below takes SysExMsgData as already validated, and its size
					' must fit in a byte for CByte.
					If CType(SysExError, SysExErrorType) <> SysExErrorType.None Or SysExMsgSize < 3 Then
						'Stop if errors exist
						MsgBoxWarning("Please fix errors before saving.", "", Nothing)
						Exit Sub
					End If
					'Set message edit array size and upload data
					frmMessages_MessageEditSize = CByte(SysExMsgSize)
					For x = 0 To SysExMsgSize - 1
						frmMessages_MessageEditData(x) = SysExMsgData(x)
					Next x

				Case Else

					frmMessages_MessageLastUsedTab = frmMessages_MsgLastTabEnum.MsgMidiOther
					'Set message array size and upload data
					frmMessages_MessageEditSize = 0

					' Each option picks a standard MIDI status byte. Note off, note on and poly
					' pressure take three bytes, and channel pressure takes two. Song select and
					' song position carry no channel. Start, continue and the final fallback, stop
					' (252), are single real-time bytes.
					If optMidiOtherNoteOff.Checked = True Then
						frmMessages_MessageEditData(frmMessages_MessageEditSize) = 128 Or CByte(spnOther1.Value - 1)
						frmMessages_MessageEditData(frmMessages_MessageEditSize + 1) = CByte(spnOther2.Value)
						frmMessages_MessageEditData(frmMessages_MessageEditSize + 2) = CByte(spnOther3.Value)
						frmMessages_MessageEditSize += 3
					ElseIf optMidiOtherNoteOn.Checked = True Then
						frmMessages_MessageEditData(frmMessages_MessageEditSize) = 144 Or CByte(spnOther1.Value - 1)
						frmMessages_MessageEditData(frmMessages_MessageEditSize + 1) = CByte(spnOther2.Value)
						frmMessages_MessageEditData(frmMessages_MessageEditSize + 2) = CByte(spnOther3.Value)
						frmMessages_MessageEditSize += 3
					ElseIf optMidiOtherPolyPressure.Checked = True Then
						frmMessages_MessageEditData(frmMessages_MessageEditSize) = 160 Or CByte(spnOther1.Value - 1)
						frmMessages_MessageEditData(frmMessages_MessageEditSize + 1) = CByte(spnOther2.Value)
						frmMessages_MessageEditData(frmMessages_MessageEditSize + 2) = CByte(spnOther3.Value)
						frmMessages_MessageEditSize += 3
					ElseIf optMidiOtherChanPressure.Checked = True Then
						frmMessages_MessageEditData(frmMessages_MessageEditSize) = 208 Or CByte(spnOther1.Value - 1)
						frmMessages_MessageEditData(frmMessages_MessageEditSize + 1) = CByte(spnOther2.Value)
						frmMessages_MessageEditSize += 2
					ElseIf optMidiOtherPitchBend.Checked = True Then
						frmMessages_MessageEditData(frmMessages_MessageEditSize) = 224 Or CByte(spnOther1.Value - 1)
						' The 14-bit value is split into 7-bit halves, LSB first: 8192 gives 0 and
						' 64. Song position below uses the same split.
						frmMessages_MessageEditData(frmMessages_MessageEditSize + 1) = CInt(spnOther2.Value) Mod 128
						frmMessages_MessageEditData(frmMessages_MessageEditSize + 2) = CInt(spnOther2.Value) \ 128
						frmMessages_MessageEditSize += 3
					ElseIf optMidiOtherSongSelect.Checked = True Then
						frmMessages_MessageEditData(frmMessages_MessageEditSize) = 243
						frmMessages_MessageEditData(frmMessages_MessageEditSize + 1) = CByte(spnOther2.Value)
						frmMessages_MessageEditSize += 2
					ElseIf optMidiOtherSongPosition.Checked = True Then
						frmMessages_MessageEditData(frmMessages_MessageEditSize) = 242
						frmMessages_MessageEditData(frmMessages_MessageEditSize + 1) = CInt(spnOther2.Value) Mod 128
						frmMessages_MessageEditData(frmMessages_MessageEditSize + 2) = CInt(spnOther2.Value) \ 128
						frmMessages_MessageEditSize += 3
					ElseIf optMidiOtherSongStart.Checked = True Then
						frmMessages_MessageEditData(frmMessages_MessageEditSize) = 250
						frmMessages_MessageEditSize += 1
					ElseIf optMidiOtherSongContinue.Checked = True Then
						frmMessages_MessageEditData(frmMessages_MessageEditSize) = 251
						frmMessages_MessageEditSize += 1
					Else
						frmMessages_MessageEditData(frmMessages_MessageEditSize) = 252
						frmMessages_MessageEditSize += 1
					End If

			End Select

		Else

			' Every MFC message is exactly three bytes: 249, a command byte and a value byte. The
			' size is set to 3 after the Select. The bank/patch case keeps this MsgMfcBase tab,
			' while the other cases overwrite it. In any case where no option matches, or a name
			' lookup returns a negative index, bytes 1 and 2 are left as they were in the array.
			frmMessages_MessageLastUsedTab = frmMessages_MsgLastTabEnum.MsgMfcBase

			'Set first byte of MFC message
			frmMessages_MessageEditData(0) = 249
			'Set message array size
			Select Case tabMsgMFC.SelectedIndex    'MFC tab subpanel selected

				'BANK/PATCH--------------------------------------------------------------------------
				Case TabPages.MfcBankPatch

					' Bank commands use command byte 10. The value is either the bank index or one
					' of the fixed codes 32 to 35 for down, up, now and previous.
					If optMfcBankIndex.Checked = True Then
						frmMessages_MessageEditData(1) = 10
						frmMessages_MessageEditData(2) = CByte(cmbMfcBank.SelectedIndex)

					ElseIf optMfcBankDown.Checked = True Then
						frmMessages_MessageEditData(1) = 10
						frmMessages_MessageEditData(2) = 32

					ElseIf optMfcBankUp.Checked = True Then
						frmMessages_MessageEditData(1) = 10
						frmMessages_MessageEditData(2) = 33
					ElseIf optMfcBankNow.Checked = True Then
						frmMessages_MessageEditData(1) = 10
						frmMessages_MessageEditData(2) = 34
					ElseIf optMfcBankPrev.Checked = True Then
						frmMessages_MessageEditData(1) = 10
						frmMessages_MessageEditData(2) = 35
					ElseIf optMfcPatchNumber.Checked = True Then
						' Patch commands use command byte 11. Adding 32 marks "send messages":
						' patch 3 gives 35, and down, up, back and reset move from 16..19 to
						' 48..51.
						frmMessages_MessageEditData(1) = 11
						If chkMfcPatchSendMsg.Checked = True Then
							frmMessages_MessageEditData(2) = 32 + cmbMfcPatch.SelectedIndex
						Else
							frmMessages_MessageEditData(2) = CByte(cmbMfcPatch.SelectedIndex)
						End If
					ElseIf optMfcPatchDown.Checked = True Then
						frmMessages_MessageEditData(1) = 11
						If chkMfcPatchSendMsg.Checked = True Then
							frmMessages_MessageEditData(2) = 48
						Else
							frmMessages_MessageEditData(2) = 16
						End If
					ElseIf optMfcPatchUp.Checked = True Then
						frmMessages_MessageEditData(1) = 11
						If chkMfcPatchSendMsg.Checked = True Then
							frmMessages_MessageEditData(2) = 49
						Else
							frmMessages_MessageEditData(2) = 17
						End If
					ElseIf optMfcPatchBack.Checked = True Then
						frmMessages_MessageEditData(1) = 11
						If chkMfcPatchSendMsg.Checked = True Then
							frmMessages_MessageEditData(2) = 50
						Else
							frmMessages_MessageEditData(2) = 18
						End If
					ElseIf optMfcPatchReset.Checked = True Then
						frmMessages_MessageEditData(1) = 11
						If chkMfcPatchSendMsg.Checked = True Then
							frmMessages_MessageEditData(2) = 51
						Else
							frmMessages_MessageEditData(2) = 19
						End If
					End If

					'EFFECT/STEPPER--------------------------------------------------------------------------

				Case TabPages.MfcEffectStepper

					frmMessages_MessageLastUsedTab = frmMessages_MsgLastTabEnum.MsgMfcEffect

					If optMfcEffectOff.Checked = True Or optMfcEffectOn.Checked = True Then
						Dim effect As Integer = GetNameIndex(SettingsType.Effects, labMfcEffectName.Text)
						If effect >= 0 Then
							frmMessages_MessageEditData(1) = CByte(IIf(optMfcEffectOff.Checked, MfcMsg.EffectOff, MfcMsg.EffectOn))
							' The high bit (128) flags sending messages, and the low bits hold the
							' effect's index from GetNameIndex.
							frmMessages_MessageEditData(2) = CByte(effect) + CByte(IIf(chkMfcEffectSendMsg.Checked, 128, 0))
						End If
					Else
						Dim Stepper As Integer = GetNameIndex(SettingsType.Steppers, labMfcStepperName.Text)

						If Stepper >= 0 Then
							' The value packs the stepper index plus an action offset: min 0,
							' start 32, max 64, down 96, up 224. A further 128 for sending is
							' added only to min, start and max. Stepper 2 at max with sending
							' gives 2+64+128 = 194.
							frmMessages_MessageEditData(1) = 12
							frmMessages_MessageEditData(2) = CByte(Stepper)
							If optMfcStepperMin.Checked = True Then
								frmMessages_MessageEditData(2) += CByte(IIf(chkMfcStepperSendMsg.Checked, 128, 0))
							ElseIf optMfcStepperStart.Checked = True Then
								frmMessages_MessageEditData(2) += CByte(32 + CByte(IIf(chkMfcStepperSendMsg.Checked, 128, 0)))
							ElseIf optMfcStepperMax.Checked = True Then
								frmMessages_MessageEditData(2) += CByte(64 + CByte(IIf(chkMfcStepperSendMsg.Checked, 128, 0)))
							ElseIf optMfcStepperDown.Checked = True Then
								frmMessages_MessageEditData(2) += 96
							ElseIf optMfcStepperUp.Checked = True Then
								frmMessages_MessageEditData(2) += 224
							End If
						End If
					End If

					'PEDAL ---------------------------------------------------------------------------------------------------------

				Case TabPages.MfcPedal

					frmMessages_MessageLastUsedTab = frmMessages_MsgLastTabEnum.MsgMfcPedal
					frmMessages_MessageEditData(1) = 15

					' Pedal A adds 192 and pedal B adds 196 to the selected pedal number.
					If optMfcPedalA.Checked = True Or optMfcPedalB.Checked = True Then

						'Baron and RJM
						frmMessages_MessageEditData(2) = CByte(cmbPedalNumber.SelectedIndex) + CByte(IIf(optMfcPedalB.Checked, 196, 192))
					Else

						' Other pedals
						Dim pedal As Integer = GetNameIndex(SettingsType.Controller, labMfcPedalName.Text)
						If pedal >= 0 Then

							' Other pedals are looked up by name. Toe adds &H80, heel adds &H40,
							' and the remaining option stores the bare index.
							If optMfcPedalToeValue.Checked = True Then
								frmMessages_MessageEditData(2) = pedal + &H80
							ElseIf optMfcPedalHeelValue.Checked = True Then
								frmMessages_MessageEditData(2) = pedal + &H40
							Else
								frmMessages_MessageEditData(2) = CByte(pedal)
							End If
						End If
					End If

					'Page/Relays-----------------------------------------------------------------------------------------------------

				Case TabPages.MfcPageRelays

					frmMessages_MessageLastUsedTab = frmMessages_MsgLastTabEnum.MsgMfcMore
					' Page commands use command byte 9. The spinner is 1-based, so page 1 is
					' stored as 0, and down, up and previous use 16, 17 and 18.
					If optMfcPage.Checked = True Then
						frmMessages_MessageEditData(1) = 9
						frmMessages_MessageEditData(2) = CByte(spnPage.Value - 1)
					ElseIf optMfcPageDown.Checked = True Then
						frmMessages_MessageEditData(1) = 9
						frmMessages_MessageEditData(2) = 16
					ElseIf optMfcPageUp.Checked = True Then
						frmMessages_MessageEditData(1) = 9
						frmMessages_MessageEditData(2) = 17
					ElseIf optMfcPagePrev.Checked = True Then
						frmMessages_MessageEditData(1) = 9
						frmMessages_MessageEditData(2) = 18
					ElseIf optRelays.Checked = True Then
						Dim nRelayValue As Byte = GetRelayValue(lstRelay1, lstRelay2, lstRelay3, lstRelay4)
						' A zero relay value is refused with a warning. A command byte and value
						' of 0,0 is also exactly what the startup option writes.
						If nRelayValue = 0 Then
							MsgBoxWarning("There are no relays being set OFF or ON.", "", Nothing)
							Exit Sub
						Else
							frmMessages_MessageEditData(1) = 0
							frmMessages_MessageEditData(2) = nRelayValue
						End If
					ElseIf optPause.Checked = True Then
						' The pause is stored as a multiplier and a quotient whose product is
						' close to the spinner value. A pause of 1000 gives 1000\256+1 = 4 and
						' 1000\4 = 250, while a pause of 255 gives 1 and 255. The multiplier is
						' never 0, so pauses stay distinct from relays and startup.
						frmMessages_MessageEditData(1) = CByte(CInt(spnPause.Value) \ 256 + 1)
						frmMessages_MessageEditData(2) = CByte(CInt(spnPause.Value) \ frmMessages_MessageEditData(1))    'Divide pause by multiple
					ElseIf optMfcStartup.Checked = True Then
						frmMessages_MessageEditData(1) = 0
						frmMessages_MessageEditData(2) = 0
					End If

					'AXE-FX --------------------------------------------------

				Case Else

					frmMessages_MessageLastUsedTab = frmMessages_MsgLastTabEnum.MsgMfcAxeFx
					' Axe-Fx commands use command byte 16. Fixed values 0 to 4 select block, tempo
					' get, patch, scene and looper, and the final branch stores the tempo spinner
					' value itself.
					frmMessages_MessageEditData(1) = 16
					If optMfcAxeFxBlock.Checked = True Then
						frmMessages_MessageEditData(2) = 0
					ElseIf optMfcAxeFxPatch.Checked = True Then
						frmMessages_MessageEditData(2) = 2
					ElseIf optMfcAxeFxScene.Checked = True Then
						frmMessages_MessageEditData(2) = 3
					ElseIf optMfcAxeFxLooper.Checked = True Then
						frmMessages_MessageEditData(2) = 4
					ElseIf optMfcAxeFxTempoGet.Checked = True Then
						frmMessages_MessageEditData(2) = 1
					Else
						frmMessages_MessageEditData(2) = CByte(spnAxeFxTempo.Value)
					End If

			End Select

			frmMessages_MessageEditSize = 3
		End If

		' This is reached only after a message has been fully written. Setting the dirty flag here
		' is what tells the caller that the edit array holds a new message.
		frmMessages_MessageDirty = True
		Close()
	End Sub

	''' <summary>
	''' Names a MIDI note relative to note 60, which is shown as C0. The name comes from
	''' sKeyNames(val Mod 12) and the octave from whole twelves away from 60, with notes below 60
	''' given a leading minus. For example, 72 gives sKeyNames(0) &amp; "1" and 48 gives
	''' sKeyNames(0) &amp; "-1".
	''' </summary>
	Private Sub ShowKeyName(ByVal val As Integer)
		If val = 60 Then
			labKeyDesc.Text = "C0 (middle C)"
		Else
			labKeyDesc.Text = sKeyNames(val Mod 12) & IIf(val < 60, "-" & ((60 - val) \ 12).ToString, ((val - 60) \ 12).ToString).ToString
		End If
	End Sub

#End Region

#Region "Control Events"

	Private Sub LabMfcPedalName_Click(sender As Object, e As EventArgs) Handles labMfcPedalName.Click

		' The picker is configured through the shared Picker settings before the modal dialog
		' opens, and its result is read back from Picker.SelectedName. An empty selection leaves
		' the current pedal name unchanged.
		Picker.ExcludeName = "" : Picker.ShowNone = False
		Picker.ShowPicklist = frmPicker_PickList.PickControllerMsg
		Picker.SelectedName = labMfcPedalName.Text
		frmPicker.ShowDialog(Me)
		frmPicker = Nothing
		If Picker.SelectedName <> "" Then labMfcPedalName.Text = Picker.SelectedName

	End Sub

	Private Sub SpnOther2_ValueChanged(sender As Object, e As EventArgs) Handles spnOther2.ValueChanged

		' Note names are refreshed only while the key label is visible, so option types that do
		' not show it are not touched.
		If labKeyDesc.Visible = True Then ShowKeyName(CInt(spnOther2.Value))

	End Sub

	''' <summary>
	''' Hovering switches the listed buttons to the standard look, and the MouseLeave handler below
	''' returns them to Popup. Both casts assume that only Buttons are wired here.
	''' </summary>
	Private Sub button_MouseEnter(sender As Object, e As EventArgs) _
	 Handles butOk.MouseEnter, butCancel.MouseEnter,
			butHex.MouseEnter, butChecksum.MouseEnter, butOk2.MouseEnter, butCancel2.MouseEnter
		Dim btn As Button = DirectCast(sender, Button)
		btn.FlatStyle = FlatStyle.Standard

	End Sub

	Private Sub button_MouseLeave(sender As Object, e As EventArgs) _
	 Handles butOk.MouseLeave, butCancel.MouseLeave,
			butHex.MouseLeave, butChecksum.MouseLeave, butOk2.MouseLeave, butCancel2.MouseLeave
		Dim btn As Button = DirectCast(sender, Button)
		btn.FlatStyle = FlatStyle.Popup

	End Sub

	Private Sub OptPause_CheckedChanged(sender As Object, e As EventArgs) Handles optPause.CheckedChanged

		' The pause spinner is usable only while its option is selected, which matches OkAndExit
		' reading spnPause only in that case.
		spnPause.Enabled = optPause.Checked

	End Sub

	Private Sub OptMfcPage1_CheckedChanged(sender As Object, e As EventArgs) Handles optMfcPage.CheckedChanged

		' Likewise, the page spinner is enabled only for the direct-page option, the one case that
		' reads spnPage.
		spnPage.Enabled = optMfcPage.Checked

	End Sub

#End Region

End Class
