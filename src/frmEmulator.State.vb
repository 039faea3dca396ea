Imports System.Media
Imports System.IO
Imports System.Drawing.Drawing2D

Partial Public Class frmEmulator
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Private _MsgGroupHistory(106) As Byte
    ''' <summary>
    ''' Visual Basic array bounds are inclusive upper bounds, so this holds 13 x 3 entries and each
    ''' array below holds one more element than its declared bound.
    ''' </summary>
    Private _FswLayoutNow(12, 2) As Byte                                             'FSW Layout
    Private _PedLayoutNow(2, 2) As Byte                                              'Ped Layout
    Private _PressedFsw(2) As Byte
    Private bFswIsPressed As Boolean = False
    Private bFswReleasedBeforeHold As Boolean = False
    ''' <summary>
    ''' These four effect arrays are indexed together, so they must all keep the same length, 13.
    ''' </summary>
    Private _EffectSendAfterPC(12) As Byte              ' when 0 awaiting <messgrp> <status> <fx>       when 1 awaiting <messgrp> <statebits>
    Private _EffectInLayout(12) As Byte                 ' the effect IDs in the current layout
    Private _EffectInMessage(12) As Byte                ' the effect IDs from incomming messages
    Private _EffectOkAfterPC(12) As Byte                ' set to 1 with PC, if subsequent messages match _EffectInLayout
    ''' <summary>
    ''' The stepper and controller groups below follow the same pattern: four parallel entries each,
    ''' kept the same size.
    ''' </summary>
    Private _StepperSendAfterPC(3) As Byte              ' when 0 awaiting <messgrp> <status> <control> <value> <indexIsplus1>    when 1 awaiting <messgrp> <value>
    Private _StepperInLayout(3) As Byte
    Private _StepperInMessage(3) As Byte
    Private _StepperOkAfterPC(3) As Byte
    Private _CtrlSendAfterPC(3) As Byte
    Private _CtrlInLayout(3) As Byte
    Private _CtrlInMessage(3) As Byte
    Private _CtrlOkAfterPC(3) As Byte
    Private _TapFswOnPage(7) As Byte
    Private _TunerIsShowing As Boolean = False
    Private LcdFswDesc(1) As Byte

    Private _ModeNow As MFC_Mode = MFC_Mode.Startup
    Private _PageIndexNow As Byte = 0
    Private _PatchSelect1 As Boolean = True                                         'Patch vs page window

    Private PedalFlags(2) As Byte
    Private bPedalModeisA(2) As Boolean
    ''' <summary>
    ''' The second index has two entries, one for A and one for B.
    ''' </summary>
    Private bAutoEffectStateAB(2, 1) As Boolean
    Private bAutoEffectReverseAB(2, 1) As Boolean
    Private PedalActiveMin(2) As Byte
    Private PedalActiveMax(2) As Byte
    Private _PedalAdcMin(2) As Byte
    ''' <summary>
    ''' Each pedal starts with the full byte range, 0 to 255, because the minimum array defaults to
    ''' 0.
    ''' </summary>
    Private _PedalAdcMax() As Byte = {255, 255, 255}
    Private _PedalAdcValNow(2) As Byte
    Private _PedalAdcValPrev(2) As Byte
    Private _PedalIsActive(2) As Boolean
    Private _PedalCtrlIndex(2, 1) As Byte
    Private _PedalAutoFxIndex(2, 1) As Byte
    Private _PedalAutoToeDown(2, 1) As Boolean
    Private _PedalCcNumber(2, 1) As Byte
    Private _PedalCcStatus(2, 1) As Byte
    Private _PedalCcMin(2, 1) As Byte
    Private _PedalCcMax(2, 1) As Byte
    Private LedColours(1, 12) As Byte

    Private LayoutInfoPatch As Byte = 255       ' init 255, get from fsw cfg file
    Private LayoutInfoPage As Byte = 255        ' init 255, get from fsw cfg file

    Private _EffectStateNow(12) As Byte
    Private _StepperValueNow(24) As Byte
    Private _CtrlValueNow(24) As Byte           '0x73 start
    Private _EffectStatePrev(12) As Byte
    Private _StepperValuePrev(24) As Byte
    Private _CtrlValuePrev(24) As Byte          '109 end

    Private bShown As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base Dispose still runs if disposing the component container
        ' throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
