' Declares the state this Windows Forms form keeps between calls: flags, counters, lists, timing
' values and a grid control created with each form instance. The constructor builds the designer's
' controls, and Dispose releases the designer's component container before the base form cleans
' up.
Imports System.Data.OleDb
Imports System.CodeDom
Imports System.Windows

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmVersaTab
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer


    Private myMemberList As New ArrayList
    Public iCallingTab As Integer

    Public bUpdateOK As Integer

    Private bEditing As Boolean


    Public iIndex As Integer
    Private bFillingGrid As Boolean
    Private bFormLoaded As Boolean
    ''' <summary>
    ''' Starts at -1 rather than 0, a value outside any zero-based index range.
    ''' </summary>
    Private iColAdded As Integer = -1
    Public listCurrentTees As New ArrayList
    Private bLoadingSavedData As Boolean = False
    Private bCourseChanged As Boolean = False
    Private CI As GALVOVIOVariables.CourseInfo

    Private InitialZoom As Integer = 100

    Public iSizeOfTeam As Integer

    Private original_value As String = ""

    ''' <summary>
    ''' Field initializers run before the constructor body, so this grid exists before
    ''' InitializeComponent; WithEvents lets Handles clauses bind to it.
    ''' </summary>
    Public WithEvents DataGridView4 As New GarraRo.APS.Windows.Forms.APSDataGridView

    Private StartTime As DateTime
    Private NowTime As DateTime

    Private pWhichHasFocus As Point
    Private bHasPotDlgBeenDisplayed As Boolean = False

    Private myMasterList As New ArrayList
    Private bOpeningOldFile As Boolean = False
    Private itemDocuments As ToolStripMenuItem
    Private sep As ToolStripSeparator
    Private bLoadingMultipleEvent As Boolean = False
    Private bOKToContinueWithCreatingTeTimes As Boolean = False

    Private bWeArePosting As Boolean

    Private bGrisIsLoaded As Boolean = False
    Private bSavedDataDisplayed As Boolean = False
    Private bSavedDataMessageHasBeenShown As Boolean = False


    Private sOrigMsg As String

    Private Const USE_DATASOURCE = False
    Private MODE As CBO_MODE = CBO_MODE.EDITABLE_WITH_NOTIFYCURRENTCELLDIRTY

    Private Const ALLOW_ADDS = True

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' components stays Nothing when no designer components were added; disposing is False
            ' during finalization, when managed objects must be left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sits in Finally so the base form is disposed even if releasing components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
