' Win32 message helpers that put an image or a sort arrow on a ListView column header. They send
' the header and column messages directly, using the LVCOLUMN layout defined below.
Imports System.Runtime.InteropServices
Public Class ListViewExtensions

    Public Const LVM_GETHEADER As Int32 = &H101F
    Public Const HDM_SETIMAGELIST As Int32 = &H1208
    Public Const LVM_SETCOLUMN As Int32 = &H101A
    Public Const LVCF_FMT As Int32 = &H1
    Public Const LVCF_IMAGE As Int32 = &H10
    Public Const LVCFMT_IMAGE As Int32 = &H800
    Public Const LVCFMT_BITMAP_ON_RIGHT As Int32 = &H1000
    Public Const LVCFMT_LEFT As Int32 = &H0
    Public Const LVCFMT_RIGHT As Int32 = &H1
    Public Const LVCFMT_CENTER As Int32 = &H2

    ''' <summary>
    ''' Two overloads: one passes lParam as a plain integer, and the other marshals an LVCOLUMN by
    ''' reference as a pointer.
    ''' </summary>
    Declare Function SendMessage Lib "User32.dll" Alias "SendMessage" (ByVal hWnd As IntPtr, ByVal Msg As Int32, ByVal wParam As Int32, ByVal lParam As Int32) As IntPtr
    Declare Auto Function SendMessage Lib "User32" Alias "SendMessage" (ByVal hWnd As IntPtr, ByVal msg As Int32, ByVal wParam As Int32, ByRef lParam As LVCOLUMN) As IntPtr

    Public Enum WindowsArrow
        None = 0
        WIN_ARROW_UP = &H400
        WIN_ARROW_DOWN = &H200
    End Enum

    ''' <summary>
    ''' In image mode, Right maps to the bitmap-on-right flag. In arrow mode, the caller turns Right
    ''' into LVCFMT_RIGHT instead.
    ''' </summary>
    Public Enum HorizontalImageAlignment
        Left = LVCFMT_LEFT
        Right = LVCFMT_BITMAP_ON_RIGHT
    End Enum

    ''' <summary>
    ''' Column is the zero-based column index passed as wParam. ImageList1 must be supplied when
    ''' UseWinArrows is False, because its handle is read.
    ''' </summary>
    Public Shared Sub SetColumnHeaderImage(ByVal ListView1 As System.Windows.Forms.ListView, ByVal Column As Integer, ByVal ImageAlignment As HorizontalImageAlignment, ByVal ImageIndex As Integer, ByVal UseWinArrows As Boolean, Optional ByVal ImageList1 As ImageList = Nothing, Optional ByVal WinArrow As WindowsArrow = Nothing)
        Dim pResult As IntPtr
        Dim pHDR As IntPtr

        If UseWinArrows Then

            pHDR = SendMessage(ListView1.Handle, LVM_GETHEADER, 0, 0)

            Dim c As New LVCOLUMN
            c.mask = LVCF_FMT
            ' Only the format is set. For example, WIN_ARROW_UP with Right gives 0x400 + 0x1 =
            ' 0x401.
            c.fmt = WinArrow + IIf(ImageAlignment = HorizontalImageAlignment.Left, LVCFMT_LEFT, LVCFMT_RIGHT)
            c.iImage = ImageIndex
            c.cchTextMax = Nothing
            c.cx = Nothing
            c.iOrder = Nothing
            c.iSubItem = Nothing
            c.pszText = Nothing

            pResult = SendMessage(ListView1.Handle, LVM_SETCOLUMN, Column, c)

        Else

            pHDR = SendMessage(ListView1.Handle, LVM_GETHEADER, 0, 0)
            ' The image list is attached to the header control, not to the ListView, before the
            ' column format refers to an image index.
            pResult = SendMessage(pHDR, HDM_SETIMAGELIST, 0, ImageList1.Handle.ToInt32())

            Dim c As New LVCOLUMN
            c.mask = LVCF_IMAGE Or LVCF_FMT
            ' For example, Right gives 0x800 Or 0x1000 = 0x1800.
            c.fmt = LVCFMT_IMAGE Or ImageAlignment
            c.iImage = ImageIndex
            c.cchTextMax = Nothing
            c.cx = Nothing
            c.iOrder = Nothing
            c.iSubItem = Nothing
            c.pszText = Nothing

            pResult = SendMessage(ListView1.Handle, LVM_SETCOLUMN, Column, c)

        End If

    End Sub


    ''' <summary>
    ''' The sequential layout mirrors the native LVCOLUMN field order so that SendMessage can
    ''' marshal it.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=8, CharSet:=CharSet.Auto)> Public Structure LVCOLUMN
        Public mask As Int32
        Public fmt As Int32
        Public cx As Int32
        Public pszText As IntPtr
        Public cchTextMax As Int32
        Public iSubItem As Int32
        Public iImage As Int32
        Public iOrder As Int32
    End Structure

End Class
