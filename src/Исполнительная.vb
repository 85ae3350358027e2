' Declares one part of a Windows Forms form: the fields for the controls placed by the designer,
' two Win32 window functions imported from user32, and a block of fields that hold state for the
' rest of the class. The controls are nested split containers and tab controls holding data grids
' with typed columns, along with tool strips, context menus, a checked list box, a web browser, a
' folder dialog and two background workers. Fields declared WithEvents let event handlers in any
' part of this partial class attach through a Handles clause. The Imports apply only to this file
' and bring SQL Server, OLE DB and Open XML SDK types into scope, with short aliases A, DW and PIC
' for the SDK's drawing namespaces.
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports DocumentFormat
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports A = DocumentFormat.OpenXml.Drawing
Imports DW = DocumentFormat.OpenXml.Drawing.Wordprocessing
Imports PIC = DocumentFormat.OpenXml.Drawing.Pictures
Imports System.Data.OleDb

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Исполнительная
    Inherits System.Windows.Forms.Form

    'Требуется для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Every control field is WithEvents, so assigning a new instance to one of these fields
    ''' detaches Handles-bound handlers from the old object and attaches them to the new one;
    ''' replacing a control without going through its field leaves its handlers unwired.
    ''' </summary>
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents ToolStrip3 As ToolStrip
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents ToolStrip2 As ToolStrip
    Friend WithEvents ToolStripButton18 As ToolStripButton
    Friend WithEvents ToolStripSplitButton4 As ToolStripSplitButton
    Friend WithEvents ToolStripSplitButton1 As ToolStripSplitButton
    Friend WithEvents SplitContainer2 As SplitContainer
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Panel4 As Panel
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents ToolStripLabel1 As ToolStripLabel
    Friend WithEvents ToolStripButton1 As ToolStripButton
    Friend WithEvents ToolStripButton22 As ToolStripButton
    Friend WithEvents ToolStripButton20 As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents ToolStripMenuItem27 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem28 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem29 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem24 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem25 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem35 As ToolStripMenuItem
    ''' <summary>
    ''' A BackgroundWorker runs DoWork on a thread-pool thread, so controls must be touched only
    ''' from ProgressChanged or RunWorkerCompleted, which are raised on the UI thread when the
    ''' worker was started from it.
    ''' </summary>
    Friend WithEvents BackgroundWorker2 As System.ComponentModel.BackgroundWorker
    Friend WithEvents ToolStripProgressBar1 As ToolStripProgressBar
    ''' <summary>
    ''' ShowDialog on this dialog returns DialogResult.OK only when the user confirms a folder;
    ''' SelectedPath is meaningful only after that result.
    ''' </summary>
    Friend WithEvents FolderBrowserDialog1 As FolderBrowserDialog
    ''' <summary>
    ''' The WebBrowser control must be created and called on the form's STA UI thread, not from
    ''' either background worker.
    ''' </summary>
    Friend WithEvents WebBrowser1 As WebBrowser
    Friend WithEvents TextBox62 As TextBox
    Friend WithEvents Button10 As Button
    Friend WithEvents ToolStrip4 As ToolStrip
    Friend WithEvents ToolStripButton30 As ToolStripButton
    Friend WithEvents ToolStripButton31 As ToolStripButton
    Friend WithEvents ToolStripButton32 As ToolStripButton
    Friend WithEvents ToolStripButton33 As ToolStripButton
    ''' <summary>
    ''' The types and names of these two fields do not match: ToolStripButton34 holds a separator
    ''' and ToolStripSeparator5 holds a clickable button, so handlers must be wired to the field by
    ''' its type, not by its name.
    ''' </summary>
    Friend WithEvents ToolStripButton34 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator5 As ToolStripButton
    Friend WithEvents ToolStripTextBox2 As ToolStripTextBox
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents ToolStripButton43 As ToolStripButton
    Friend WithEvents ToolStripSeparator9 As ToolStripSeparator
    Friend WithEvents ToolStripButton46 As ToolStripButton
    Friend WithEvents ToolStripSeparator11 As ToolStripSeparator
    Friend WithEvents TabControl2 As TabControl
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents DataGridView2 As DataGridView
    Friend WithEvents TabPage4 As TabPage
    Friend WithEvents TabPage5 As TabPage
    Friend WithEvents ToolStrip5 As ToolStrip
    Friend WithEvents ToolStripButton4 As ToolStripButton
    Friend WithEvents DataGridView3 As DataGridView
    Friend WithEvents DataGridViewTextBoxColumn3 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As DataGridViewTextBoxColumn
    ''' <summary>
    ''' An image column shows whatever Image or Icon value is in each cell; a cell left without a
    ''' value shows the column's default placeholder image.
    ''' </summary>
    Friend WithEvents Column2 As DataGridViewImageColumn
    Friend WithEvents ContextMenuStrip2 As ContextMenuStrip
    Friend WithEvents ToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As ToolStripMenuItem
    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridView4 As DataGridView
    Friend WithEvents ToolStripButton5 As ToolStripButton
    Friend WithEvents ContextMenuStrip3 As ContextMenuStrip
    Friend WithEvents DataGridViewTextBoxColumn5 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As DataGridViewTextBoxColumn
    Friend WithEvents Column3 As DataGridViewTextBoxColumn
    Friend WithEvents Column4 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewImageColumn1 As DataGridViewImageColumn
    Friend WithEvents Column5 As DataGridViewImageColumn
    Friend WithEvents ToolStripMenuItem10 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem11 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem12 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem13 As ToolStripMenuItem
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents SplitContainer3 As SplitContainer
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Panel6 As Panel
    Friend WithEvents ToolStrip6 As ToolStrip
    Friend WithEvents TabControl3 As TabControl
    Friend WithEvents TabPage6 As TabPage
    Friend WithEvents TabPage7 As TabPage
    Friend WithEvents TabPage8 As TabPage
    Friend WithEvents ToolStripButton6 As ToolStripButton
    ''' <summary>
    ''' CheckedItems and CheckedIndices reflect checks made by the user only after the ItemCheck
    ''' event has finished, so code inside an ItemCheck handler must read the new state from the
    ''' event arguments.
    ''' </summary>
    Friend WithEvents CheckedListBox1 As CheckedListBox
    ''' <summary>
    ''' This is a second, independent worker; each BackgroundWorker accepts a new RunWorkerAsync
    ''' call only while IsBusy is False, otherwise it throws InvalidOperationException.
    ''' </summary>
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents DataGridView5 As DataGridView
    Friend WithEvents TabPage9 As TabPage
    ''' <summary>
    ''' DataGridViewV1 and RichTextBoxV1 are ordinary control fields; the V in their names does not
    ''' change how they behave.
    ''' </summary>
    Friend WithEvents DataGridViewV1 As DataGridView
    Friend WithEvents RichTextBoxV1 As RichTextBox
    Friend WithEvents ToolStripButton7 As ToolStripButton
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents ToolStripButton8 As ToolStripButton
    Friend WithEvents DataGridView10 As DataGridView
    Friend WithEvents DataGridViewTextBoxColumn13 As DataGridViewTextBoxColumn
    ''' <summary>
    ''' Checkbox cells commit a new value only when they leave edit mode, so code reacting to a
    ''' click usually calls CommitEdit from CurrentCellDirtyStateChanged before reading the value.
    ''' </summary>
    Friend WithEvents DataGridViewCheckBoxColumn2 As DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn14 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn15 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn16 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn17 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn18 As DataGridViewTextBoxColumn
    ''' <summary>
    ''' A combo column raises the grid's DataError event whenever a cell value is not among the
    ''' column's Items or data source, for example after binding rows whose value is absent from the
    ''' list.
    ''' </summary>
    Friend WithEvents DataGridViewComboBoxColumn3 As DataGridViewComboBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn19 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn20 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn21 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn22 As DataGridViewTextBoxColumn
    ''' <summary>
    ''' Clicks on button-column cells are raised as the grid's CellContentClick event with this
    ''' column's index, not as an event of the column.
    ''' </summary>
    Friend WithEvents DataGridViewButtonColumn4 As DataGridViewButtonColumn
    Friend WithEvents DataGridViewTextBoxColumn74 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn75 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn76 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn77 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn78 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn79 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn80 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn13 As DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn81 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn82 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn83 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn84 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewImageColumn6 As DataGridViewImageColumn
    Friend WithEvents DataGridViewImageColumn7 As DataGridViewImageColumn
    Friend WithEvents DataGridViewImageColumn8 As DataGridViewImageColumn
    Friend WithEvents DataGridViewTextBoxColumn85 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn86 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn87 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn88 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn89 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn90 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn91 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn14 As DataGridViewCheckBoxColumn
    Friend WithEvents DataGridView22 As DataGridView
    Friend WithEvents DataGridViewTextBoxColumn92 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn15 As DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn93 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn94 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn95 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewButtonColumn2 As DataGridViewButtonColumn
    Friend WithEvents DataGridViewTextBoxColumn96 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewButtonColumn5 As DataGridViewButtonColumn
    Friend WithEvents DataGridViewTextBoxColumn97 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn98 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn99 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn100 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn101 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn102 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn103 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn16 As DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn104 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn105 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn106 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn107 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewImageColumn9 As DataGridViewImageColumn
    Friend WithEvents DataGridViewImageColumn10 As DataGridViewImageColumn
    Friend WithEvents DataGridViewImageColumn11 As DataGridViewImageColumn
    Friend WithEvents DataGridViewTextBoxColumn108 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn109 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn110 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn111 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn112 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn113 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn114 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn17 As DataGridViewCheckBoxColumn
    ''' <summary>
    ''' DataGridViewV23 is another grid field, with its own column fields declared after it.
    ''' </summary>
    Friend WithEvents DataGridViewV23 As DataGridView
    Friend WithEvents DataGridViewTextBoxColumn115 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn116 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn117 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn118 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn119 As DataGridViewTextBoxColumn

    ''' <summary>
    ''' The Auto charset selects the Unicode entry point on modern Windows, and SetLastError makes
    ''' Marshal.GetLastWin32Error valid right after the call; the return value depends on which
    ''' message is sent.
    ''' </summary>
    <System.Runtime.InteropServices.DllImport("user32.dll", CharSet:=System.Runtime.InteropServices.CharSet.Auto, SetLastError:=True)>
    Public Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer

    End Function
    ''' <summary>
    ''' SetWindowPos changes z-order, position and size at once; hWndInsertAfter selects the z-order
    ''' slot, and the return value is False on failure, with the error code then available from
    ''' Marshal.GetLastWin32Error.
    ''' </summary>
    <System.Runtime.InteropServices.DllImport("user32.dll", SetLastError:=True)>
    Public Shared Function SetWindowPos(ByVal hWnd As IntPtr, ByVal hWndInsertAfter As IntPtr, ByVal X As Integer, ByVal Y As Integer, ByVal W As Integer, ByVal H As Integer, ByVal uFlags As UInt32) As Boolean

    End Function
    ''' <summary>
    ''' Public string fields are visible to any code holding a reference to this form, not only to
    ''' this class.
    ''' </summary>
    Public Sshablon As String
    Public Sshablon99 As String
    ''' <summary>
    ''' A class-level Dim is Private, so only this class sees rng; Random instance methods are not
    ''' thread-safe, so rng must not be shared between the UI thread and a worker's DoWork.
    ''' </summary>
    Dim rng As Random
    ''' <summary>
    ''' SWP_NOACTIVATE is &amp;H10 and SWP_SHOWWINDOW is &amp;H40; FLAGS equals SWP_NOSIZE Or
    ''' SWP_NOMOVE, because 1 Or 2 is 3, so passing FLAGS to SetWindowPos keeps the window's size
    ''' and position and changes only its z-order.
    ''' </summary>
    Const SWP_NOACTIVATE As Integer = &H10, SWP_SHOWWINDOW As Integer = &H40, FLAGS As Short = 3S
    ''' <summary>
    ''' ReadOnly fields can be set only in their declaration or in a constructor of this class;
    ''' Win32 expects the value -1 for the topmost slot and -2 for the not-topmost slot.
    ''' </summary>
    Private ReadOnly HWND_TOPMOST As IntPtr, HWND_NOTOPMOST As IntPtr
    Const SWP_NOSIZE As Short = 1S, SWP_NOMOVE As Short = 2S
    Public put As String
    ''' <summary>
    ''' A two-dimensional Object array declared without bounds is Nothing until it is assigned or
    ''' ReDim'd; ReDim Preserve can change only its last dimension.
    ''' </summary>
    Public papka(,) As Object
    Public Podpisi As String
    ''' <summary>
    ''' Members called on Object fields are resolved by late binding at run time, which needs Option
    ''' Strict Off; a misspelled member or wrong argument type shows up only as a run-time
    ''' exception.
    ''' </summary>
    Dim AcadApp As Object
    Public Activdoc As Object
    ''' <summary>
    ''' IMALINII is private to this class while VSEIMALINII is public; both are Nothing until an
    ''' array is assigned.
    ''' </summary>
    Dim IMALINII() As String
    Public VSEIMALINII() As String
    Public progIDstr As String
    Public DOCUMENT As Integer
    ''' <summary>
    ''' MASHTAB is a Double, so values computed into it keep fractions that the Integer fields
    ''' nearby would lose.
    ''' </summary>
    Public MASHTAB As Double
    Public VARIANTI As String
    Public kofvar As Integer
    Public OKOF As Integer
    ''' <summary>
    ''' WordDocPAM and MSWordPAM are also late-bound Object references, so the same run-time binding
    ''' rules apply to every call made through them.
    ''' </summary>
    Public WordDocPAM As Object
    Public MSWordPAM As Object
    ''' <summary>
    ''' VIBORdoc is an Integer like DOCUMENT, kofvar and OKOF, so assigning a fractional value to it
    ''' rounds to the nearest whole number, with halves going to the even neighbour.
    ''' </summary>
    Public VIBORdoc As Integer
End Class
