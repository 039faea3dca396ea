' Pastes the message held in the message clipboard into one of several byte buffers of encoded
' messages, either before the message the clipboard records or after the last one. Both menu
' handlers first call ClipPasteOk, then use MsgClip.ListType, MsgType and ItemIndex to pick the
' buffer: default or per-item patch data, effect on or off data, default or custom stepper data,
' or startup data as the fallback. The clipped bytes come from MsgClipData and number
' MsgClip.Size. Each paste grows the matching size counter by that amount and then calls
' ShowMsgList so the list box shows the new buffer contents.
Option Explicit On
Option Strict On
Option Infer Off

Partial Public Class frmMain
   Inherits Form
   Implements IMessageFilter

   ''' <summary>
   ''' Inserts the clip where message MsgClip.MsgIndex begins, so it lands above that message: bytes
   ''' from that offset to the end are shifted up by MsgClip.Size, then the clip is copied into the
   ''' gap.
   ''' </summary>
   Private Sub MnuMsgPasteAbove_Click(sender As Object, e As EventArgs) Handles mnuMsgPasteAbove.Click

      ' Nothing is changed when ClipPasteOk returns False.
      If ClipPasteOk() Then
         Dim ListTypeIndex As Integer

         'At this point, the program must paste the data in the message clipboard into
         '  the specified location.

         'Find out how many bytes of message are above the clipped message being pasted.
         Dim CodeSum As Byte = CByte(0)
         ' CodeSum becomes the byte offset where message MsgIndex starts, found by adding column 1
         ' of MsgShowing, used here as each earlier message's length; with lengths 3 and 5 and
         ' MsgIndex = 2, CodeSum = 8. When MsgIndex is 0 the loop does not run and the clip goes
         ' at offset 0. CodeSum is a Byte, so CByte raises an OverflowException if the running sum
         ' passes 255.
         For ListTypeIndex = 0 To MsgClip.MsgIndex - 1
            CodeSum = CByte(CodeSum + MsgShowing(MsgClip.ListType, ListTypeIndex, 1))
         Next ListTypeIndex

         'Move the rest of the message up.
         Select Case MsgClip.ListType

            Case MsgListType.Patch
               ' MsgType UseDefault selects the single shared default patch buffer; any other
               ' value selects the custom row of patch MsgClip.ItemIndex.
               If MsgClip.MsgType = SettingCode.UseDefault Then
                  'Move the messages down
                  If optPatchMsgDefault.Checked Then WarnDefaultPcMessages()
                  ' The shift runs from the last byte down because source and destination overlap:
                  ' with size 10, CodeSum 4 and a 3-byte clip, bytes 9..4 move to 12..7, while an
                  ' upward copy would overwrite bytes 7..9 before reading them. Writes reach index
                  ' size plus clip size minus 1.
                  For ListTypeIndex = MsgPatchDefaultSize - CodeSum - 1 To 0 Step -1
                     MsgPatchDefaultData(CodeSum + MsgClip.Size + ListTypeIndex) = MsgPatchDefaultData(CodeSum + ListTypeIndex)
                  Next ListTypeIndex
                  'Insert the clipped message
                  For ListTypeIndex = 0 To MsgClip.Size - 1
                     ' Fills the gap opened at CodeSum; in the example above, bytes 4..6.
                     MsgPatchDefaultData(ListTypeIndex + CodeSum) = MsgClipData(ListTypeIndex)
                  Next
                  ' The size is raised only after both loops, since the shift bounds were taken
                  ' from the old size.
                  MsgPatchDefaultSize = CByte(MsgPatchDefaultSize + MsgClip.Size)
               Else
                  'Move the messages down
                  For ListTypeIndex = MsgPatchCustomSize(MsgClip.ItemIndex) - CodeSum - 1 To 0 Step -1
                     ' Same shift on the custom row; the row's own size sets how many bytes move.
                     MsgPatchCustomData(MsgClip.ItemIndex, CodeSum + MsgClip.Size + ListTypeIndex) =
                     MsgPatchCustomData(MsgClip.ItemIndex, CodeSum + ListTypeIndex)
                  Next ListTypeIndex
                  'Insert the clipped message
                  For ListTypeIndex = 0 To MsgClip.Size - 1
                     MsgPatchCustomData(MsgClip.ItemIndex, ListTypeIndex + CodeSum) = MsgClipData(ListTypeIndex)
                  Next
                  MsgPatchCustomSize(MsgClip.ItemIndex) += MsgClip.Size
               End If
               'Redisplay the message list
               ShowMsgList(lstPatchMessages, SettingsType.Patches, CByte(IIf(optPatchMsgDefault.Checked, SettingCode.UseDefault, 0)),
                           CByte(PatchIndexNow), CInt(IIf(lstPatchMessages.SelectedIndex = -1, 0, lstPatchMessages.SelectedIndex)))

               '-----------------------------------------------------------------------------------------------------------
            Case MsgListType.EffectOn
               'Move the messages down
               For ListTypeIndex = MsgEffectSize(1, MsgClip.ItemIndex) - CodeSum - 1 To 0 Step -1
                  ' EffectOn works on plane 1 of MsgEffectData and MsgEffectSize, EffectOff on
                  ' plane 0, each with its own size per effect ItemIndex; the shift and insert
                  ' follow the patch case.
                  MsgEffectData(1, MsgClip.ItemIndex, CodeSum + MsgClip.Size + ListTypeIndex) =
                  MsgEffectData(1, MsgClip.ItemIndex, CodeSum + ListTypeIndex)
               Next ListTypeIndex
               'Insert the clipped message
               For ListTypeIndex = 0 To MsgClip.Size - 1
                  MsgEffectData(1, MsgClip.ItemIndex, ListTypeIndex + CodeSum) = MsgClipData(ListTypeIndex)
               Next
               MsgEffectSize(1, MsgClip.ItemIndex) += MsgClip.Size

               'Redisplay the message list
               ShowMsgList(lstEffectOn, SettingsType.Effects, 1, CByte(EffectIndexNow),
                        CInt(IIf(lstEffectOn.SelectedIndex = -1, 0, lstEffectOn.SelectedIndex)))

            ' Same shift and insert on plane 0; the redisplay passes 0 as the third argument where
            ' EffectOn passes 1.
            Case MsgListType.EffectOff
               'Move the messages down
               For ListTypeIndex = MsgEffectSize(0, MsgClip.ItemIndex) - CodeSum - 1 To 0 Step -1
                  MsgEffectData(0, MsgClip.ItemIndex, CodeSum + MsgClip.Size + ListTypeIndex) =
                  MsgEffectData(0, MsgClip.ItemIndex, CodeSum + ListTypeIndex)
               Next ListTypeIndex
               'Insert the clipped message
               For ListTypeIndex = 0 To MsgClip.Size - 1
                  MsgEffectData(0, MsgClip.ItemIndex, ListTypeIndex + CodeSum) = MsgClipData(ListTypeIndex)
               Next
               MsgEffectSize(0, MsgClip.ItemIndex) += MsgClip.Size

               'Redisplay the message list
               ShowMsgList(lstEffectOff, SettingsType.Effects, 0, CByte(EffectIndexNow),
                           CInt(IIf(lstEffectOff.SelectedIndex = -1, 0, lstEffectOff.SelectedIndex)))

               '-----------------------------------------------------------------------------------------------------------
            Case MsgListType.Stepper
               ' Default stepper messages are kept per stepper in row ItemIndex, while custom ones
               ' are indexed first by MsgClip.MsgType, so in the Else branch MsgType serves as an
               ' array index and not only as a flag.
               If MsgClip.MsgType = SettingCode.UseDefault Then
                  'Move the messages down
                  For ListTypeIndex = MsgStepDefaultSize(MsgClip.ItemIndex) - CodeSum - 1 To 0 Step -1
                     MsgStepDefaultData(MsgClip.ItemIndex, CodeSum + MsgClip.Size + ListTypeIndex) =
                     MsgStepDefaultData(MsgClip.ItemIndex, CodeSum + ListTypeIndex)
                  Next ListTypeIndex
                  'Insert the clipped message
                  For ListTypeIndex = 0 To MsgClip.Size - 1
                     MsgStepDefaultData(MsgClip.ItemIndex, ListTypeIndex + CodeSum) = MsgClipData(ListTypeIndex)
                  Next
                  MsgStepDefaultSize(MsgClip.ItemIndex) += MsgClip.Size

                  'Redisplay the message list
                  ShowMsgList(lstStepperMessages, SettingsType.Steppers, SettingCode.UseDefault, CByte(StepperIndexNow),
                           CInt(IIf(lstStepperMessages.SelectedIndex = -1, 0, lstStepperMessages.SelectedIndex)))
               Else
                  'Move the messages down
                  For ListTypeIndex = MsgStepCustomSize(MsgClip.MsgType, MsgClip.ItemIndex) - CodeSum - 1 To 0 Step -1
                     ' The redisplay after this branch passes lstStepperMsgIndex.SelectedIndex as
                     ' the third argument, the current list selection, not MsgClip.MsgType.
                     MsgStepCustomData(MsgClip.MsgType, MsgClip.ItemIndex, CodeSum + MsgClip.Size + ListTypeIndex) =
                     MsgStepCustomData(MsgClip.MsgType, MsgClip.ItemIndex, CodeSum + ListTypeIndex)
                  Next ListTypeIndex
                  'Insert the clipped message
                  For ListTypeIndex = 0 To MsgClip.Size - 1
                     MsgStepCustomData(MsgClip.MsgType, MsgClip.ItemIndex, ListTypeIndex + CodeSum) = MsgClipData(ListTypeIndex)
                  Next
                  MsgStepCustomSize(MsgClip.MsgType, MsgClip.ItemIndex) += MsgClip.Size

                  'Redisplay the message list
                  ShowMsgList(lstStepperMessages, SettingsType.Steppers, CByte(lstStepperMsgIndex.SelectedIndex), CByte(StepperIndexNow),
                           CInt(IIf(lstStepperMessages.SelectedIndex = -1, 0, lstStepperMessages.SelectedIndex)))
               End If

            ' Any other list type goes to the single startup buffer, which has no item index. Its
            ' size is rebuilt with CByte, so a total past 255 raises an OverflowException.
            Case Else
               'Move the messages down
               For ListTypeIndex = MsgStartupSize - CodeSum - 1 To 0 Step -1
                  MsgStartupData(CodeSum + MsgClip.Size + ListTypeIndex) = MsgStartupData(CodeSum + ListTypeIndex)
               Next ListTypeIndex

               'Insert the clipped message
               For ListTypeIndex = 0 To MsgClip.Size - 1
                  MsgStartupData(ListTypeIndex + CodeSum) = MsgClipData(ListTypeIndex)
               Next
               MsgStartupSize = CByte(MsgStartupSize + MsgClip.Size)

               'Redisplay the message list
               ShowMsgList(lstStartupMessages, SettingsType.Globals, 0, 0,
                           CInt(IIf(lstStartupMessages.SelectedIndex = -1, 0, lstStartupMessages.SelectedIndex)))
         End Select
      End If
   End Sub

   ''' <summary>
   ''' Appends the clip after the last message of the chosen buffer. The current size is already the
   ''' offset of the first free byte, so no shift is needed: size 10 and a 3-byte clip fill bytes
   ''' 10..12 and leave size 13.
   ''' </summary>
   Private Sub MnuMsgPasteAtEnd_Click(sender As Object, e As EventArgs) Handles mnuMsgPasteAtEnd.Click

      ' As above, nothing happens when ClipPasteOk returns False.
      If ClipPasteOk() Then
         'At this point, the program must paste the data in the message clipboard into
         '  the specified location.

         Dim ListTypeIndex As Integer
         ' Buffer selection matches MnuMsgPasteAbove_Click; only the write offset differs.
         Select Case MsgClip.ListType

            Case MsgListType.Patch
               'Insert the clipped message
               If MsgClip.MsgType = SettingCode.UseDefault Then
                  ' Pasting into the default patch buffer calls WarnDefaultPcMessages only when
                  ' the default option button is checked, the same as the paste-above path.
                  If optPatchMsgDefault.Checked Then WarnDefaultPcMessages()
                  For ListTypeIndex = 0 To MsgClip.Size - 1
                     ' The size is read inside the loop body at every step, so it must not grow
                     ' until the loop ends, or later bytes would land at a moving offset.
                     MsgPatchDefaultData(ListTypeIndex + MsgPatchDefaultSize) = MsgClipData(ListTypeIndex)
                  Next
                  ' The redisplay after this If passes lstPatchMessages.Items.Count, the row count
                  ' from before the list is rebuilt, where the paste-above path passes the current
                  ' selection or 0.
                  MsgPatchDefaultSize += MsgClip.Size
               Else
                  For ListTypeIndex = 0 To MsgClip.Size - 1
                     MsgPatchCustomData(MsgClip.ItemIndex, ListTypeIndex + MsgPatchCustomSize(MsgClip.ItemIndex)) = MsgClipData(ListTypeIndex)
                  Next
                  MsgPatchCustomSize(MsgClip.ItemIndex) += MsgClip.Size
               End If

               'Redisplay the message list
               ShowMsgList(lstPatchMessages, SettingsType.Patches, CByte(IIf(optPatchMsgDefault.Checked, SettingCode.UseDefault, 0)),
                           CByte(PatchIndexNow), lstPatchMessages.Items.Count)

               '-----------------------------------------------------------------------------------------------------------
            Case MsgListType.EffectOn
               'Insert the clipped message
               For ListTypeIndex = 0 To MsgClip.Size - 1
                  ' Plane 1 again for EffectOn; the write offset is this effect's current on size.
                  MsgEffectData(1, MsgClip.ItemIndex, ListTypeIndex + MsgEffectSize(1, MsgClip.ItemIndex)) = MsgClipData(ListTypeIndex)
               Next
               MsgEffectSize(1, MsgClip.ItemIndex) += MsgClip.Size

               'Redisplay the message list
               ShowMsgList(lstEffectOn, SettingsType.Effects, 1, CByte(EffectIndexNow), lstEffectOn.Items.Count)

            Case MsgListType.EffectOff
               'Insert the clipped message
               For ListTypeIndex = 0 To MsgClip.Size - 1
                  ' Plane 0 for EffectOff, offset by this effect's current off size.
                  MsgEffectData(0, MsgClip.ItemIndex, ListTypeIndex + MsgEffectSize(0, MsgClip.ItemIndex)) = MsgClipData(ListTypeIndex)
               Next
               MsgEffectSize(0, MsgClip.ItemIndex) += MsgClip.Size

               'Redisplay the message list
               ShowMsgList(lstEffectOff, SettingsType.Effects, 0, CByte(EffectIndexNow), lstEffectOff.Items.Count)

               '-----------------------------------------------------------------------------------------------------------
            Case MsgListType.Stepper
               'Insert the clipped message
               If MsgClip.MsgType = SettingCode.UseDefault Then
                  For ListTypeIndex = 0 To MsgClip.Size - 1
                     ' Default stepper row ItemIndex, offset by that stepper's own default size.
                     MsgStepDefaultData(MsgClip.ItemIndex, ListTypeIndex + MsgStepDefaultSize(MsgClip.ItemIndex)) = MsgClipData(ListTypeIndex)
                  Next
                  MsgStepDefaultSize(MsgClip.ItemIndex) += MsgClip.Size

                  'Redisplay the message list
                  ShowMsgList(lstStepperMessages, SettingsType.Steppers, SettingCode.UseDefault, CByte(StepperIndexNow), lstStepperMessages.Items.Count)
               Else
                  For ListTypeIndex = 0 To MsgClip.Size - 1
                     ' Custom stepper data is addressed by MsgType and ItemIndex, and the size
                     ' read in the offset must stay unchanged until the loop ends.
                     MsgStepCustomData(MsgClip.MsgType, MsgClip.ItemIndex, ListTypeIndex + MsgStepCustomSize(MsgClip.MsgType, MsgClip.ItemIndex)) =
                           MsgClipData(ListTypeIndex)
                  Next
                  MsgStepCustomSize(MsgClip.MsgType, MsgClip.ItemIndex) += MsgClip.Size

                  'Redisplay the message list
                  ShowMsgList(lstStepperMessages, SettingsType.Steppers, CByte(lstStepperMsgIndex.SelectedIndex), CByte(StepperIndexNow),
                              lstStepperMessages.Items.Count)
               End If

            Case Else
               'Insert the clipped message
               For ListTypeIndex = 0 To MsgClip.Size - 1
                  ' Startup data is one flat buffer; the clip starts at MsgStartupSize.
                  MsgStartupData(ListTypeIndex + MsgStartupSize) = MsgClipData(ListTypeIndex)
               Next
               ' CByte raises an OverflowException if the new startup size passes 255.
               MsgStartupSize = CByte(MsgStartupSize + MsgClip.Size)

               'Redisplay the message list
               ShowMsgList(lstStartupMessages, SettingsType.Globals, 0, 0, lstStartupMessages.Items.Count)
         End Select
      End If
   End Sub
End Class
