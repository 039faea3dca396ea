' Custom drawing for the form's menus, plus a few private enums. MyRenderer replaces the
' professional renderer's horizontal separators and menu item backgrounds. It fills each one with
' modColours colours: a bright body, a skin-coloured strip along the left edge, and dark or black
' lines. Items whose Tag is the string "{TITLE}" are drawn as dark header rows instead. Every
' brush and pen is created for each paint call and disposed by a Using block.
Option Strict On
Partial Public Class frmMain
	Inherits System.Windows.Forms.Form
	Implements IMessageFilter

#Region "Variables and constants"

	Private Class MyRenderer
		Inherits ToolStripProfessionalRenderer

		''' <summary>
		''' Width in pixels of the skin-coloured strip painted along the left edge of separators and
		''' of unselected or disabled items.
		''' </summary>
		Private Const MenuCheckMargin As Integer = 26
		''' <summary>
		''' X position where a separator's line starts, 6 pixels past the left strip.
		''' </summary>
		Private Const MenuItemMargin As Integer = 32

		Public Sub New()
		End Sub

		Protected Overrides Sub OnRenderSeparator(e As System.Windows.Forms.ToolStripSeparatorRenderEventArgs)
			' Vertical separators and any other item type fall back to the base renderer's
			' drawing.
			If (Not e.Vertical) AndAlso (TypeOf e.Item Is ToolStripSeparator) Then
				Dim r As Rectangle = New Rectangle(Point.Empty, e.Item.Size)
				' The line sits just above the middle; for a 9-pixel-high separator, 9 - 4 - 1
				' gives y = 4.
				Dim y As System.Int32 = r.Bottom - (r.Height \ 2) - 1
				Using bBright As New SolidBrush(modColours.BackColorBright), bSkin As New SolidBrush(modColours.BackColorSkin), pDark As New Pen(modColours.BackColorDarker)
				' Drawing the background
				e.Graphics.FillRectangle(bBright, r)
				e.Graphics.FillRectangle(bSkin, 0, 0, MenuCheckMargin, r.Height)
				e.Graphics.DrawLine(pDark, MenuItemMargin, y, r.Right - 4, y)
				End Using
			Else
				MyBase.OnRenderSeparator(e)
			End If
		End Sub

		Protected Overrides Sub OnRenderMenuItemBackground(e As ToolStripItemRenderEventArgs)
			Dim r As Rectangle = New Rectangle(Point.Empty, e.Item.Size)
			Dim isTitle As Boolean = False
			Dim sTag As String = ""
			' The tag is only compared when ObjIsString returns True; otherwise isTitle stays
			' False and the item is drawn as an ordinary entry.
			If modUtility.ObjIsString(e.Item.Tag, sTag) Then
				' If item tag = '{TITLE}' then use a dark grey background and return
				isTitle = (sTag = "{TITLE}")
			End If

			If isTitle Then
				' A title
				Using bDark As New SolidBrush(modColours.BackColorDarker), pBlack As New Pen(System.Drawing.Color.Black, 1.0F)
				e.Graphics.FillRectangle(bDark, r)
				' Add a border at the bottom
                e.Graphics.DrawLine(pBlack, 0, r.Height - 1, r.Width, r.Height - 1)
				End Using
			Else
				If e.Item.Selected Then
					If e.Item.Enabled Then
						Dim r0 As Integer = 0
						Using bSkin As New SolidBrush(modColours.BackColorSkin), pBright As New Pen(modColours.BackColorBright, 1.0F)
						' Drawing the background
						e.Graphics.FillRectangle(bSkin, r)
                        ' With r0 at zero, the bright inner frame starts at the item's top edge
                        ' and spans its full height minus one pixel.
                        e.Graphics.DrawRectangle(pBright, 1, r0, r.Width - 2, r.Height - 1)
						End Using
					Else
						Using bBright As New SolidBrush(modColours.BackColorBright), bSkin As New SolidBrush(modColours.BackColorSkin)
						' Drawing the background
						e.Graphics.FillRectangle(bBright, r)
						e.Graphics.FillRectangle(bSkin, 0, 0, MenuCheckMargin, r.Height)
						End Using
					End If

                    ' Both selected branches, enabled or not, end with this black outline, inset 2
                    ' pixels horizontally and drawn over the fill.
                    Using pBlack As New Pen(System.Drawing.Color.Black, 1.0F)
                    e.Graphics.DrawRectangle(pBlack, 2, 1, r.Width - 4, r.Height - 3)
                    End Using
				Else
					Using bBright As New SolidBrush(modColours.BackColorBright), bSkin As New SolidBrush(modColours.BackColorSkin)
					' Drawing the background
					e.Graphics.FillRectangle(bBright, r)
					e.Graphics.FillRectangle(bSkin, 0, 0, MenuCheckMargin, r.Height)
					End Using
				End If
			End If
		End Sub
	End Class

	Private Enum GlobalOptionTabs
		Defaults = 0
		PedalsPages = 1
		DisplayAxeFx = 2
	End Enum
	Private Enum ConfirmDeleteEnum
		None = 0
		One = 1
		All = 2
	End Enum
	''' <summary>
	''' Bits of the effect type byte (offset 17 of an effect record).
	''' </summary>
	Private Enum EffectModeFlag As Byte
		Momentary = 2
	End Enum

#End Region

End Class
