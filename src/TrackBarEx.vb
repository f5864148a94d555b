' Recolours a TrackBar's thumb and channel through native custom draw whenever UI.SetColorTheme is
' not 0. The control's own NM_CUSTOMDRAW notification comes back reflected as WM_REFLECT +
' WM_NOTIFY. WndProc answers the prepaint stage by asking for per-part notifications, then fills
' the thumb and channel with GDI brushes in UI colours and skips their default drawing, leaving
' tick marks to the native renderer. The structures mirror Win32 layouts so Message.GetLParam can
' marshal them, and one brush is created and deleted per painted part.
Imports System.Runtime.InteropServices

Public Class TrackBarEx
    Inherits TrackBar

    ''' <summary>
    ''' Part identifiers compared against dwItemSpec during the item-prepaint stage.
    ''' </summary>
    Private Const TBCD_TICS As Integer = &H1
    Private Const TBCD_THUMB As Integer = &H2
    Private Const TBCD_CHANNEL As Integer = &H3

    Private Const NM_FIRST As Integer = 0
    Private Const NM_CLICK As Integer = (NM_FIRST - 2)
    Private Const NM_CUSTOMDRAW As Integer = (NM_FIRST - 12)

    ''' <summary>
    ''' A notification reflected back to the sending control arrives as WM_REFLECT plus the original
    ''' message, here &amp;H204E.
    ''' </summary>
    Private Const WM_REFLECT As Integer = &H2000
    Private Const WM_NOFITY As Integer = &H4E

    ''' <summary>
    ''' Field order matches the Win32 RECT so FillRect can take it by reference.
    ''' </summary>
    Friend Structure RECT
        Dim left As Integer
        Dim top As Integer
        Dim right As Integer
        Dim bottom As Integer
    End Structure

    <StructLayout(LayoutKind.Sequential)>
    Private Structure NMHDR
        Public hwndFrom As IntPtr
        Public idFrom As IntPtr
        Public code As Integer
    End Structure

    <StructLayout(LayoutKind.Sequential)>
    Private Structure NMCUSTOMDRAW
        Public hdr As NMHDR
        Public dwDrawStage As Integer
        Public hdc As IntPtr
        Public rc As RECT
        Public dwItemSpec As IntPtr
        Public uItemState As UInteger
        Public lItemlParam As IntPtr
    End Structure


    <Flags()>
    Friend Enum CDDS As Integer
        CDDS_PREPAINT = &H1
        CDDS_POSTPAINT = &H2
        CDDS_PREERASE = &H3
        CDDS_POSTERASE = &H4

        CDDS_ITEM = &H10000
        CDDS_ITEMPREPAINT = (CDDS_ITEM Or CDDS_PREPAINT)
        CDDS_ITEMPOSTPAINT = (CDDS_ITEM Or CDDS_POSTPAINT)
        CDDS_ITEMPREERASE = (CDDS_ITEM Or CDDS_PREERASE)
        CDDS_ITEMPOSTERASE = (CDDS_ITEM Or CDDS_POSTERASE)

        CDDS_SUBITEM = &H20000
    End Enum

    <Flags()>
    Friend Enum CDRF As Integer
        CDRF_DODEFAULT = &H0
        CDRF_NEWFONT = &H2
        CDRF_SKIPDEFAULT = &H4
        CDRF_DOERASE = &H8
        CDRF_SKIPPOSTPAINT = &H100
        CDRF_NOTIFYPOSTPAINT = &H10
        CDRF_NOTIFYITEMDRAW = &H20
        ''' <summary>
        ''' Same value as CDRF_NOTIFYITEMDRAW, as in the Win32 definitions.
        ''' </summary>
        CDRF_NOTIFYSUBITEMDRAW = &H20
        CDRF_NOTIFYPOSTERASE = &H40
    End Enum

    Protected Overrides Sub WndProc(ByRef m As Message)

        ' Theme 0 leaves every message to the base class, so the control keeps its standard look.
        If UI.SetColorTheme = 0 Then
            MyBase.WndProc(m)
            Return
        End If

        ' Reflected notifications other than custom draw keep their default result and are not
        ' passed to the base handler.
        If m.Msg = (WM_REFLECT + WM_NOFITY) Then
            Dim nmhdrMsg As NMHDR = m.GetLParam(GetType(NMHDR))
            If (nmhdrMsg.code = NM_CUSTOMDRAW) Then
                Dim customDrawMsg As NMCUSTOMDRAW = m.GetLParam(GetType(NMCUSTOMDRAW))

                Select Case customDrawMsg.dwDrawStage
                    Case CInt(CDDS.CDDS_PREPAINT)
                        ' Answering prepaint with NOTIFYITEMDRAW makes the control send one
                        ' item-prepaint notification per part.
                        m.Result = New IntPtr(CInt(CDRF.CDRF_NOTIFYITEMDRAW))
                    Case CInt(CDDS.CDDS_ITEMPREPAINT)

                        Select Case customDrawMsg.dwItemSpec
                            Case TBCD_THUMB

                                Dim hBrushThumb As IntPtr = CType(CreateSolidBrush(ColorTranslator.ToWin32(If(Me.Enabled, UI.TrackThump, UI.TrackDisable))), IntPtr)
                                ' rc is a copy marshaled from lParam, so trimming 2 pixels off the
                                ' right only narrows the filled area.
                                customDrawMsg.rc.right -= 2
                                FillRect(customDrawMsg.hdc, customDrawMsg.rc, hBrushThumb)
                                ' Each brush is deleted right after FillRect, so no GDI handle
                                ' outlives the paint.
                                DeleteObject(hBrushThumb)

                                m.Result = New IntPtr(CInt(CDRF.CDRF_SKIPDEFAULT))


                            Case TBCD_CHANNEL

                                Dim hBrushLine As IntPtr = CType(CreateSolidBrush(ColorTranslator.ToWin32(If(Me.Enabled, UI.TrackLine, UI.TrackDisable))), IntPtr)
                                FillRect(customDrawMsg.hdc, customDrawMsg.rc, hBrushLine)
                                DeleteObject(hBrushLine)

                                m.Result = New IntPtr(CInt(CDRF.CDRF_SKIPDEFAULT))

                            Case Else
                                ' Tick marks and any other parts keep default drawing, and a
                                ' post-paint notification is requested, which is answered with
                                ' DODEFAULT.
                                m.Result = New IntPtr(CInt(CDRF.CDRF_NOTIFYPOSTPAINT))
                        End Select
                    Case CInt(CDDS.CDDS_ITEMPOSTPAINT)
                        m.Result = New IntPtr(CInt(CDRF.CDRF_DODEFAULT))


                End Select

            End If
        Else
            MyBase.WndProc(m)
        End If
    End Sub

    <DllImport("User32.dll", EntryPoint:="FillRect", SetLastError:=True)>
    Private Shared Function FillRect(ByVal hDC As IntPtr, ByRef lpRect As TrackBarEx.RECT, ByVal hBR As IntPtr) As IntPtr
    End Function
    <DllImport("Gdi32.dll", EntryPoint:="CreateSolidBrush", SetLastError:=True)>
    Public Shared Function CreateSolidBrush(ByVal crColor As Integer) As Integer
    End Function
    <DllImport("Gdi32.dll", EntryPoint:="DeleteObject", SetLastError:=True)>
    Public Shared Function DeleteObject(ByVal hObject As IntPtr) As Boolean
    End Function

End Class
