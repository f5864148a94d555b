Imports System.Runtime.InteropServices
''' <summary>
''' Text box whose one-pixel FixedSingle frame is drawn in BorderColor when BorderStyleCustom is
''' CustomColor. The frame lies in the non-client area, so it is painted on WM_NCPAINT.
''' </summary>
Public Class TextboxJ
    Inherits TextBox

    Public Enum CustomBorderStyles
        None
        CustomColor
    End Enum

    Private Const WM_NCPAINT As Integer = &H85
    Private Const RDW_INVALIDATE As Integer = &H1
    Private Const RDW_FRAME As Integer = &H400

    <DllImport("user32.dll")> Private Shared Function GetWindowDC(ByVal hWnd As IntPtr) As IntPtr
    End Function
    <DllImport("user32.dll")> Private Shared Function ReleaseDC(ByVal hWnd As IntPtr, ByVal hDC As IntPtr) As Integer
    End Function
    <DllImport("user32.dll")> Private Shared Function RedrawWindow(ByVal hWnd As IntPtr, ByVal lprcUpdate As IntPtr, ByVal hrgnUpdate As IntPtr, ByVal flags As Integer) As Boolean
    End Function

    Private brdStyle As CustomBorderStyles = CustomBorderStyles.None
    Private brdC As Color = Color.Gray

    <System.ComponentModel.DefaultValue(GetType(CustomBorderStyles), "None")> _
    Public Property BorderStyleCustom As CustomBorderStyles
        Get
            Return brdStyle
        End Get
        Set(ByVal value As CustomBorderStyles)
            If brdStyle <> value Then
                brdStyle = value
                RedrawFrame()
            End If
        End Set
    End Property

    <System.ComponentModel.DefaultValue(GetType(Color), "Gray")> _
    Public Property BorderColor As Color
        Get
            Return brdC
        End Get
        Set(ByVal value As Color)
            If brdC <> value Then
                brdC = value
                RedrawFrame()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Invalidate covers only the client area; the frame needs its own redraw request.
    ''' </summary>
    Private Sub RedrawFrame()
        Me.Invalidate()
        If Not Me.IsHandleCreated Then Exit Sub
        Try
            RedrawWindow(Me.Handle, IntPtr.Zero, IntPtr.Zero, RDW_FRAME Or RDW_INVALIDATE)
        Catch ex As Exception

        End Try
    End Sub

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        MyBase.WndProc(m)
        If m.Msg = WM_NCPAINT AndAlso brdStyle = CustomBorderStyles.CustomColor AndAlso Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle Then
            ' The system frame is painted first and then covered by the one-pixel rectangle.
            ' Where user32 is not available (Mono) the system frame stays.
            Try
                Dim hdc As IntPtr = GetWindowDC(Me.Handle)
                If hdc <> IntPtr.Zero Then
                    Using g As Graphics = Graphics.FromHdc(hdc)
                        Using pn As New Pen(brdC)
                            g.DrawRectangle(pn, 0, 0, Me.Width - 1, Me.Height - 1)
                        End Using
                    End Using
                    ReleaseDC(Me.Handle, hdc)
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub
End Class
