Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinGrid
Imports System.Drawing.Text
Imports Infragistics.Documents.Report
Imports Infragistics.Documents.Report.Document
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing
Imports interop.ValvaVik

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class dlgPROActiveMgr
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#Region "Private member definition"

    ''' <summary>
    ''' Boolean fields start as False, so this flag reads False until it is set explicitly.
    ''' </summary>
    Private m_bOnInit                           As Boolean          'Form has been laoded and is active
    ''' <summary>
    ''' This starts as False, which means dialog updates stay enabled until code turns them off.
    ''' Code that sets it should clear it again on every path, including failures, or the dialog
    ''' stops refreshing.
    ''' </summary>
    Private m_bDontUpdateDialog                 As Boolean          'Prevents form always updating when the active object changes

    ''' <summary>
    ''' This is a COM interop object from the IronCAD API. It stays Nothing until assigned, so
    ''' anything that runs before then must not call through it.
    ''' </summary>
    Private m_cIZBaseApp                        As IZBaseApp        'Application object
    ''' <summary>
    ''' This is Nothing when no element is selected. Check it before every use, because the
    ''' selection can change between events.
    ''' </summary>
    Private m_cIZElmSelected                    As IZElement        'Selected element
    Private m_objPage                           As Object           'Active task page object
    ''' <summary>
    ''' Each of these four change flags starts as False, meaning there is nothing to save yet. Each
    ''' one covers a separate data area, so setting one does not mark the others as changed.
    ''' </summary>
    Private m_bLinkedDataChanged                As Boolean
    Private m_bSceneDataChanged                 As Boolean
    Private m_bCustomDataChanged                As Boolean
    Private m_bBOMDataChanged                   As Boolean
    ''' <summary>
    ''' While this is True, some event handling is meant to be skipped. Any handler that reacts to
    ''' tree or grid changes should check it before doing work.
    ''' </summary>
    Private m_bSuppressManagerIsActive          As Boolean          'Used to deactivate several events when the dialog has been loaded with the suppresion manager
    ''' <summary>
    ''' This starts at 0, which is also a valid tab index. Before the first tab change, the first
    ''' tab therefore looks as if it was already the previous selection.
    ''' </summary>
    Private m_iPreviousSelectedTab              As Integer          'Previously selected tab in the form. Used to check if a value has to be scanned ot not
    ''' <summary>
    ''' This stays at 0 until a distance has been stored, so restoring before any store would use 0.
    ''' </summary>
    Private m_iSplitterDistance                 As Integer                          'Used to store splitter distance when hiding part manager panel

    ''' <summary>
    ''' This is an untyped ArrayList that stays Nothing until it is created. Items come back as
    ''' Object and must be cast to the type that was added.
    ''' </summary>
    Private m_cPartsHavingAutoCodeGen           As ArrayList                    'ArrayList used for saving part name when user wants to edit them as group
    ''' <summary>
    ''' A DataGridViewComboBoxCell needs its value to appear in its Items. Otherwise the grid raises
    ''' DataError when it draws or commits the cell, so fill Items before setting a value.
    ''' </summary>
    Private m_cComboCellCustomTitle             As Windows.Forms.DataGridViewComboBoxCell
    Private m_cComboCellCustomValue             As Windows.Forms.DataGridViewComboBoxCell
    ''' <summary>
    ''' Integer fields start at 0, so the all-levels default needs no explicit initialization. A
    ''' positive value limits the scan depth.
    ''' </summary>
    Private m_iMultiBOMLevel                    As Integer                          'Used to set the bom level to scan, default value zero (all levels)
    ''' <summary>
    ''' An array declared with empty parentheses is Nothing until it is given a size with ReDim.
    ''' Check for Nothing before reading its length or items. ReDim without Preserve discards the
    ''' existing contents.
    ''' </summary>
    Private m_iSuppressList()                   As Integer                          'Arrary used for collecting suppressed items in the bom
    ''' <summary>
    ''' This follows the same rules as the suppress list: it is Nothing until ReDim, and a plain
    ''' ReDim clears earlier entries.
    ''' </summary>
    Private m_iSelectionList()                  As Integer                          'Array used for collecting selected items in the bom
    ''' <summary>
    ''' This is one flag for the whole form, so once it is set no further error dialog appears until
    ''' it is cleared. Clear it when a new operation starts.
    ''' </summary>
    Private m_bErrorAlreadyDisplayed            As Boolean                          'A class level flag to avoid that more than one dialog for error is showing
    Private m_cExportImage                      As ExportImage
    Private m_strPreviewImageFolder             As String
    ''' <summary>
    ''' This starts at 0 until a direction is stored.
    ''' </summary>
    Private m_iCameraDirection                  As Integer                          'Used for storing the current camera direction
    Private m_cSetTransparency                  As SetTransparency               'Use for setting transparancy for element
    ''' <summary>
    ''' This is an OLE picture object as used across COM interop, not a System.Drawing image.
    ''' Converting between the two needs an explicit step.
    ''' </summary>
    Private m_cPicTreeIcons As stdole.Picture
    ''' <summary>
    ''' This stays Nothing until a revision manager is assigned, so revision actions must check it
    ''' first.
    ''' </summary>
    Private m_cIPRORevision                     As IPRORevisionMgr.IPRORevisionMgr
    ''' <summary>
    ''' This starts as False, so the license counts as inactive until code sets it explicitly.
    ''' </summary>
    Private m_bLicenseActive As Boolean
#End Region

    ''' <summary>
    ''' This calls the Win32 SetFocus function directly. It moves keyboard focus to the given window
    ''' handle and returns the handle that had focus before, or zero on failure.
    ''' </summary>
    Private Declare Function apiSetFocus Lib "user32" Alias "SetFocus" (ByVal hWnd As Integer) As Integer
    ''' <summary>
    ''' Pass plain key codes such as Keys.ShiftKey or Keys.ControlKey, because only those match
    ''' Win32 virtual-key codes. The modifier flags Keys.Shift and Keys.Control have values above
    ''' the virtual-key range and do not. A negative result means the key is down at the time of the
    ''' call. The low bit, which reports a press since the last call, is not reliable, so test only
    ''' the sign.
    ''' </summary>
    Private Declare Function GetAsyncKeyState Lib "user32" (ByVal vKey As System.Windows.Forms.Keys) As Short

End Class
